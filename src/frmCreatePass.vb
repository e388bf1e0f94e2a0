Option Compare Binary
Option Strict Off
Option Explicit On
Public Class frmCreatePass

    Private Sub btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        ' An empty password or a mismatch only warns and selects the typed text, so the dialog
        ' stays open and nothing is stored.
        If Me.txtPass.Text = "" Or Me.txtPass.Text <> Me.txtConfirm.Text Then
            MessageBox.Show("Passwords are empty or do not match!", "iProtect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPass.SelectAll()
            Exit Sub
        End If
        ' CreateSubKey opens or creates the key, and the stored value is the TXT_to_MD5 result of
        ' the password.
        My.Computer.Registry.CurrentUser.CreateSubKey(PassKey).SetValue("Password", TXT_to_MD5(Me.txtPass.Text))
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in either box acts as a press of Save.
    ''' </summary>
    Private Sub txtPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPass.KeyPress, txtConfirm.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.btn_Save.PerformClick()
        End If
    End Sub
End Class
