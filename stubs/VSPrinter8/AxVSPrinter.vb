' Stand-in for the VSPrinter 8 print control (AxVSPrinter8Lib.AxVSPrinter): a plain printer and
' print preview. It keeps the document it is given (positions in twips), draws the current page
' when Preview is on, and on EndDoc writes the document as plain text, page by page, to a file
' in the spool folder: AP403_SPOOL if set, else "spool" beside the running program. The file is
' named yyyyMMdd-HHmmss-fff_<device>.txt. The known printers are AP403_PRINTERS (names split by
' ";") if set, else "DefaultPrinter". The page is A4.
Namespace AxVSPrinter8Lib

    Public Class AxVSPrinter
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        ' One thing on a page: a text at (X, Y), or a line from (X, Y) to (X2, Y2) when S is Nothing.
        Private Class PItem
            Public X, Y, X2, Y2 As Double
            Public S As String
            Public FontName As String
            Public FontSize As Single
            Public FontBold As Boolean
        End Class

        ' Twips per character cell of the spooled text (half the width of a 10 point character).
        Private Const CELL As Double = 100
        Private Const PAD As Double = 50

        Private mPages As New List(Of List(Of PItem))
        Private mOpen As Boolean
        Private mCol As Integer
        Private mDevices As New List(Of String)
        Private mPreview As Boolean

        Public Property Device As String
        Public Property OcxState As AxHost.State
        Public Property CurrentX As Double
        Public Property CurrentY As Double
        Public Property MarginLeft As Double = 1440
        Public Property MarginRight As Double = 1440
        Public Property MarginTop As Double = 1440
        Public Property MarginBottom As Double = 1440
        Public Property LineSpacing As Double = 100
        Public Property SpaceBefore As Double
        Public Property Columns As Integer = 1
        Public Property TableSep As String = "|;"
        Public Property TableBorder As VSPrinter8Lib.TableBorderSettings
        Public Property TextAlign As VSPrinter8Lib.TextAlignSettings
        Public Property FontName As String = "Arial"
        Public Property FontSize As Single = 10
        Public Property FontBold As Boolean
        Public Property Orientation As Integer
        Public Property PhysicalPage As Boolean
        Public Property AbortWindow As Boolean

        Public Sub New()
            Dim s = Environment.GetEnvironmentVariable("AP403_PRINTERS")
            If s <> "" Then
                For Each d In s.Split(";"c)
                    If d.Trim() <> "" Then mDevices.Add(d.Trim())
                Next
            End If
            If mDevices.Count = 0 Then mDevices.Add("DefaultPrinter")
            Device = mDevices(0)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.Gray
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property NDevices As Integer
            Get
                Return mDevices.Count
            End Get
        End Property

        Public ReadOnly Property Devices(ByVal index As Integer) As String
            Get
                Return mDevices(index)
            End Get
        End Property

        ' A4 in twips; Orientation 1 is landscape.
        Public ReadOnly Property PageWidth As Double
            Get
                Return If(Orientation = 1, 16838, 11906)
            End Get
        End Property

        Public ReadOnly Property PageHeight As Double
            Get
                Return If(Orientation = 1, 11906, 16838)
            End Get
        End Property

        Public Property Preview As Boolean
            Get
                Return mPreview
            End Get
            Set(ByVal value As Boolean)
                mPreview = value
                Invalidate()
            End Set
        End Property

        Public Sub StartDoc()
            mPages.Clear()
            mOpen = True
            NewPage()
        End Sub

        Public Sub NewPage()
            If Not mOpen Then StartDoc()
            mPages.Add(New List(Of PItem))
            mCol = 0
            CurrentX = MarginLeft
            CurrentY = MarginTop
        End Sub

        Public Sub EndDoc()
            If Not mOpen Then Exit Sub
            mOpen = False
            WriteSpool()
            Invalidate()
        End Sub

        ' Text in its own lines, wrapped within the column, aligned by TextAlign.
        Public WriteOnly Property Paragraph As String
            Set(ByVal value As String)
                If Not mOpen Then StartDoc()
                CurrentY += SpaceBefore
                For Each ln In Wrap(value, ColWidth())
                    FitRow(LineH())
                    Dim x = ColLeft()
                    If TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle Then x += (ColWidth() - TextW(ln)) / 2
                    Put(x, CurrentY, ln)
                    CurrentY += LineH()
                Next
                CurrentX = ColLeft()
            End Set
        End Property

        ' Text at CurrentX/CurrentY; a line break moves to the start of the next line.
        Public Shadows WriteOnly Property Text As String
            Set(ByVal value As String)
                If Not mOpen Then StartDoc()
                Dim parts = value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf(0))
                For i = 0 To parts.Length - 1
                    Put(CurrentX, CurrentY, parts(i))
                    CurrentX += TextW(parts(i))
                    If i < parts.Length - 1 Then
                        CurrentY += LineH()
                        CurrentX = ColLeft()
                    End If
                Next
            End Set
        End Property

        Public WriteOnly Property CtlText As String
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Sub DrawLine(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
            If Not mOpen Then StartDoc()
            CurPage().Add(New PItem With {.X = X1, .Y = Y1, .X2 = X2, .Y2 = Y2})
        End Sub

        ' Format: one column per TableSep cell, an alignment mark ('<' left, '^' centre, '>' right)
        ' and a width in twips. Header and Body: cells split by the first TableSep character, rows
        ' by the second. Append continues the previous table, so its header is not printed again.
        Public Sub AddTable(ByVal Format As String, ByVal Header As String, ByVal Body As String, _
                            Optional ByVal HeaderShade As Object = Nothing, Optional ByVal BodyShade As Object = Nothing, _
                            Optional ByVal Append As Boolean = False)
            If Not mOpen Then StartDoc()
            Dim cellSep = TableSep(0), rowSep = TableSep(1)
            Dim specs = Format.TrimEnd(rowSep).Split(cellSep)
            Dim rows As New List(Of String)
            If Header <> "" And Not Append Then rows.AddRange(Header.TrimEnd(rowSep).Split(rowSep))
            If Body <> "" Then rows.AddRange(Body.TrimEnd(rowSep).Split(rowSep))
            Dim total As Double = 0
            For Each sp In specs
                total += Val(sp.TrimStart("<"c, "^"c, ">"c))
            Next
            For Each row In rows
                Dim cells = row.Split(cellSep)
                Dim lines As New List(Of List(Of String))
                Dim n = 1
                For j = 0 To specs.Length - 1
                    Dim w = Val(specs(j).TrimStart("<"c, "^"c, ">"c))
                    lines.Add(Wrap(If(j < cells.Length, cells(j), ""), w - 2 * PAD))
                    n = Math.Max(n, lines(j).Count)
                Next
                Dim h = n * LineH() + 2 * PAD
                FitRow(h)
                Dim x = ColLeft(), y = CurrentY
                If TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll Then DrawLine(x, y, x + total, y)
                For j = 0 To specs.Length - 1
                    Dim w = Val(specs(j).TrimStart("<"c, "^"c, ">"c))
                    If TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll Then DrawLine(x, y, x, y + h)
                    For k = 0 To lines(j).Count - 1
                        Dim s = lines(j)(k), tx = x + PAD
                        If specs(j).StartsWith("^") Then tx = x + (w - TextW(s)) / 2
                        If specs(j).StartsWith(">") Then tx = x + w - PAD - TextW(s)
                        Put(tx, y + PAD + k * LineH(), s)
                    Next
                    x += w
                Next
                If TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll Then
                    DrawLine(x, y, x, y + h)
                    DrawLine(ColLeft(), y + h, x, y + h)
                End If
                CurrentY = y + h
            Next
            CurrentX = ColLeft()
        End Sub

        Private Function CurPage() As List(Of PItem)
            Return mPages(mPages.Count - 1)
        End Function

        Private Function ColWidth() As Double
            Return (PageWidth - MarginLeft - MarginRight) / Math.Max(1, Columns)
        End Function

        Private Function ColLeft() As Double
            Return MarginLeft + mCol * ColWidth()
        End Function

        Private Function LineH() As Double
            Return FontSize * 24 * LineSpacing / 100
        End Function

        ' Character cells: 2 for a wide (CJK) character, 1 for others.
        Private Shared Function Cells(ByVal s As String) As Integer
            Dim n = 0
            For Each c In s
                n += If(AscW(c) >= &H2E80 And Not (AscW(c) >= &HFF61 And AscW(c) <= &HFFDC), 2, 1)
            Next
            Return n
        End Function

        Private Function TextW(ByVal s As String) As Double
            Return Cells(s) * FontSize * 10
        End Function

        ' Moves to the next column, or a new page, when a row of height h would pass the bottom margin.
        Private Sub FitRow(ByVal h As Double)
            If CurrentY + h <= PageHeight - MarginBottom Or CurrentY <= MarginTop Then Exit Sub
            If mCol < Columns - 1 Then
                mCol += 1
                CurrentY = MarginTop
                CurrentX = ColLeft()
            Else
                NewPage()
            End If
        End Sub

        Private Function Wrap(ByVal s As String, ByVal w As Double) As List(Of String)
            Dim r As New List(Of String)
            For Each part In s.Replace(vbCrLf, vbLf).Split(vbLf(0))
                Dim ln = ""
                For Each c In part
                    If ln <> "" And TextW(ln & c) > w Then
                        ' Break after the last space when there is one, else at this character.
                        Dim sp = ln.LastIndexOf(" "c)
                        If sp > 0 Then
                            r.Add(ln.Substring(0, sp))
                            ln = ln.Substring(sp + 1)
                        Else
                            r.Add(ln)
                            ln = ""
                        End If
                    End If
                    ln &= c
                Next
                r.Add(ln)
            Next
            Return r
        End Function

        Private Sub Put(ByVal x As Double, ByVal y As Double, ByVal s As String)
            If s = "" Then Exit Sub
            CurPage().Add(New PItem With {.X = x, .Y = y, .S = s, .FontName = FontName, .FontSize = FontSize, .FontBold = FontBold})
        End Sub

        ' A page as text: one line per distinct Y, texts placed by X in character cells (CELL twips
        ' each, at least one space apart); a horizontal line becomes a row of '-'.
        Private Function PageText(ByVal pg As List(Of PItem)) As String
            Dim items As New List(Of PItem)
            For Each it In pg
                If it.S IsNot Nothing Or Math.Abs(it.Y2 - it.Y) < 1 Then items.Add(it)
            Next
            ' By Y, lines before texts, then by X (OrderBy is stable, so ties keep their order).
            Dim sorted = items.OrderBy(Function(p) Math.Round(p.Y)).ThenBy(Function(p) If(p.S Is Nothing, 0, 1)) _
                              .ThenBy(Function(p) p.X).ToList()
            Dim sb As New StringBuilder
            Dim i = 0
            While i < sorted.Count
                Dim y = Math.Round(sorted(i).Y), isLine = sorted(i).S Is Nothing
                Dim ln As New StringBuilder
                Dim used = 0
                While i < sorted.Count AndAlso Math.Round(sorted(i).Y) = y AndAlso (sorted(i).S Is Nothing) = isLine
                    Dim it = sorted(i)
                    If isLine Then
                        Dim c1 = CInt(Math.Floor(Math.Min(it.X, it.X2) / CELL)), c2 = CInt(Math.Floor(Math.Max(it.X, it.X2) / CELL))
                        If c1 > used Then ln.Append(" "c, c1 - used) : used = c1
                        If c2 > used Then ln.Append("-"c, c2 - used) : used = c2
                    Else
                        Dim c = CInt(Math.Floor(Math.Max(0, it.X) / CELL))
                        If used > 0 And c <= used Then c = used + 1
                        ln.Append(" "c, c - used)
                        ln.Append(it.S)
                        used = c + Cells(it.S)
                    End If
                    i += 1
                End While
                sb.AppendLine(ln.ToString().TrimEnd())
            End While
            Return sb.ToString()
        End Function

        Private Sub WriteSpool()
            Dim dir = Environment.GetEnvironmentVariable("AP403_SPOOL")
            If dir = "" Then dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spool")
            Directory.CreateDirectory(dir)
            Dim dev = Device
            For Each c In Path.GetInvalidFileNameChars().Concat("\/:*?""<>|".ToCharArray())
                dev = dev.Replace(c, "_"c)
            Next
            Dim t = DateTime.Now, f As String
            Do
                f = Path.Combine(dir, t.ToString("yyyyMMdd-HHmmss-fff") & "_" & dev & ".txt")
                If Not File.Exists(f) Then Exit Do
                t = t.AddMilliseconds(1)
            Loop
            Dim sb As New StringBuilder
            For p = 0 To mPages.Count - 1
                If p > 0 Then sb.AppendLine("==================== page " & (p + 1) & " ====================")
                sb.Append(PageText(mPages(p)))
            Next
            File.WriteAllText(f, sb.ToString(), New UTF8Encoding(False))
        End Sub

        ' Preview: the current page, fitted to the control's width.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not mPreview Or mPages.Count = 0 Then Exit Sub
            Dim k = ClientSize.Width / PageWidth
            Dim g = e.Graphics
            g.FillRectangle(Brushes.White, 0, 0, CSng(PageWidth * k), CSng(PageHeight * k))
            For Each it In CurPage()
                If it.S Is Nothing Then
                    g.DrawLine(Pens.Black, CSng(it.X * k), CSng(it.Y * k), CSng(it.X2 * k), CSng(it.Y2 * k))
                Else
                    Using fnt As New Font(it.FontName, CSng(Math.Max(1, it.FontSize * 20 * k)), If(it.FontBold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
                        g.DrawString(it.S, fnt, Brushes.Black, CSng(it.X * k), CSng(it.Y * k))
                    End Using
                End If
            Next
        End Sub

    End Class

End Namespace
