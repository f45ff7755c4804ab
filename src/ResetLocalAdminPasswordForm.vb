''' <summary>
''' Dialog that asks for a password twice and sets DialogResult to OK only when both text boxes
''' match exactly; otherwise it shows a message and stays open.
''' </summary>
Public Class ResetLocalAdminPasswordForm

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If tb_AdminPassword1.Text = tb_AdminPassword2.Text Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("The passwords do not match", "Passwords incorrect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
End Class
