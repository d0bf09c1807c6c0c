' Stand-in for the ComponentOne C1SizerLight component, written from its callers in AP403: while
' enabled it scales the attached form's controls (and their fonts when ResizeFonts) with the form.
Namespace C1.Win.C1Sizer

    Public Class C1SizerLight
        Inherits Component
        Implements ISupportInitialize

        Private mForm As Form
        Private mEnabled As Boolean = True
        Private mBase As Size                  ' the form's client size when the layout was taken
        Private mItems As New List(Of Tuple(Of Control, Rectangle, Single))

        Public Property ResizeFonts As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Turning it on again takes the form's layout as it is then.
        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                If value AndAlso mForm IsNot Nothing AndAlso mForm.IsHandleCreated Then TakeLayout()
            End Set
        End Property

        Public Sub SetAutoResize(form As Form, autoResize As Boolean)
            If autoResize Then
                mForm = form
                AddHandler form.Load, AddressOf Form_Load
                AddHandler form.Resize, AddressOf Form_Resize
            Else
                RemoveHandler form.Load, AddressOf Form_Load
                RemoveHandler form.Resize, AddressOf Form_Resize
                mForm = Nothing
            End If
        End Sub

        Private Sub Form_Load(sender As Object, e As EventArgs)
            TakeLayout()
        End Sub

        Private Sub TakeLayout()
            mBase = mForm.ClientSize
            mItems.Clear()
            AddControls(mForm.Controls)
        End Sub

        Private Sub AddControls(cs As Control.ControlCollection)
            For Each c As Control In cs
                mItems.Add(Tuple.Create(c, c.Bounds, c.Font.Size))
                AddControls(c.Controls)
            Next
        End Sub

        Private Sub Form_Resize(sender As Object, e As EventArgs)
            If Not mEnabled OrElse mForm Is Nothing OrElse mBase.Width = 0 OrElse mBase.Height = 0 Then Exit Sub
            If mForm.ClientSize.Width = 0 OrElse mForm.ClientSize.Height = 0 Then Exit Sub
            Dim sx = mForm.ClientSize.Width / mBase.Width, sy = mForm.ClientSize.Height / mBase.Height
            mForm.SuspendLayout()
            For Each it In mItems
                Dim b = it.Item2
                it.Item1.Bounds = New Rectangle(CInt(b.X * sx), CInt(b.Y * sy), CInt(b.Width * sx), CInt(b.Height * sy))
                If ResizeFonts Then
                    Dim f = it.Item1.Font
                    it.Item1.Font = New Font(f.Name, CSng(it.Item3 * Math.Min(sx, sy)), f.Style, f.Unit, f.GdiCharSet)
                End If
            Next
            mForm.ResumeLayout()
        End Sub

    End Class

End Namespace
