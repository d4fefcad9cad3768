' Each test runs DLG.exe through the stand-in caller, as the calling application does, and answers
' the dialog with xdotool pressing Return, or Escape to cancel it.
Public Class Form1Test
    Private ReadOnly slozka As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    Private Shared Sub Spust(ByVal program As String, ByVal argumenty As String)
        Process.Start(New ProcessStartInfo(program, argumenty) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ' Starts the caller with NAME=VALUE pairs, presses klavesa in the window titled okno when one is
    ' given, and returns the CESTA that the caller printed once HOTOVO was ANO.
    Private Shared Function Zavolej(ByVal okno As String, ByVal klavesa As String, ByVal ParamArray hodnoty As String()) As String
        Dim volajici As Process = Process.Start(New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Caller.exe"),
            String.Join(" ", hodnoty.Select(Function(h) """" & h & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The search is repeated: a window found before it is shown cannot take the focus.
        Dim konec As Date = Now.AddSeconds(60)
        Do Until volajici.WaitForExit(250) OrElse Now > konec
            If okno IsNot Nothing Then Spust("xdotool", "search --onlyvisible --name ""^" & okno & "$"" windowfocus --sync key " & klavesa)
        Loop
        Assert.True(volajici.HasExited, "HOTOVO never became ANO")
        Return volajici.StandardOutput.ReadToEnd().Trim()
    End Function

    <Fact>
    Public Sub DlgOpenFileReturnsTheChosenFile()
        IO.File.WriteAllText(IO.Path.Combine(slozka, "a.txt"), "a")
        Dim hodnoty As String() = {"AKCE=dlgOpenFile", "TITULEK=Otevrit text", "FILTR=Text|*.txt", "VYCHOZISLOZKA=" & slozka, "VYCHOZICESTA=a.txt"}
        Assert.Equal(IO.Path.Combine(slozka, "a.txt"), Zavolej("Otevrit text", "Return", hodnoty))
        ' A cancel answers STORNO, not the name the dialog started with.
        Assert.Equal("STORNO", Zavolej("Otevrit text", "Escape", hodnoty))
    End Sub

    <Fact>
    Public Sub DlgSaveFileReturnsTheGivenName()
        Dim hodnoty As String() = {"AKCE=dlgSaveFile", "TITULEK=Ulozit text", "FILTR=Text|*.txt", "VYCHOZISLOZKA=" & slozka, "VYCHOZICESTA=novy.txt"}
        Assert.Equal(IO.Path.Combine(slozka, "novy.txt"), Zavolej("Ulozit text", "Return", hodnoty))
        Assert.Equal("STORNO", Zavolej("Ulozit text", "Escape", hodnoty))
    End Sub

    <Fact>
    Public Sub DlgPathReturnsTheChosenFolder()
        Dim podslozka As String = IO.Directory.CreateDirectory(IO.Path.Combine(slozka, "sub")).FullName
        Dim hodnoty As String() = {"AKCE=dlgPATH", "TITULEK=Slozka", "VYCHOZISLOZKA=" & podslozka}
        Assert.Equal(podslozka, Zavolej("Browse For Folder", "Return", hodnoty))
        Assert.Equal("STORNO", Zavolej("Browse For Folder", "Escape", hodnoty))
    End Sub

    <Fact>
    Public Sub OtevriSouborStartsTheFileAndKeepsCesta()
        Dim skript As String = IO.Path.Combine(slozka, "skript.sh")
        Dim znacka As String = IO.Path.Combine(slozka, "znacka")
        IO.File.WriteAllText(skript, "#!/bin/sh" & vbLf & "touch '" & znacka & "'" & vbLf)
        Spust("chmod", "+x """ & skript & """")
        Assert.Equal(skript, Zavolej(Nothing, Nothing, "AKCE=OtevriSoubor", "CESTA=" & skript))
        Dim konec As Date = Now.AddSeconds(10)
        Do Until IO.File.Exists(znacka) OrElse Now > konec
            Threading.Thread.Sleep(50)
        Loop
        Assert.True(IO.File.Exists(znacka))
    End Sub

    <Fact>
    Public Sub AnErrorShowsChybaAndAnswersStorno()
        Assert.Equal("STORNO", Zavolej("Chyba", "Return", "AKCE=OtevriSoubor", "CESTA="))
    End Sub

    ' The caller reads CESTA as soon as it sees HOTOVO=ANO; an old path must never be seen then.
    ' The window is short, so the call is made a few times.
    <Fact>
    Public Sub NoAkceAnswersStorno()
        For i As Integer = 1 To 5
            Assert.Equal("STORNO", Zavolej(Nothing, Nothing, "CESTA=/old/path"))
        Next
    End Sub
End Class
