<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreatePass
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_NewPass = New System.Windows.Forms.Label()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.lbl_Confirm = New System.Windows.Forms.Label()
        Me.txtConfirm = New System.Windows.Forms.TextBox()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_NewPass
        '
        Me.lbl_NewPass.AutoSize = True
        Me.lbl_NewPass.Location = New System.Drawing.Point(43, 17)
        Me.lbl_NewPass.Name = "lbl_NewPass"
        Me.lbl_NewPass.Size = New System.Drawing.Size(80, 13)
        Me.lbl_NewPass.TabIndex = 3
        Me.lbl_NewPass.Text = "New password:"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(46, 33)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(126, 20)
        Me.txtPass.TabIndex = 0
        '
        'lbl_Confirm
        '
        Me.lbl_Confirm.AutoSize = True
        Me.lbl_Confirm.Location = New System.Drawing.Point(43, 60)
        Me.lbl_Confirm.Name = "lbl_Confirm"
        Me.lbl_Confirm.Size = New System.Drawing.Size(93, 13)
        Me.lbl_Confirm.TabIndex = 4
        Me.lbl_Confirm.Text = "Confirm password:"
        '
        'txtConfirm
        '
        Me.txtConfirm.Location = New System.Drawing.Point(46, 76)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirm.Size = New System.Drawing.Size(126, 20)
        Me.txtConfirm.TabIndex = 1
        '
        'btn_Save
        '
        Me.btn_Save.Location = New System.Drawing.Point(72, 115)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(75, 23)
        Me.btn_Save.TabIndex = 2
        Me.btn_Save.Text = "Save"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'frmCreatePass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 167)
        Me.Controls.Add(Me.btn_Save)
        Me.Controls.Add(Me.txtConfirm)
        Me.Controls.Add(Me.lbl_Confirm)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.lbl_NewPass)
        Me.MaximizeBox = False
        Me.Name = "frmCreatePass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iProtect - Create Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_NewPass As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Confirm As System.Windows.Forms.Label
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents btn_Save As System.Windows.Forms.Button
End Class
