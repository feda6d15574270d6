' Caches one writable LocalMachine registry key; RootKey creates it on first call and reopens it
' afterwards, and CloseRootKey releases it.
Option Strict On
Option Explicit On 
Imports Microsoft.Win32

Module MReg
    Private regkeyRoot As RegistryKey
    Private ROOT_KEY As String = "Software\DA Software\Cablebase"

    Friend Function RootKey() As RegistryKey
        If regkeyRoot Is Nothing Then
            ' CreateSubKey opens the key if it exists, creating it otherwise.
            regkeyRoot = My.Computer.Registry.LocalMachine.CreateSubKey(ROOT_KEY, RegistryKeyPermissionCheck.ReadWriteSubTree)
        Else
            ' Later calls close the cached key, then reopen it writable in its place.
            regkeyRoot.Close()
            regkeyRoot = My.Computer.Registry.LocalMachine.OpenSubKey(ROOT_KEY, True)
        End If
        Return regkeyRoot
    End Function

    Friend Sub CloseRootKey()
        Try
            ' If RootKey was never called the field is Nothing, and the empty Catch absorbs the
            ' exception.
            regkeyRoot.Close()
        Catch
        End Try
    End Sub

End Module
