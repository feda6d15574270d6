''' <summary>
''' Each job runs the built EvveNor.exe under mono with a HOME of its own and a fresh registry folder,
''' or the one that Seed writes, and answers its windows with xdotool by title.
''' </summary>
Public Class InstallJobsTests
    Implements IDisposable

    ' The registry folder that this process writes through Microsoft.Win32 to set up a later run.
    Private Shared ReadOnly SeededRegistry As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Private ReadOnly Home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Database As String = Path.Combine(Home, "cablebase.sdf")
    Private ReadOnly Shipped As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cablebase.sdf"))
    Private Running As Process

    Shared Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", SeededRegistry)
    End Sub

    <Fact>
    Public Sub FirstRunCopiesIntoTheChosenFolder()
        Run()
        ChooseHome()
        Answer("Database Installer", "Return")
        Finish()
        Assert.Equal(Shipped, File.ReadAllText(Database))

        ' The next run reuses the stored location, finds the file there and asks before overwriting.
        Run()
        Answer("Install the database", "Escape")
        Finish()
    End Sub

    <Fact>
    Public Sub CancelledFolderBrowserCopiesIntoTheDefaultFolder()
        Dim strFolder As String = Home.Substring(0, 3) & "Cablebase"
        If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        Try
            Run()
            Answer("Browse For Folder", "Escape")
            Answer("Database Installer", "Return")
            Finish()
            Assert.Equal(Shipped, File.ReadAllText(Path.Combine(strFolder, "cablebase.sdf")))
        Finally
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LaterRunCopiesToTheStoredLocation()
        Seed(Database)
        Run(SeededRegistry)
        Answer("Database Installer", "Return")
        Finish()
        Assert.Equal(Shipped, File.ReadAllText(Database))
    End Sub

    <Fact>
    Public Sub ExistingDatabaseIsOverwrittenOnlyOnInstall()
        File.WriteAllText(Database, "downloaded cables")
        Run()
        ChooseHome()
        Answer("Install the database", "Escape")
        Finish()
        Assert.Equal("downloaded cables", File.ReadAllText(Database))

        ' Cancel left the registry as it was, so the folder is asked for again.
        Run()
        ChooseHome()
        Answer("Install the database", "Return")
        Answer("Re-install Database", "Return")
        Finish()
        Assert.Equal(Shipped, File.ReadAllText(Database))

        ' Install recorded the location: the next run asks for no folder.
        Run()
        Answer("Install the database", "Escape")
        Finish()
    End Sub

    <Fact>
    Public Sub BlankStoredLocationCopiesNothing()
        Seed("")
        Run(SeededRegistry)
        Answer("Database Installer", "Return")
        Finish()
        Assert.Empty(Directory.GetFiles(Home, "cablebase.sdf", SearchOption.AllDirectories))
    End Sub

    Private Shared Sub Seed(ByVal strLocation As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\DA Software\Cablebase")
            key.SetValue("Initialised", 1, RegistryValueKind.DWord)
            key.SetValue("DatabaseLocation", strLocation, RegistryValueKind.String)
        End Using
    End Sub

    Private Sub Run(Optional ByVal strRegistry As String = Nothing)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvveNor.exe") & """")
        info.UseShellExecute = False
        info.EnvironmentVariables("HOME") = Home
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("MONO_REGISTRY_PATH") = If(strRegistry, Path.Combine(Home, ".registry"))
        Running = Process.Start(info)
    End Sub

    Private Sub Finish()
        Assert.True(Running.WaitForExit(30000), "the program did not close")
        Assert.Equal(0, Running.ExitCode)
    End Sub

    ''' <summary>Waits for the visible window titled exactly so, then sends it a key.</summary>
    Private Shared Sub Answer(ByVal strTitle As String, ByVal strKey As String)
        XDoTool("windowfocus " & FindWindow(strTitle) & " key " & strKey)
    End Sub

    ''' <summary>Selects Personal (the HOME folder) in the folder browser, then clicks OK.</summary>
    Private Shared Sub ChooseHome()
        Dim strWindow As String = FindWindow("Browse For Folder")
        XDoTool("mousemove --window " & strWindow & " 100 87 click 1")
        XDoTool("mousemove --window " & strWindow & " 175 296 click 1")
    End Sub

    ''' <summary>
    ''' xdotool's search stops with an X error, finding nothing, when a window closes during its scan,
    ''' so it is asked again.
    ''' </summary>
    Private Shared Function FindWindow(ByVal strTitle As String) As String
        Dim strWindow As String = ""
        For intTry As Integer = 1 To 10
            strWindow = XDoTool("search --sync --onlyvisible --name ""^" & strTitle & "$""").Split(ControlChars.Lf)(0)
            If strWindow <> "" Then Exit For
        Next
        Return strWindow
    End Function

    Private Shared Function XDoTool(ByVal strArguments As String) As String
        Dim info As New ProcessStartInfo("xdotool", strArguments)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Process = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(30000) Then
                p.Kill()
                Assert.Fail("no answer from xdotool " & strArguments)
            End If
            Return output.Result.Trim()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Running IsNot Nothing AndAlso Not Running.HasExited Then Running.Kill()
        Directory.Delete(Home, True)
    End Sub
End Class
