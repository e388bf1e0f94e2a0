' Builds a local machine software-restriction policy that lists hashes of executable-type files
' found on fixed drives, and applies or removes it. Button1_Click writes a text policy in three
' stages that share the file named by Registry_dot_TXT: Open_File_And_Write_Bigening, then one
' SavePol call per hashed file, then Write_The_End_And_Close. That order must hold. The text file
' is then passed to the gu.exe that CreateGU writes from resources, with Registry.pol as the
' output path. Both Button1_Click and Button5_Click, which deletes Registry.pol, leave a RunOnce
' entry, so after a restart Form1_Load sees forceupdate and runs gpupdate. Option Compare Text
' makes every = string test here case-insensitive, so ".EXE" matches ".exe".
Option Compare Text
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' End stops the whole process rather than just this form, so the hidden frmLogin and
    ''' frmCreatePass forms go with it.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The file version of the running executable goes into the title bar.
        Dim ver = FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion
        Text = "iProtect" & " - v" & ver & " - Free for Personal Use Only"

        ' Both helper forms start hidden and minimized, so only this form is visible at start-up.
        frmCreatePass.Hide()
        frmCreatePass.WindowState = FormWindowState.Minimized
        frmLogin.Hide()
        frmLogin.WindowState = FormWindowState.Minimized

        GetEnv()

        ' The length stays 0 when Registry.pol is absent, so a missing file shows red.
        Dim RegPolLen As Long
        If My.Computer.FileSystem.FileExists(Registry_dot_POL) Then
            RegPolLen = New FileInfo(Registry_dot_POL).Length
        End If

        ' The picture is chosen only by file size. For example, a 12,000-byte Registry.pol shows
        ' green, while a 9,000-byte file or no file shows red.
        If RegPolLen > 10000 Then
            PictureBox1.Image = My.Resources.green
        Else
            PictureBox1.Image = My.Resources.red
        End If

        If My.Computer.FileSystem.DirectoryExists(Sys32Dir & "GroupPolicy\Machine") Then
        End If

        ' This branch is the run scheduled by the RunOnce value written in Button1_Click or
        ' Button5_Click after the restart.
        If AppArgs.Contains("forceupdate") Then
            Show()
            TSSlbl1.Text = "Updating, this may take several minutes, Please wait..."
            ' The form is disabled so no button can start another run during the long wait.
            ' DoEvents lets the status text repaint before Shell blocks.
            Enabled = False
            Application.DoEvents()
            ' Because Wait is True, Shell returns only after gpupdate exits, so the success
            ' message cannot appear early.
            Shell("gpupdate.exe /Target:Computer /Force", vbHide, True)
            Enabled = True
            Dim dr0 As DialogResult

            MessageBox.Show("Protection applied successfully.")
            dr0 = MessageBox.Show("The application needs to restart your computer, Restart now?", "iProtect", MessageBoxButtons.YesNo)
            If dr0 = DialogResult.Yes Then
                Shell("ShutDown /r /t 00", vbHide, True)

            End If
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dr As DialogResult

        ' Answering No leaves the disk, registry and buttons untouched.
        dr = MessageBox.Show("This will scan all your drives. Are you sure?", "iProtect", MessageBoxButtons.YesNo)
        If dr = DialogResult.No Then Exit Sub

        ' The helper executable and the GroupPolicy folders are made ready before any policy text
        ' is written.
        CreateGU()
        CreatGPDirs()
        ' The three buttons stay disabled for the rest of the run, because nothing here re-enables
        ' them.
        Button1.Enabled = False
        Button5.Enabled = False
        btn_ChangePass.Enabled = False

        ' This truncates and starts the policy text. Every SavePol call below appends to it.
        Open_File_And_Write_Bigening()

        For Each drive As System.IO.DriveInfo In My.Computer.FileSystem.Drives
            ' Only fixed drives are scanned. Removable, network and optical drives are skipped.
            If drive.DriveType = IO.DriveType.Fixed Then
                TSSlbl1.Text = "Calculating files on drive " & drive.ToString & " ..."
                Application.DoEvents()
                ' A new search object is made for each drive, so Files.Count and the progress bar
                ' cover one drive at a time.
                Dim find As New FileSearch
                find.Search(New IO.DirectoryInfo(drive.ToString), "*.*", Nothing)
                ' Every path through the loop below adds exactly 1 to Value, once per file, so
                ' Value ends at Maximum and never passes it.
                ProgressBar1.Maximum = find.Files.Count
                ProgressBar1.Minimum = 0
                ProgressBar1.Value = 0
                ProgressBar1.Visible = True
                TSSlbl1.Text = "Idle"
                Application.DoEvents()
                For Each fic1 As FileInfo In find.Files
                    ' The test is inverted: files whose extension is not in this list only advance
                    ' the bar, and only the executable-type files go on to be hashed. The list
                    ' holds the same 25 extensions, in the same order, as ExecutableTypes in
                    ' Open_File_And_Write_Bigening, and both must change together.
                    If Not fic1.Extension = ".py" And
                           Not fic1.Extension = ".ps1" And
                           Not fic1.Extension = ".bat" And
                           Not fic1.Extension = ".chm" And
                           Not fic1.Extension = ".lnk" And
                           Not fic1.Extension = ".cmd" And
                           Not fic1.Extension = ".com" And
                           Not fic1.Extension = ".cpl" And
                           Not fic1.Extension = ".crt" And
                           Not fic1.Extension = ".exe" And
                           Not fic1.Extension = ".hlp" And
                           Not fic1.Extension = ".hta" And
                           Not fic1.Extension = ".ins" And
                           Not fic1.Extension = ".msc" And
                           Not fic1.Extension = ".msi" And
                           Not fic1.Extension = ".msp" And
                           Not fic1.Extension = ".ocx" And
                           Not fic1.Extension = ".pcd" And
                           Not fic1.Extension = ".pif" And
                           Not fic1.Extension = ".reg" And
                           Not fic1.Extension = ".scr" And
                           Not fic1.Extension = ".wsc" And
                           Not fic1.Extension = ".vxd" And
                           Not fic1.Extension = ".vbs" And
                           Not fic1.Extension = ".htt" Then
                        ProgressBar1.Value += 1
                    Else
                        ' Running this statement again on each pass clears Err, so a failure on an
                        ' earlier file does not make the Err.Number test below skip a later file.
                        On Error Resume Next
                        ' These names get no hash entry, so they are not among the allowed
                        ' programs. The skip still advances the progress bar.
                        If fic1.Name = "pagefile.sys" Or
                        fic1.Name = "hiberfil.sys" Or
                        fic1.Name = "swapfile.sys" Or
                        fic1.Name = "gpedit.msc" Or
                        fic1.Name = "secpol.msc" Or
                        fic1.Name = "mmc.exe" Then
                            ProgressBar1.Value += 1
                            Continue For
                        End If
                        Dim md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
                        ' The file is opened twice, once for each hash, and each stream is closed
                        ' before the next is opened.
                        Dim stm As FileStream = fic1.OpenRead()
                        stm.Position = 0
                        Dim md5_hash As Byte() = md5.ComputeHash(stm)
                        Dim md5_str As String = GetStringFromHash(md5_hash)
                        stm.Close()
                        Dim SHA256 As System.Security.Cryptography.SHA256 = SHA256.Create()
                        stm = fic1.OpenRead()
                        stm.Position = 0
                        Dim SHA256_hash As Byte() = SHA256.ComputeHash(stm)
                        Dim SHA256_str As String = GetStringFromHash(SHA256_hash)
                        stm.Close()
                        ' A file that cannot be read (in use, access denied) gets no hash entry.
                        If Err.Number <> 0 Then
                            ProgressBar1.Value += 1
                            Continue For
                        End If
                        ' A fresh braced GUID names each file's key. Since the text is rebuilt
                        ' from empty on each run, keys never collide with a previous run.
                        Dim CLSID As String = "{" & Guid.NewGuid.ToString & "}"
                        ' LastWriteTime is stored as its tick count, which SavePol writes as a
                        ' QWORD.
                        Dim v1_LastModified As Long = fic1.LastWriteTime.Ticks
                        ' SavePol writes Description as given, so its SZ: prefix must be added
                        ' here. FriendlyName gets its prefix inside SavePol instead.
                        Dim v2_Description As String = "SZ:" & fic1.FullName
                        Dim v3_FriendlyName As String = fic1.Name
                        Dim v4_SaferFlags As String = "0"
                        Dim v5_ItemSize As String = fic1.Length
                        Dim v6_ItemData As String
                        v6_ItemData = ""
                        Dim i6 As Integer
                        ' The hash string is taken two characters at a time, each followed by a
                        ' comma. The trailing comma is then cut and the result lower-cased. For
                        ' example, "A1B2" becomes "A1,B2," and then "a1,b2".
                        For i6 = 1 To md5_str.Length Step 2
                            v6_ItemData = v6_ItemData & Mid(md5_str, i6, 2) & ","
                        Next
                        v6_ItemData = LCase(Microsoft.VisualBasic.Left(v6_ItemData, v6_ItemData.Length - 1))

                        Dim v7_HashAlg As String = "32771"
                        Dim v8_SHA256 As String
                        v8_SHA256 = ""
                        Dim i7 As Integer
                        ' This is the same pairing as for the MD5 string, applied to the SHA256
                        ' string.
                        For i7 = 1 To SHA256_str.Length Step 2
                            v8_SHA256 = v8_SHA256 & Mid(SHA256_str, i7, 2) & ","
                        Next
                        v8_SHA256 = LCase(Microsoft.VisualBasic.Left(v8_SHA256, v8_SHA256.Length - 1))

                        Dim v9_HashAlg As String = "32780"

                        ' This appends nine records for the file: seven under the GUID key and two
                        ' under its SHA256 subkey.
                        SavePol(CLSID, v1_LastModified, v2_Description, v3_FriendlyName, v4_SaferFlags, v5_ItemSize, v6_ItemData, v7_HashAlg, v8_SHA256, v9_HashAlg) ' See SUB below

                        Label3.Visible = True 'show progress counter
                        TSSlbl1.Text = fic1.FullName
                        ProgressBar1.Value += 1
                        ' The percentage is truncated. For example, Value 37 of Maximum 200 gives
                        ' 18.5, and Int turns that into "18%". The loop does not run when a drive
                        ' has no files, so Maximum 0 is never divided by.
                        Label3.Text = Int(ProgressBar1.Value / ProgressBar1.Maximum * 100) & "%"
                        Application.DoEvents()
                    End If

                Next
            End If
        Next

        ' The closing entries must follow every hash record, so this runs only after all drives
        ' are done. Errors from here on are not skipped.
        On Error GoTo 0
        Write_The_End_And_Close()

        TSSlbl1.Text = "Idle"
        Label3.Visible = False
        ProgressBar1.Visible = False


        Dim st As String
        ' The quoted gu.exe path is followed by the text file after /r and the Registry.pol path
        ' after /w. Shell waits for it to exit before the RunOnce entry is set.
        st = """" & GU_dot_EXE & """ /r """ & Registry_dot_TXT & """ /w """ & SysDrive & "\Windows\System32\GroupPolicy\Machine\Registry.pol"""
        Shell(st, vbHide, True)

        Dim regRunKey As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
        ' CreateSubKey makes sure the RunOnce key exists, so OpenSubKey with write access does not
        ' return Nothing. An older iProtect value there is overwritten.
        My.Computer.Registry.CurrentUser.CreateSubKey(regRunKey)
        My.Computer.Registry.CurrentUser.OpenSubKey(regRunKey, True).SetValue("iProtect", """" & Application.ExecutablePath & """ /forceupdate")


        Dim dr0 As DialogResult

        dr0 = MessageBox.Show("The application needs to restart your computer, Restart now?", "iProtect", MessageBoxButtons.YesNo)
        If dr0 = DialogResult.Yes Then
            ' The temporary gu.exe and policy text are deleted only when the user chooses to
            ' restart. On No they stay in place.
            File.Delete(GU_dot_EXE)
            File.Delete(Registry_dot_TXT)
            System.Diagnostics.Process.Start("ShutDown", "/r /t 00")
        End If

    End Sub


    ''' <summary>
    ''' Each record is five lines: the Computer scope, the key path, the value name, a type-prefixed
    ''' value, and a blank line. The final HashAlg record has no blank line after it. The parameters
    ''' are untyped, so each value is written through its default string conversion.
    ''' </summary>
    Private Sub SavePol(CLSID, v1_LastModified, v2_Description, v3_FriendlyName, v4_SaferFlags, v5_ItemSize, v6_ItemData, v7_HashAlg, v8_SHA256, v9_HashAlg)

        ' Append mode adds to the text that Open_File_And_Write_Bigening started. Each call opens
        ' and closes the file itself.
        Dim sw As New System.IO.StreamWriter(File.Open(Registry_dot_TXT, System.IO.FileMode.Append))

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("LastModified")
        sw.WriteLine("QWORD:" & v1_LastModified)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("Description")
        sw.WriteLine(v2_Description)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("FriendlyName")
        sw.WriteLine("SZ:" & v3_FriendlyName)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("SaferFlags")
        sw.WriteLine("DWORD:" & v4_SaferFlags)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("ItemSize")
        sw.WriteLine("QWORD:" & v5_ItemSize)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("ItemData")
        sw.WriteLine("BINARY:" & v6_ItemData)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID)
        sw.WriteLine("HashAlg")
        sw.WriteLine("DWORD:" & v7_HashAlg)
        sw.WriteLine()

        sw.WriteLine("Computer")
        ' The SHA256 hash and its algorithm value go under a SHA256 subkey of the same GUID, not
        ' beside the MD5 values.
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID & "\SHA256")
        sw.WriteLine("ItemData")
        sw.WriteLine("BINARY:" & v8_SHA256)
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Hashes\" & CLSID & "\SHA256")
        sw.WriteLine("HashAlg")
        sw.WriteLine("DWORD:" & v9_HashAlg)
        sw.Close()

    End Sub

    Private Sub Open_File_And_Write_Bigening()
        ' Create followed by Dispose empties any earlier file first. Otherwise OpenOrCreate would
        ' write over the start of an old, longer file and leave its tail behind.
        File.Create(Registry_dot_TXT).Dispose()
        Dim sw As New System.IO.StreamWriter(File.Open(Registry_dot_TXT, System.IO.FileMode.OpenOrCreate))
        ' Lines starting with a semicolon are comment lines in this text format.
        sw.WriteLine("; ----------------------------------------------------------------------")
        sw.WriteLine("; PARSING Computer POLICY")
        sw.WriteLine("; Source file:  c:\windows\system32\grouppolicy\machine\registry.pol")
        sw.WriteLine()

        ' Each of these six blocks uses "*" as the value name and CREATEKEY as the value, one per
        ' certificate subkey.
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\Disallowed\Certificates")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\Disallowed\CRLs")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\Disallowed\CTLs")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\TrustedPublisher\Certificates")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\TrustedPublisher\CRLs")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\SystemCertificates\TrustedPublisher\CTLs")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine()

        ' From here, is different
        sw.WriteLine("Computer")
        ' These four values are written once, at the CodeIdentifiers level, before any per-file
        ' hash keys are added.
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers")
        sw.WriteLine("DefaultLevel")
        sw.WriteLine("DWORD:0")
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers")
        sw.WriteLine("TransparentEnabled")
        sw.WriteLine("DWORD:1")
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers")
        sw.WriteLine("PolicyScope")
        sw.WriteLine("DWORD:0")
        sw.WriteLine()

        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers")
        sw.WriteLine("ExecutableTypes")
        ' VB strings have no escape sequences, so each \0 reaches the file as the two characters
        ' backslash and zero.
        sw.WriteLine("MULTISZ:PY\0PS1\0BAT\0CHM\0LNK\0CMD\0COM\0CPL\0CRT\0EXE\0HLP\0HTA\0INS\0MSC\0MSI\0MSP\0OCX\0PCD\0PIF\0REG\0SCR\0WSC\0VXD\0VBS\0HTT\0")
        sw.WriteLine()

        sw.Close()

    End Sub

    ''' <summary>
    ''' This must run after the last SavePol call. Its opening blank line separates it from the
    ''' final HashAlg record, which has no trailing blank line.
    ''' </summary>
    Private Sub Write_The_End_And_Close()
        Dim sw As New System.IO.StreamWriter(File.Open(Registry_dot_TXT, System.IO.FileMode.Append))
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Paths")
        sw.WriteLine("*")
        sw.WriteLine("CREATEKEY")
        sw.WriteLine("Computer")
        ' This path rule uses a fixed GUID and fixed values, so it is the same on every run.
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Paths\{5cfbcfaf-74eb-4b82-bc1d-7d93e8057449}")
        sw.WriteLine("LastModified")
        sw.WriteLine("QWORD:133749304809929006")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Paths\{5cfbcfaf-74eb-4b82-bc1d-7d93e8057449}")
        sw.WriteLine("Description")
        sw.WriteLine("SZ:")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Paths\{5cfbcfaf-74eb-4b82-bc1d-7d93e8057449}")
        sw.WriteLine("SaferFlags")
        sw.WriteLine("DWORD:0")
        sw.WriteLine()
        sw.WriteLine("Computer")
        sw.WriteLine("Software\Policies\Microsoft\Windows\Safer\CodeIdentifiers\262144\Paths\{5cfbcfaf-74eb-4b82-bc1d-7d93e8057449}")
        sw.WriteLine("ItemData")
        ' Since VB has no escapes, the doubled backslashes are written to the file exactly as they
        ' appear. The drive letter is fixed here rather than taken from SysDrive.
        sw.WriteLine("SZ:" & "C:\\Windows\\ImmersiveControlPanel")
        sw.WriteLine()
        sw.WriteLine("; PARSING COMPLETED.")
        sw.WriteLine("; ----------------------------------------------------------------------")
        sw.Close()
    End Sub

    ''' <summary>
    ''' Deactivation only deletes Registry.pol and schedules the forceupdate run. The text policy
    ''' and gu.exe are not touched.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim dr As DialogResult
        dr = MessageBox.Show("This will Deactivate Protection. Are you sure?", "iProtect", MessageBoxButtons.YesNo)
        If dr = DialogResult.No Then Exit Sub
        Button1.Enabled = False
        Button5.Enabled = False
        ' File.Delete does not throw when Registry.pol is already gone.
        File.Delete(Registry_dot_POL)
        Dim regRunKey As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
        My.Computer.Registry.CurrentUser.CreateSubKey(regRunKey)
        My.Computer.Registry.CurrentUser.OpenSubKey(regRunKey, True).SetValue("iProtect", """" & Application.ExecutablePath & """ /forceupdate")
        Dim dr0 As DialogResult
        dr0 = MessageBox.Show("The application needs to restart your computer, Restart now?", "iProtect", MessageBoxButtons.YesNo)
        If dr0 = DialogResult.Yes Then
            ' Process.Start returns at once, unlike the waiting Shell call used in Form1_Load.
            System.Diagnostics.Process.Start("ShutDown", "/r /t 00")
        End If
    End Sub

    Private Sub btn_ChangePass_Click(sender As Object, e As EventArgs) Handles btn_ChangePass.Click
        ' ShowDialog keeps this form blocked until the password form closes.
        frmCreatePass.ShowDialog()
    End Sub

    Private Sub CreateGU()
        Dim binary As System.IO.BinaryWriter
        ' The helper is written under TmpDir as gu.exe and run later through GU_dot_EXE.
        Dim inpath As String = IO.Path.Combine(TmpDir, "gu.exe")
        Dim fs As New System.IO.FileStream(inpath, System.IO.FileMode.OpenOrCreate)
        binary = New System.IO.BinaryWriter(fs)
        binary.Write(My.Resources.gu)
        binary.Close()
        fs.Close()
    End Sub

    Private Sub CreateGP()
    End Sub

    Private Sub CreatGPDirs()
        With My.Computer.FileSystem
            ' Each folder level is checked and created separately, parents first, so a partly
            ' present tree is completed without errors.
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy")
            End If
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy\Machine") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy\Machine")
            End If
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy\Machine\Scripts") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy\Machine\Scripts")
            End If
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy\Machine\Scripts\Shutdown") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy\Machine\Scripts\Shutdown")
            End If
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy\Machine\Scripts\Startup") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy\Machine\Scripts\Startup")
            End If
            If Not .DirectoryExists(Sys32Dir & "GroupPolicy\User") Then
                .CreateDirectory(Sys32Dir & "GroupPolicy\User")
            End If

            ' gpt.ini is written only when it is absent, so an existing file and its Version value
            ' are left as they are.
            If Not .FileExists(Sys32Dir & "GroupPolicy\gpt.ini") Then
                Dim sw As New System.IO.StreamWriter(File.Open(Sys32Dir & "GroupPolicy\gpt.ini", System.IO.FileMode.Create))
                sw.WriteLine("[General]")
                sw.WriteLine("gPCMachineExtensionNames=[{35378EAC-683F-11D2-A89A-00C04FBBCFA2}{53D6AB1D-2488-11D1-A28C-00C04FB94F17}][{B1BE8D72-6EAC-11D2-A4EA-00C04F79F83A}{53D6AB1D-2488-11D1-A28C-00C04FB94F17}]")
                sw.WriteLine("Version=4")
                sw.WriteLine()
                sw.Close()
            End If

        End With
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' The About form is modal, like the password form.
        frmAbout.ShowDialog()
    End Sub
End Class
