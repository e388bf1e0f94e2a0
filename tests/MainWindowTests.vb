Imports System.Drawing

Public Class MainWindowTests

    ''' <summary>
    ''' Writes an all-zero Registry.pol of exactly policySize bytes, opens a fresh Form1 on the UI
    ''' thread and returns the top-left pixel of its status picture.
    ''' </summary>
    Private Shared Function StatusShown(policySize As Integer) As Color
        GetEnv()
        File.WriteAllBytes(Registry_dot_POL, New Byte(policySize - 1) {})
        Dim status As Color
        Ui.Run(Sub()
                   Dim window As New Form1
                   window.Show()
                   status = CType(window.PictureBox1.Image, Bitmap).GetPixel(0, 0)
               End Sub)
        Return status
    End Function

    <Fact>
    Sub StatusIsGreenOnlyForAPolicyFileOver10000Bytes()
        ' The two sizes differ by one byte, so green is pinned to strictly more than 10000 bytes.
        Dim overLimit As Color = StatusShown(10001)
        Dim atLimit As Color = StatusShown(10000)
        Assert.True(overLimit.G > overLimit.R, "green over 10000 bytes")
        Assert.True(atLimit.R > atLimit.G, "red at 10000 bytes")
    End Sub

    <Fact>
    Sub TheSmallPictureOpensTheAboutBox()
        Ui.Run(Sub()
                   Forms.Form1.Show()
                   ' OnClick is protected, so reflection raises PictureBox2's Click as a user
                   ' would; the answer then checks and closes the modal about box.
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.Form1.PictureBox2, {EventArgs.Empty})
               End Sub,
               Sub(about)
                   Assert.Contains("iProtect - v", CType(about, frmAbout).lbl_About.Text)
                   CType(about, frmAbout).btn_Close.PerformClick()
               End Sub)
    End Sub
End Class
