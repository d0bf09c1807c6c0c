' Test helper: fresh table contents for a test, and the main window started as the program starts it.
Public Module TestApp
    ''' <summary>Empties the program's tables, then runs the given SQL (the test's own rows).</summary>
    Public Sub Reset(ByVal ParamArray psSQL() As String)
        TestDb.OpenDB()
        FitsDB.goFC.Execute("TRUNCATE MENUTYPE, MENUITEM, MENUNOTE, PRODH, PRODI, ORDERI, xxCODE, xxPARAM, xxNO")
        For Each s In psSQL
            FitsDB.goFC.Execute(s)
        Next
    End Sub

    ''' <summary>
    ''' Reads the settings as the start does, then makes and shows fmAP403. The dialogs' default
    ''' instances are dropped first, so each is new as in a new run (under Mono a dialog keeps its
    ''' last DialogResult, and that changes how its next close by Hide treats the form under it).
    ''' </summary>
    Public Function StartMain(Optional ByVal psCustApp As String = "") As fmAP403
        For Each p In GetType(AP403.My.MyProject.MyForms).GetProperties().Where(Function(x) GetType(Form).IsAssignableFrom(x.PropertyType))
            p.SetValue(AP403.My.MyProject.Forms, Nothing)
        Next
        TestDb.OpenDB()
        bmBase.LoadSettings()
        bmBase.gvCustApp = psCustApp
        Dim f As New fmAP403
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Presses the visible button with this caption on a panel, as a user would.</summary>
    Public Sub Press(ByVal pPanel As Control, ByVal psText As String)
        pPanel.Controls.OfType(Of Button)().First(Function(b) b.Visible AndAlso b.Text = psText).PerformClick()
    End Sub

    ''' <summary>The visible buttons' captions on a panel, in tab order.</summary>
    Public Function Captions(ByVal pPanel As Control) As String()
        Return pPanel.Controls.OfType(Of Button)().Where(Function(b) b.Visible).OrderBy(Function(b) b.TabIndex).Select(Function(b) b.Text).ToArray()
    End Function

    ''' <summary>The spool folder that tests/run gives the printer stand-ins (AP403_SPOOL).</summary>
    Public ReadOnly Property SpoolDir As String
        Get
            Return Environment.GetEnvironmentVariable("AP403_SPOOL")
        End Get
    End Property

    ''' <summary>Empties the spool folder before a job prints.</summary>
    Public Sub ClearSpool()
        IO.Directory.CreateDirectory(SpoolDir)
        For Each f In IO.Directory.GetFiles(SpoolDir)
            IO.File.Delete(f)
        Next
    End Sub

    ''' <summary>The text of each spooled document, oldest first.</summary>
    Public Function Spooled() As String()
        Return IO.Directory.GetFiles(SpoolDir, "*.txt").OrderBy(Function(f) f).Select(Function(f) IO.File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>
    ''' Like DialogAnswer.Answer, but the steps run from the dialog's message loop, not inside the
    ''' answering timer's tick (under Mono the timer does not tick in a loop started from its own
    ''' tick), so a dialog the steps open is answered by the next armed answer.
    ''' </summary>
    Public Sub Drive(Of T As Form)(ByVal pSteps As Action(Of T))
        DialogAnswer.Answer(Of T)(Sub(d) d.BeginInvoke(New MethodInvoker(Sub() pSteps(d))))
    End Sub
End Module
