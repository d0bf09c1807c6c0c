' bmBase: the program's globals, its start-up settings and the small helpers the forms call.
Public Module bmBase

    Public vMsg As String = ""
    Public gvCustApp As String = ""
    Public gCalendar As String = ""
    Public gAmtFmt As String = ""
    Public gOPDate As String = ""
    Public gUserID As String = ""
    Public gPOSID As String = ""
    Public gGrpID As String = ""
    Public gLOGFile As String = ""
    Public gERRFile As String = ""
    Public gvNoByDate As String = ""
    Public gsTableService As String = ""

    ''' <summary>Sets the globals from the program's settings; the start calls it before OpenDB.</summary>
    Public Sub LoadSettings()
        bmBK3.gStoreID = My.Settings.StoreID
        gPOSID = My.Settings.POSID
        gUserID = My.Settings.UserID
        gGrpID = My.Settings.GrpID
        gvCustApp = My.Settings.CustApp
        gCalendar = My.Settings.Calendar
        gOPDate = FormatFS(Date.Today, gCalendar)
        gAmtFmt = "#,##0.##"
        gLOGFile = IO.Path.Combine(App.Path, "AP403.log")
        gERRFile = IO.Path.Combine(App.Path, "AP403Err.log")
    End Sub

    ''' <summary>Text in the user's language; no translation table ships, so the text as given.</summary>
    Public Function _T(ByVal psText As String, Optional ByVal psX As String = "") As String
        Return psText
    End Function

    ''' <summary>The number in a value or text as Val reads it; 0 for empty, none or DBNull.</summary>
    Public Function ValFS(ByVal pvValue As Object) As Double
        If pvValue Is Nothing OrElse IsDBNull(pvValue) Then Return 0
        Return Val(pvValue)
    End Function

    ''' <summary>An SQL string literal with quotes doubled. Every caller passes False: the plain literal.</summary>
    Public Function QuotStr(ByVal psText As String, ByVal pbFlag As Boolean) As String
        Return "'" & Replace(psText, "'", "''") & "'"
    End Function

    Public Function LeftFS(ByVal psText As String, ByVal piLen As Integer) As String
        Return Strings.Left(psText, piLen)
    End Function

    Public Function RightFS(ByVal psText As String, ByVal piLen As Integer) As String
        Return Strings.Right(psText, piLen)
    End Function

    ''' <summary>The text cut or padded with spaces to piLen characters.</summary>
    Public Function FixLenLeft(ByVal psText As String, ByVal piLen As Integer) As String
        Return Strings.Left(psText & Space(piLen), piLen)
    End Function

    ''' <summary>
    ''' Format that also takes VB6-style formats: a format with date letters ("YYYY/MM/DD", "hh:mm",
    ''' "yyyyMMdd", gCalendar) formats the value, or a date text, as a date ("hh" is the 24-hour hour);
    ''' any other ("000", gAmtFmt) formats it as a number.
    ''' </summary>
    Public Function FormatFS(ByVal pvValue As Object, ByVal psFmt As String) As String
        If psFmt Like "*[yYmMdDhHsS]*" Then
            psFmt = psFmt.Replace("Y", "y").Replace("D", "d").Replace("h", "H")
            Return CDate(pvValue).ToString(psFmt, Globalization.CultureInfo.InvariantCulture)
        End If
        Return CDec(pvValue).ToString(psFmt, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function CVDate(ByVal pvValue As Object) As Date
        Return CDate(pvValue)
    End Function

    Public Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Logs the current error to gERRFile and tells the user.</summary>
    Public Sub ErrorProc(ByVal psWhere As String)
        ErrorSave(psWhere, "")
        frmMsg.ShowMsg(psWhere & ": " & Err.Description)
    End Sub

    ''' <summary>Logs the current error to gERRFile only.</summary>
    Public Sub ErrorSave(ByVal psWhere As String, ByVal psDetail As String)
        IO.File.AppendAllText(gERRFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " " & psWhere & " #" & Err.Number & " " & Err.Description & " " & psDetail & vbCrLf)
    End Sub

    ''' <summary>Appends a line with the time to gLOGFile.</summary>
    Public Sub WriteLog(ByVal psText As String)
        IO.File.AppendAllText(gLOGFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " " & psText & vbCrLf)
    End Sub

    ''' <summary>Records an action of program psAPID in the AP-log table.</summary>
    Public Sub WriteAPLog(ByVal psAPID As String, ByVal psAPName As String, ByVal psText As String, ByVal pvX As Object)
        Dim loLog As New FitsData("APLOG")
        loLog.Item("APID") = psAPID
        loLog.Item("APName") = psAPName
        loLog.Item("LogMsg") = psText
        loLog.Item("UserID") = gUserID
        loLog.Item("POSID") = gPOSID
        loLog.Item("StoreID") = bmBK3.gStoreID
        loLog.AddNew(FitsDB.goFC)
    End Sub

    Public Sub DisplblMsg(ByVal plblMsg As Label, ByVal psMsg As String, Optional ByVal piX As Integer = 0)
        plblMsg.Text = psMsg
    End Sub

    ''' <summary>Puts the form's caption and its labels' and buttons' texts through _T.</summary>
    Public Sub initCaption(ByVal pCtl As Control, ByVal pbFlag As Boolean)
        If TypeOf pCtl Is Form OrElse TypeOf pCtl Is Label OrElse TypeOf pCtl Is ButtonBase Then pCtl.Text = _T(pCtl.Text)
        For Each vCtl As Control In pCtl.Controls
            initCaption(vCtl, pbFlag)
        Next
    End Sub

    Public Sub CCenterForm(ByVal pForm As Form)
        Dim vArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        pForm.StartPosition = FormStartPosition.Manual
        pForm.Location = New Point(vArea.Left + (vArea.Width - pForm.Width) \ 2, vArea.Top + (vArea.Height - pForm.Height) \ 2)
    End Sub

    ''' <summary>Empties the input boxes of a form and of the containers on it.</summary>
    Public Sub ClearForm(ByVal pCtl As Control)
        For Each vCtl As Control In pCtl.Controls
            If TypeOf vCtl Is TextBoxBase Then vCtl.Text = ""
            ClearForm(vCtl)
        Next
    End Sub

    Public Function FileExists(ByVal psFile As String) As Boolean
        Return IO.File.Exists(psFile)
    End Function

    ''' <summary>Shows a text file in a read-only window that does not wait for the user.</summary>
    Public Sub OpenTxtFile(ByVal psFile As String)
        Dim vForm As New Form With {.Text = psFile, .Width = 800, .Height = 600}
        vForm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = IO.File.ReadAllText(psFile)})
        vForm.Show()
    End Sub

    ''' <summary>A colour written as VB's "&amp;H..." text (BGR, as VB6 colours), else pcDefault.</summary>
    Public Function TransLateColor(ByVal psColor As String, ByVal pcDefault As Color, Optional ByVal pbFlag As Boolean = False) As Color
        If UCase(Strings.Left(psColor, 2)) <> "&H" Then Return pcDefault
        Return ColorTranslator.FromOle(CInt(Val(psColor)))
    End Function

    Public Function CheckIDE() As Boolean
        Return Debugger.IsAttached
    End Function

    ''' <summary>The build's date: when the program file was last written.</summary>
    Public Function UpdateDate() As String
        Return FormatFS(IO.File.GetLastWriteTime(GetType(App).Assembly.Location), "yyyy/MM/dd HH:mm")
    End Function

End Module

''' <summary>VB6's App object: Path is the program's folder.</summary>
Public NotInheritable Class App
    Public Shared ReadOnly Property Path As String
        Get
            Return IO.Path.GetDirectoryName(GetType(App).Assembly.Location)
        End Get
    End Property
End Class
