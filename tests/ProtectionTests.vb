Imports System.Drawing
Imports System.Reflection
Imports Microsoft.Win32

Public Class ProtectionTests

    ''' <summary>
    ''' Per-user RunOnce key, where deactivation must leave an iProtect entry ending in
    ''' /forceupdate.
    ''' </summary>
    Private Const RunOnce As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"

    ''' <summary>
    ''' Runs a private Form1 method by name so the test can call Form1's steps one at a time; args
    ''' must match its parameters or Invoke throws.
    ''' </summary>
    Private Shared Sub Perform(window As Form1, stepName As String, ParamArray args() As Object)
        GetType(Form1).GetMethod(stepName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, args)
    End Sub

    <Fact>
    Sub ActivationTurnsThePolicyTextIntoARegistryPolThatShowsGreen()
        ' Button1_Click's steps, on files made here instead of the fixed drives.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        ' Two files sit in a subfolder, so a count of 4 shows that FileSearch enters subfolders.
        For Each name As String In {"a.exe", "b.bat", "sub\c.msi", "sub\d.vbs"}
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
        Dim status As Color
        Ui.Run(Sub()
                   Dim window As New Form1
                   GetEnv()
                   ' With the old file gone, the later size check rests only on what this run
                   ' writes.
                   File.Delete(Registry_dot_POL)
                   Perform(window, "CreateGU")
                   Perform(window, "CreatGPDirs")
                   Perform(window, "Open_File_And_Write_Bigening")
                   Dim find As New FileSearch
                   find.Search(New DirectoryInfo(folder), "*.*", Nothing)
                   Assert.Equal(4, find.Files.Count)
                   For Each found As FileInfo In find.Files
                       ' Adds one SavePol record per file with a fresh braced GUID, the write time
                       ' in ticks, the full path as SZ data, the name and the length; the
                       ' remaining values are passed as given.
                       Perform(window, "SavePol", "{" & Guid.NewGuid.ToString & "}", found.LastWriteTime.Ticks, "SZ:" & found.FullName,
                               found.Name, "0", found.Length, "a1,b2", "32771", "c3,d4", "32780")
                   Next
                   Perform(window, "Write_The_End_And_Close")
                   ' Wait set to True blocks until gu has turned Registry.txt into the machine
                   ' Registry.pol, so the window is shown after the file is complete.
                   Shell("""" & GU_dot_EXE & """ /r """ & Registry_dot_TXT & """ /w """ & SysDrive & "\Windows\System32\GroupPolicy\Machine\Registry.pol""", AppWinStyle.Hide, True)
                   window.Show()
                   status = CType(window.PictureBox1.Image, Bitmap).GetPixel(0, 0)
               End Sub)
        Assert.True(New FileInfo(Registry_dot_POL).Length > 10000)
        Assert.True(status.G > status.R, "green once activated")
    End Sub

    <Fact>
    Sub DeactivationRemovesRegistryPolAndAsksForTheUpdateAtNextLogon()
        GetEnv()
        ' New Byte(10000) holds 10001 bytes, one over the limit, so the window starts out green.
        File.WriteAllBytes(Registry_dot_POL, New Byte(10000) {})
        ' False ignores a missing value, so the EndsWith check can pass only on what this run
        ' writes.
        Registry.CurrentUser.CreateSubKey(RunOnce).DeleteValue("iProtect", False)
        Ui.Run(Sub()
                   Forms.Form1.Show()
                   Forms.Form1.Button5.PerformClick()
               End Sub,
               Click("Yes"), Click("No"))
        Assert.False(File.Exists(Registry_dot_POL))
        Assert.EndsWith(""" /forceupdate", Registry.CurrentUser.OpenSubKey(RunOnce).GetValue("iProtect"))
    End Sub

    <Fact>
    Sub ForcedUpdateRunsGpupdateAndTheMainWindowStillWaitsForThePassword()
        StoredPassword = TXT_to_MD5("secret")
        ' Flush writes the stored hash out before a separate process reads it.
        Registry.CurrentUser.OpenSubKey(PassKey).Flush()
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "iProtect.exe") & """ /forceupdate") With
            {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using program As Process = Process.Start(start)
            ' ReadLine runs on a task so that the wait can give up after 60 seconds instead of
            ' blocking.
            Dim said = Threading.Tasks.Task.Run(Function() program.StandardOutput.ReadLine())
            Try
                Assert.True(said.Wait(60000), "gpupdate was not run")
                Assert.Equal("gpupdate.exe /Target:Computer /Force: policy update asked for", said.Result)
                ' OK to the success box, then No to the restart (Tab moves from Yes to No).
                XDoTool("search --sync --onlyvisible --name ^OK$ key --window %1 Return")
                XDoTool("search --sync --onlyvisible --name ^No$ key --window %1 Tab Return")
                ' --sync waits for a window titled exactly "Enter password:"; the next search has
                ' no --sync, so it fails at once unless the main window is already open.
                Assert.True(XDoTool("search --sync --onlyvisible --name ""^Enter password:$"""), "no login shown")
                Assert.False(XDoTool("search --onlyvisible --name ""Free for Personal Use"""), "the main window is open without the password")
            Finally
                ' The child is killed even when an assertion fails, so none of its windows stay
                ' open for later tests.
                program.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>Runs xdotool on the windows of the display; True if it succeeds within a minute.</summary>
    Private Shared Function XDoTool(arguments As String) As Boolean
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
            Return tool.WaitForExit(60000) AndAlso tool.ExitCode = 0
        End Using
    End Function
End Class
