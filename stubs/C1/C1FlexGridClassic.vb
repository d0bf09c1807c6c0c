' Stand-in for the ComponentOne C1FlexGridClassic grid control and the enums its callers use,
' written from its callers in AP403: only the members they call or set. Cells are kept as text.
Namespace C1.Win.C1FlexGrid

    Public Enum TextAlignEnum
        RightCenter = 7
    End Enum

    Public Enum VisualStyle
        Office2010Blue = 5
    End Enum

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Enum CellPropertySettings
        flexcpText = 0
        flexcpAlignment = 2
        flexcpForeColor = 7
    End Enum

    Public Enum SortSettings
        flexSortStringAscending = 7
    End Enum

    Public Enum SelModeSettings
        flexSelectionByRow = 1
    End Enum

    Public Class C1FlexGridClassic
        Inherits Control
        Implements ISupportInitialize

        Private Class GridRow
            Public Text() As String
            Public Align() As Integer      ' TextAlignEnum value; 0..2 left, 3..5 centre, 6..8 right
            Public Fore() As Color         ' Color.Empty: the grid's ForeColor
            Public Data As Object
            Public Hidden As Boolean
        End Class

        Private mRows As New List(Of GridRow)
        Private mColWidth As New List(Of Integer)   ' 0: default width
        Private mColHidden As New List(Of Boolean)
        Private mFixedRows As Integer = 1
        Private mFixedCols As Integer = 1
        Private mRow As Integer = -1, mRowSel As Integer = -1, mCol As Integer = -1, mColSel As Integer = -1
        Private mTopRow As Integer
        Private mSort As SortSettings
        Private mColumnInfo As String = ""

        Public Property BackColorBkg As Color = SystemColors.AppWorkspace
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property BackColorSel As Color = SystemColors.Highlight
        Public Property ForeColorSel As Color = SystemColors.HighlightText
        Public Property GridColorFixed As Color = SystemColors.ControlDark
        Public Property TreeColor As Color = Color.DarkGray
        Public Property NodeOpenPicture As Image
        Public Property NodeClosedPicture As Image
        Public Property OutlineCol As Integer
        Public Property ExtendLastCol As Boolean
        Public Property RowHeightMin As Integer
        ''' <summary>
        ''' Kept but never read: this stub draws no scroll bars and scrolls only by mouse wheel,
        ''' while the ComponentOne grid shows scroll bars as this setting asks when the cells
        ''' overflow.
        ''' </summary>
        Public Property ScrollBars As System.Windows.Forms.ScrollBars = System.Windows.Forms.ScrollBars.Both
        ''' <summary>
        ''' Never read: the stub highlights whole rows whatever the mode, while the ComponentOne
        ''' grid highlights whole rows only in flexSelectionByRow and otherwise just the selected
        ''' cell range.
        ''' </summary>
        Public Property SelectionMode As SelModeSettings
        Public Property StyleInfo As String = ""
        ''' <summary>
        ''' Kept but not applied, like StyleInfo and the tree and outline properties above; the
        ''' ComponentOne grid draws itself using these settings.
        ''' </summary>
        Public Property VisualStyle As Global.C1.Win.C1FlexGrid.VisualStyle

        Public Sub New()
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
            Cols = 10
            Rows = 1
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Only the column count (the first field) is read; the rest is kept as given.
        Public Property ColumnInfo As String
            Get
                Return mColumnInfo
            End Get
            Set(value As String)
                mColumnInfo = value
                If Val(value) > 0 Then Cols = CInt(Val(value))
            End Set
        End Property

        Public Property Rows As Integer
            Get
                Return mRows.Count
            End Get
            Set(value As Integer)
                Do While mRows.Count > value : mRows.RemoveAt(mRows.Count - 1) : Loop
                Do While mRows.Count < value : mRows.Add(NewRow()) : Loop
                FixCursor()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mColWidth.Count
            End Get
            Set(value As Integer)
                Do While mColWidth.Count > value : mColWidth.RemoveAt(value) : mColHidden.RemoveAt(value) : Loop
                Do While mColWidth.Count < value : mColWidth.Add(0) : mColHidden.Add(False) : Loop
                For Each r In mRows : SizeRow(r) : Next
                Invalidate()
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return mFixedRows
            End Get
            Set(value As Integer)
                mFixedRows = value
                If Rows < value Then Rows = value
                FixCursor()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return mFixedCols
            End Get
            Set(value As Integer)
                mFixedCols = value
                Invalidate()
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(value As Integer)
                mRow = value : mRowSel = value
                Invalidate()
            End Set
        End Property

        ' The first scrollable row shown.
        Public Property TopRow As Integer
            Get
                Return Math.Max(mFixedRows, Math.Min(mTopRow, Rows - 1))
            End Get
            Set(value As Integer)
                mTopRow = value
                Invalidate()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return Font.Size
            End Get
            Set(value As Single)
                Font = New Font(Font.FontFamily, value, Font.Style)
            End Set
        End Property

        ''' <summary>
        ''' Values are kept only as text here, so a cell set to an Integer reads back as a String
        ''' and an empty cell reads as an empty string, where the ComponentOne grid returns the
        ''' stored object, or Nothing for an empty cell.
        ''' </summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return If(mRows(row).Text(col), "")
            End Get
            Set(value As Object)
                mRows(row).Text(col) = If(value Is Nothing OrElse IsDBNull(value), "", CStr(value))
                Invalidate()
            End Set
        End Property

        Public Property RowData(row As Integer) As Object
            Get
                Return mRows(row).Data
            End Get
            Set(value As Object)
                mRows(row).Data = value
            End Set
        End Property

        Public Property RowHidden(row As Integer) As Boolean
            Get
                Return mRows(row).Hidden
            End Get
            Set(value As Boolean)
                mRows(row).Hidden = value
                Invalidate()
            End Set
        End Property

        Public Property ColHidden(col As Integer) As Boolean
            Get
                Return mColHidden(col)
            End Get
            Set(value As Boolean)
                mColHidden(col) = value
                Invalidate()
            End Set
        End Property

        Public Property ColWidth(col As Integer) As Integer
            Get
                Return If(mColWidth(col) > 0, mColWidth(col), 64)
            End Get
            Set(value As Integer)
                mColWidth(col) = value
                Invalidate()
            End Set
        End Property

        ' Text of a range reads as its cells joined by tabs (rows by CR); setting a range sets every cell.
        Public Property Cell(setting As CellPropertySettings, row1 As Integer, col1 As Integer, Optional row2 As Integer = -1, Optional col2 As Integer = -1) As Object
            Get
                Select Case setting
                    Case CellPropertySettings.flexcpAlignment : Return mRows(row1).Align(col1)
                    Case CellPropertySettings.flexcpForeColor : Return mRows(row1).Fore(col1)
                End Select
                Dim s As String = ""
                For r = row1 To If(row2 < 0, row1, row2)
                    If r > row1 Then s &= vbCr
                    s &= String.Join(vbTab, mRows(r).Text, col1, If(col2 < 0, col1, col2) - col1 + 1)
                Next
                Return s
            End Get
            Set(value As Object)
                For r = row1 To If(row2 < 0, row1, row2)
                    For c = col1 To If(col2 < 0, col1, col2)
                        Select Case setting
                            Case CellPropertySettings.flexcpText : Item(r, c) = value
                            Case CellPropertySettings.flexcpAlignment : mRows(r).Align(c) = CInt(value)
                            Case CellPropertySettings.flexcpForeColor : mRows(r).Fore(c) = CType(value, Color)
                        End Select
                    Next
                Next
                Invalidate()
            End Set
        End Property

        ' Adds a row from tab-separated text, at the end or at the given row.
        Public Sub AddItem(item As String, Optional row As Integer = -1)
            Dim r = NewRow()
            Dim parts = Split(item, vbTab)
            For c = 0 To Math.Min(parts.Length, Cols) - 1
                r.Text(c) = parts(c)
            Next
            If row < 0 Then mRows.Add(r) Else mRows.Insert(row, r)
            Invalidate()
        End Sub

        Public Sub RemoveItem(row As Integer)
            mRows.RemoveAt(row)
            FixCursor()
        End Sub

        ' The first row from rowStart whose cell in col equals text exactly, or -1.
        Public Function FindRow(text As String, rowStart As Integer, col As Integer) As Integer
            For r = rowStart To Rows - 1
                If If(mRows(r).Text(col), "") = text Then Return r
            Next
            Return -1
        End Function

        Public Overloads Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer)
            mRow = row : mCol = col : mRowSel = rowSel : mColSel = colSel
            Invalidate()
        End Sub

        ' Setting it sorts the selected rows by the selected columns' text.
        Public Property Sort As SortSettings
            Get
                Return mSort
            End Get
            Set(value As SortSettings)
                mSort = value
                Dim r1 = Math.Min(mRow, mRowSel), r2 = Math.Max(mRow, mRowSel)
                Dim c1 = Math.Min(mCol, mColSel), c2 = Math.Max(mCol, mColSel)
                If r1 < 0 OrElse c1 < 0 Then Exit Property
                Dim part = mRows.GetRange(r1, r2 - r1 + 1).OrderBy(Function(x) String.Join(vbTab, x.Text, c1, c2 - c1 + 1), StringComparer.Ordinal).ToList()
                For i = 0 To part.Count - 1
                    mRows(r1 + i) = part(i)
                Next
                Invalidate()
            End Set
        End Property

        Private Function NewRow() As GridRow
            Dim r As New GridRow
            SizeRow(r)
            Return r
        End Function

        Private Sub SizeRow(r As GridRow)
            ReDim Preserve r.Text(Cols - 1)
            ReDim Preserve r.Align(Cols - 1)
            ReDim Preserve r.Fore(Cols - 1)
        End Sub

        ' Keeps the selected row inside the scrollable rows after rows go.
        Private Sub FixCursor()
            If mRow >= Rows Then mRow = Rows - 1
            If mRow < mFixedRows Then mRow = -1
            mRowSel = mRow
            Invalidate()
        End Sub

        Private Function RowHeight() As Integer
            Return Math.Max(RowHeightMin, Font.Height + 6)
        End Function

        ' The rows drawn, top down: the fixed rows, then the scrollable rows from TopRow, hidden ones left out.
        Private Function ShownRows() As List(Of Integer)
            Dim l As New List(Of Integer)
            For r = 0 To Rows - 1
                If (r < mFixedRows OrElse r >= TopRow) AndAlso Not mRows(r).Hidden Then l.Add(r)
            Next
            Return l
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColorBkg)
            Dim h = RowHeight()
            Dim lastCol = -1
            For c = 0 To Cols - 1
                If Not mColHidden(c) Then lastCol = c
            Next
            Dim y = 0
            For Each r In ShownRows()
                If y >= ClientSize.Height Then Exit For
                Dim x = 0
                For c = 0 To Cols - 1
                    If mColHidden(c) Then Continue For
                    Dim w = ColWidth(c)
                    If ExtendLastCol AndAlso c = lastCol AndAlso x + w < ClientSize.Width Then w = ClientSize.Width - x
                    Dim rc As New Rectangle(x, y, w, h)
                    Dim fixedCell = r < mFixedRows OrElse c < mFixedCols
                    Dim sel = Not fixedCell AndAlso r >= Math.Min(mRow, mRowSel) AndAlso r <= Math.Max(mRow, mRowSel) AndAlso mRow >= 0
                    Dim fore = mRows(r).Fore(c)
                    If fore.IsEmpty Then fore = If(sel, ForeColorSel, ForeColor)
                    Using b As New SolidBrush(If(fixedCell, BackColorFixed, If(sel, BackColorSel, BackColor)))
                        g.FillRectangle(b, rc)
                    End Using
                    Using p As New Pen(GridColorFixed)
                        g.DrawRectangle(p, x, y, w - 1, h - 1)
                    End Using
                    Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
                    Select Case mRows(r).Align(c) \ 3
                        Case 1 : flags = flags Or TextFormatFlags.HorizontalCenter
                        Case 2 : flags = flags Or TextFormatFlags.Right
                    End Select
                    TextRenderer.DrawText(g, mRows(r).Text(c), Font, rc, fore, flags)
                    x += w
                Next
                y += h
            Next
        End Sub

        ' A click on a scrollable row selects it (Click follows as for any control).
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim shown = ShownRows()
            Dim i = e.Y \ RowHeight()
            If i < shown.Count AndAlso shown(i) >= mFixedRows Then Row = shown(i)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            TopRow = TopRow - Math.Sign(e.Delta) * 3
            MyBase.OnMouseWheel(e)
        End Sub

    End Class

End Namespace
