''' <summary>
''' Shows the product name with the running executable's file version on load, and closes when Close
''' is pressed.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_About.Text = "iProtect" & " - v" & FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion
    End Sub

    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        Close()
    End Sub
End Class
