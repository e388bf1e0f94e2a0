Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports System.IO

Module Publics

    Public NEWLINE As String = vbLf
    ''' <summary>
    ''' Registry subkey path under the current user's hive; the login form reads the stored password
    ''' hash from its "Password" value.
    ''' </summary>
    Public PassKey As String = "Software\garraLor\iProtect"
    Public Registry_dot_TXT As String
    Public Registry_dot_POL As String
    Public WinArchi As String
    Public SysDrive As String
    Public Sys32Dir As String
    Public GroupPolicyDir As String
    Public MachineDir As String
    Public TmpDir As String
    Public AppDir As String
    Public AppArgs As String
    Public Pass As String
    Public GU_dot_EXE As String

    ''' <summary>
    ''' Must run before any path field or AppArgs is read, since they stay Nothing until it fills
    ''' them.
    ''' </summary>
    Public Sub GetEnv()
        SysDrive = Environment.GetEnvironmentVariable("SystemDrive")
        TmpDir = Path.GetTempPath
        'Win64 Ou Win32
        If Environment.Is64BitOperatingSystem = True Then
            WinArchi = "64"
        Else
            WinArchi = "32"
        End If
        'Défini Sys32Dir
        If WinArchi = "64" Then
            ' VB strings do not escape backslashes, so each "\\" stays two characters; SYSNATIVE
            ' lets a 32-bit process on 64-bit Windows reach the real System32.
            Sys32Dir = SysDrive & "\\WINDOWS\\SYSNATIVE\\"
        Else
            Sys32Dir = SysDrive & "\\WINDOWS\\SYSTEM32\\"
        End If
        'Définie le caminho dos ficheiros
        GroupPolicyDir = Sys32Dir & "GROUPPOLICY\\"
        MachineDir = GroupPolicyDir & "MACHINE\\"
        Registry_dot_TXT = TmpDir & "Registry.txt"
        Registry_dot_POL = MachineDir & "Registry.pol"
        GU_dot_EXE = TmpDir & "gu.exe"
        'Defini AppDir
        AppDir = Application.StartupPath & "\"
        'Get Args
        Dim Args() As String = Environment.GetCommandLineArgs()
        ' The executable path is included, e.g. "C:\app.exe" with argument "forceupdate" gives
        ' "C:\app.exe.forceupdate", which callers search with Contains.
        AppArgs = String.Join(".", Args)
    End Sub

    ''' <summary>
    ''' Two uppercase hex digits per byte, e.g. bytes 10 and 255 give "0AFF".
    ''' </summary>
    Public Function GetStringFromHash(ByVal hash() As Byte) As String
        Dim result As New StringBuilder()
        For i As Integer = 0 To hash.Length - 1
            result.Append(hash(i).ToString("X2"))
        Next
        Return result.ToString()
    End Function

    Public Function TXT_to_MD5(text As String) As String

        Using crypt = System.Security.Cryptography.MD5.Create()
            ' Bytes come from Encoding.Default; BitConverter yields "0A-FF" style text, and
            ' stripping dashes gives the same 32-character form as GetStringFromHash.
            TXT_to_MD5 = BitConverter.ToString(crypt.ComputeHash(Encoding.Default.GetBytes(text))).Replace("-", String.Empty)
        End Using
    End Function

End Module
