' Runs once at startup to place the database file and record its location in the registry through
' MReg. On first run the user picks a folder; otherwise the stored location is reused. An existing
' file is only overwritten after FDeploy returns OK, while a missing one is copied from the
' application folder without asking. Registry values are written only after a copy, and the root
' key is closed before the form closes.
Imports Microsoft.Win32
Imports System.IO

Public Class FMain


    Private Sub FMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Stops the timer so the installer runs only once, after the form has loaded.
        Timer1.Enabled = False

        Dim strDatabase As String = ""
        Dim strNewDatabaseLoc As String = ""
        Dim strMyDocument As String = ""
        Dim fd As FolderBrowserDialog
        Dim dlg As FDeploy

        strMyDocument = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        ' Any nonzero Initialised value means an earlier install recorded a location.
        If CBool(MReg.RootKey().GetValue("Initialised", 0)) = True Then
            strDatabase = CStr(MReg.RootKey().GetValue("DatabaseLocation", ""))
            If strDatabase.Trim = "" Then
                MessageBox.Show("The existing database file appears " &
                     "to be missing. Please use the program " &
                     "facilities to locate it.",
                        "Database Installer", MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
            End If
        Else
            fd = New FolderBrowserDialog()
            With fd
                .ShowNewFolderButton = True
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    strNewDatabaseLoc = .SelectedPath
                Else
                    ' Falls back to a Cablebase folder at the drive root of My Documents; for
                    ' example, C:\Users\x\Documents gives C:\Cablebase.
                    strNewDatabaseLoc = strMyDocument.Substring(0, 3) & "Cablebase"
                    If Not My.Computer.FileSystem.DirectoryExists(strNewDatabaseLoc) Then
                        My.Computer.FileSystem.CreateDirectory(strNewDatabaseLoc)
                    End If
                End If
            End With
            fd.Dispose()

            strDatabase = strNewDatabaseLoc & "\cablebase.sdf"

        End If

        ' A blank location is reached only when Initialised was set without a stored path, and it
        ' skips installing entirely.
        If strDatabase.Trim > "" Then
            If My.Computer.FileSystem.FileExists(strDatabase) Then
                dlg = New FDeploy()
                dlg.DatabaseLocation = strDatabase
                dlg.ShowDialog()
                If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' Overwrites the file with cablebase.sdf from the application folder.
                    My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\cablebase.sdf", strDatabase, True)
                    MessageBox.Show("Database installed overwriting the existing database.",
                        "Re-install Database", MessageBoxButtons.OK,
                        MessageBoxIcon.Information)

                    ' Recorded only after a copy, so a cancelled overwrite leaves the registry
                    ' unchanged.
                    Call MReg.RootKey.SetValue("Initialised", 1, RegistryValueKind.DWord)
                    Call MReg.RootKey.SetValue("DatabaseLocation", strDatabase, RegistryValueKind.String)
                End If
                dlg.Close()
                dlg.Dispose()
            Else
                My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\cablebase.sdf", strDatabase, True)
                MessageBox.Show("Database installed.",
                "Database Installer", MessageBoxButtons.OK,
                MessageBoxIcon.Information)

                Call MReg.RootKey.SetValue("Initialised", 1, RegistryValueKind.DWord)
                Call MReg.RootKey.SetValue("DatabaseLocation", strDatabase, RegistryValueKind.String)
            End If
        End If
        Call MReg.CloseRootKey()
        Me.Close()
    End Sub
End Class
