Imports valviRel.Tools.AppVal


''' <summary>
''' Fills in the current Windows user name and the current date and time on load, then sets the
''' dialog result, which the caller reads back. OK compares the typed password with the value
''' ReadRegKeyEnc returns for "usr" and gives OK or Abort. Cancel and the close picture both give
''' Abort.
''' </summary>
Public Class frm_Login

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        'Checks if the password entered is the same as the encrypted value stored in the registry
        Try
            If GlobalVar.curReg.ReadRegKeyEnc("usr") = PasswordTextBox.Text Then

                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Abort
            End If
            Me.Hide()
        Catch ex As Exception
            ' Errors are only logged, and DialogResult stays unset, so the dialog stays open.
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".OK_Click", valviRel.Tools.Globals.Messages.LogStyles.Normal, "valviRel")
        Finally

        End Try
    End Sub


    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' This runs after the designer's Cancel result is applied, so Escape also ends with Abort.
        Me.DialogResult = DialogResult.Abort
    End Sub

    Private Sub frm_Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        My.User.InitializeWithWindowsUser()
        UsernameTextBox.Text = My.User.Name
        lbl_Date.Text = Date.Now()
        PasswordTextBox.Focus()
    End Sub

    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click

        Me.DialogResult = DialogResult.Abort


    End Sub
End Class
