' Stand-in for the calling application, a host program that is not part of DLG: it writes DLG's
' inputs under KSW\DLG, starts the DLG.exe beside it, polls HOTOVO until ANO and prints CESTA.
' Arguments are NAME=VALUE pairs, e.g. AKCE=dlgOpenFile TITULEK=Otevřít FILTR="Text|*.txt".
Module Program
    Sub Main(ByVal args As String())
        ' Each call starts from its own arguments alone: a value not given reads as empty.
        If GetAllSettings("KSW", "DLG") IsNot Nothing Then DeleteSetting("KSW", "DLG")
        For Each arg As String In args
            Dim i As Integer = arg.IndexOf("="c)
            SaveSetting("KSW", "DLG", arg.Substring(0, i), arg.Substring(i + 1))
        Next
        SaveSetting("KSW", "DLG", "HOTOVO", "NE")
        Process.Start(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DLG.exe"))
        Do Until GetSetting("KSW", "DLG", "HOTOVO") = "ANO"
            Threading.Thread.Sleep(1)
        Loop
        Console.WriteLine(GetSetting("KSW", "DLG", "CESTA"))
    End Sub
End Module
