''' <summary>
''' Acts as a one-shot dialog helper controlled through VB registry settings under application KSW,
''' section DLG. On load it reads AKCE and runs one routine: open a file via the shell, or show an
''' open-file, save-file or folder dialog. The dialog routines take their title, filter, default
''' file and folder from the same section. Every routine sets HOTOVO to NE first, writes the chosen
''' path or STORNO to CESTA, then sets HOTOVO to ANO and ends the process.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Při načtení formuláře
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing AKCE reads as an empty string, so a missing or unrecognised action takes
            ' the Else branch and reports a cancel.
            Dim akce As String = GetSetting("KSW", "DLG", "AKCE", "")
            If akce = "OtevriSoubor" Then
                otevriSoubor()
            ElseIf akce = "dlgOpenFile" Then
                dlgOpenFile()
            ElseIf akce = "dlgSaveFile" Then
                dlgSaveFile()
            ElseIf akce = "dlgPATH" Then
                vyberSlozku()
            Else
                ' CESTA is written before HOTOVO becomes ANO, so the result is already in place
                ' when completion is signalled.
                SaveSetting("KSW", "DLG", "CESTA", "STORNO")
                SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
                End
            End If
        Catch ex As Exception
            ' Catches exceptions from reading AKCE; the routines handle their own errors and end
            ' the process themselves.
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Otevře soubor definovaný klíčem CESTA
    ''' </summary>
    Private Sub otevriSoubor()
        Try
            ' On success this routine leaves CESTA unchanged, so it still holds the path that was
            ' passed in rather than STORNO.
            SaveSetting("KSW", "DLG", "HOTOVO", "NE")
            Dim cesta As String = GetSetting("KSW", "DLG", "CESTA", "")
            ' Process.Start hands the path to the shell's associated application and returns
            ' without waiting for that application to close.
            Process.Start(cesta)
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        Catch
            ' The message box blocks until dismissed, so HOTOVO remains NE while the error is
            ' shown.
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Chyba")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Vrací cestu k vybranému souboru ( dialog vrací vybranou cestu vraci klíč CESTA )
    ''' </summary>
    Private Sub dlgOpenFile()
        Try
            SaveSetting("KSW", "DLG", "HOTOVO", "NE")
            ' STORNO is preset so that a cancel, or an exit before the result is written, leaves
            ' a cancel marker.
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            cmDLGopen.Title = GetSetting("KSW", "DLG", "TITULEK", "")
            cmDLGopen.Filter = GetSetting("KSW", "DLG", "FILTR", "")
            cmDLGopen.FileName = GetSetting("KSW", "DLG", "VYCHOZICESTA", "")
            cmDLGopen.InitialDirectory = GetSetting("KSW", "DLG", "VYCHOZISLOZKA", "")
            ' Only OK replaces the preset STORNO with the chosen path; Cancel or closing the
            ' dialog leaves STORNO in CESTA.
            If cmDLGopen.ShowDialog() = Windows.Forms.DialogResult.OK Then SaveSetting("KSW", "DLG", "CESTA", cmDLGopen.FileName)
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Chyba")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Vrací cestu k zadanému souboru (dlg vrací zadaný název, vraci klíč CESTA)
    ''' </summary>
    Private Sub dlgSaveFile()
        Try
            SaveSetting("KSW", "DLG", "HOTOVO", "NE")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            cmDLGsave.Title = GetSetting("KSW", "DLG", "TITULEK", "")
            cmDLGsave.Filter = GetSetting("KSW", "DLG", "FILTR", "")
            cmDLGsave.FileName = GetSetting("KSW", "DLG", "VYCHOZICESTA", "")
            cmDLGsave.InitialDirectory = GetSetting("KSW", "DLG", "VYCHOZISLOZKA", "")
            ' The save dialog only returns the entered name and creates no file.
            If cmDLGsave.ShowDialog() = Windows.Forms.DialogResult.OK Then SaveSetting("KSW", "DLG", "CESTA", cmDLGsave.FileName)
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Chyba")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Vrací cestu ke zvolené složce
    ''' </summary>
    Private Sub vyberSlozku()
        Try
            SaveSetting("KSW", "DLG", "HOTOVO", "NE")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            ' The folder browser has no filter or file name, so TITULEK becomes its description
            ' and VYCHOZISLOZKA the preselected folder.
            cmDLGpath.Description = GetSetting("KSW", "DLG", "TITULEK", "")
            cmDLGpath.SelectedPath = GetSetting("KSW", "DLG", "VYCHOZISLOZKA", "")
            If cmDLGpath.ShowDialog() = Windows.Forms.DialogResult.OK Then SaveSetting("KSW", "DLG", "CESTA", cmDLGpath.SelectedPath)
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Chyba")
            SaveSetting("KSW", "DLG", "CESTA", "STORNO")
            SaveSetting("KSW", "DLG", "HOTOVO", "ANO")
            End
        End Try
    End Sub
End Class
