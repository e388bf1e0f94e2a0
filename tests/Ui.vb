Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user would: steps run on a thread of their own, the program's UI
''' thread for that test (the default forms belong to it), and each modal window that opens is
''' handed to the next answer.
''' </summary>
Module Ui

    Sub Run(steps As Action, ParamArray answers As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Dim answering As Form = Nothing
                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick,
                    Sub()
                        If answering IsNot Nothing AndAlso Not answering.Visible Then answering = Nothing
                        For Each window As Form In Application.OpenForms
                            If window.Modal AndAlso window.Visible AndAlso window IsNot answering Then
                                answering = window
                                Dim answer As Action(Of Form) = Sub(unexpected) Throw New Exception("no answer for " & unexpected.Text)
                                If pending.Count > 0 Then answer = pending.Dequeue()
                                ' Answered after this tick, as a window the answer opens needs the
                                ' timer again.
                                window.BeginInvoke(
                                    Sub()
                                        Try
                                            answer(window)
                                        Catch ex As Exception
                                            failure = ex
                                            window.DialogResult = DialogResult.Cancel
                                        End Try
                                    End Sub)
                                Exit For
                            End If
                        Next
                    End Sub
                timer.Start()
                Try
                    steps()
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                End Try
                timer.Stop()
                For Each window As Form In Application.OpenForms
                    window.Hide()
                Next
                ' Lets the hides reach the display, where another program's windows are looked for.
                Application.DoEvents()
            End Sub) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(60000), "a window was left open")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
        Assert.Empty(pending)
    End Sub

    ''' <summary>Answers a message box with one of its buttons.</summary>
    Function Click(button As String) As Action(Of Form)
        Return Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
    End Function

    ''' <summary>Answers frmCreatePass with a password and its confirmation.</summary>
    Function Enter(password As String, confirm As String) As Action(Of Form)
        Return Sub(window)
                   Dim dialog As frmCreatePass = window
                   dialog.txtPass.Text = password
                   dialog.txtConfirm.Text = confirm
                   dialog.btn_Save.PerformClick()
               End Sub
    End Function

    ReadOnly Property Forms As Global.iProtect.My.MyProject.MyForms
        Get
            Return Global.iProtect.My.MyProject.Forms
        End Get
    End Property

    Property StoredPassword As String
        Get
            Return Microsoft.Win32.Registry.CurrentUser.CreateSubKey(PassKey).GetValue("Password")
        End Get
        Set(value As String)
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(PassKey).SetValue("Password", value)
        End Set
    End Property
End Module
