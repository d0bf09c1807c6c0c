' Stand-in for the FitsTSCPrn label printer program: "FitsTSCPrn.exe <item code> <count>".
' It prints no label; it records the item code and count (and the item name from <code>.txt
' beside the program, which the caller writes for an item without a code) in the spool folder:
' AP403_SPOOL if set, else "spool" beside the program, file yyyyMMdd-HHmmss-fff_FitsTSCPrn.txt.
Module FitsTSCPrn

    Sub Main(ByVal args As String())
        Dim code = If(args.Length > 0, args(0), "")
        Dim cnt = If(args.Length > 1, args(1), "")
        ' The folder of the program itself. The caller starts it as App.Path & "\FitsTSCPrn.exe", and
        ' under Mono the base directory then stops at the last "/", so the path is read with "\" as
        ' a separator too.
        Dim home = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar))
        Dim sb As New StringBuilder
        sb.AppendLine("ItemCode: " & code)
        sb.AppendLine("Count: " & cnt)
        Dim nameFile = Path.Combine(home, code & ".txt")
        If code <> "" And File.Exists(nameFile) Then
            Dim lines = File.ReadAllLines(nameFile, Encoding.Default)
            If lines.Length > 0 Then sb.AppendLine("ItemName: " & lines(lines.Length - 1))
        End If
        Dim dir = Environment.GetEnvironmentVariable("AP403_SPOOL")
        If dir = "" Then dir = Path.Combine(home, "spool")
        Directory.CreateDirectory(dir)
        Dim t = DateTime.Now, f As String
        Do
            f = Path.Combine(dir, t.ToString("yyyyMMdd-HHmmss-fff") & "_FitsTSCPrn.txt")
            If Not File.Exists(f) Then Exit Do
            t = t.AddMilliseconds(1)
        Loop
        File.WriteAllText(f, sb.ToString(), New UTF8Encoding(False))
    End Sub

End Module
