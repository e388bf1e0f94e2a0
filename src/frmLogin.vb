Option Compare Text
Option Strict Off
Option Explicit On
Public Class frmLogin

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetEnv must run first, because AppArgs is Nothing before it and Contains would throw.
        Call GetEnv()
        If AppArgs.Contains("forceupdate") Then
            ' Form1_Load runs the update; the main window then waits for the password like any start.
            Form1.Show()
            Form1.Hide()
            WindowState = FormWindowState.Normal
        End If
        Try
            ' If the key is missing OpenSubKey returns Nothing, GetValue throws, and the empty
            ' Catch leaves Pass as it was.
            Using key = My.Computer.Registry.CurrentUser.OpenSubKey(PassKey, True)
                Pass = key.GetValue("Password")
            End Using
        Catch ex As Exception
        End Try
        ' In VB, Nothing equals "", so a missing key or value opens frmCreatePass modally.
        If Pass = "" Then
            frmCreatePass.ShowDialog()
        End If
    End Sub

    Private Sub btn_Login_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Login.Click
        Try
            ' Read again on each click so a password just created in frmCreatePass is used.
            Using key = My.Computer.Registry.CurrentUser.OpenSubKey(PassKey, True)
                Pass = key.GetValue("Password")
            End Using
        Catch ex As Exception
        End Try
        ' The <> test follows Option Compare Text, so hex case does not matter.
        If TXT_to_MD5(Me.txtPass.Text) <> Pass Then
            MessageBox.Show("Invalid Password!", "iProtect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPass.SelectAll()
            Exit Sub
        End If
        Form1.Show()
        ' Hidden rather than closed, because closing this form ends the whole application.
        Me.Hide()
    End Sub

    Private Sub txtPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPass.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.btn_Login.PerformClick()
        End If
    End Sub

    Private Sub txtConfirm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            Me.btn_Login.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' End stops the process, taking Form1 down with it.
    ''' </summary>
    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub
End Class
