''' <summary>
''' Dialog that collects a custom action's name and command line, plus a local or remote choice, and
''' accepts only when both text boxes are non-empty. Pressing Enter in either text box runs the same
''' check as the OK button. Browse copies a picked file's path into the command line. Each radio
''' button clears the other when checked. Setting DialogResult is what ends a form shown with
''' ShowDialog.
''' </summary>
Public Class New_Custom_Action

    Private Sub btn_OK_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btn_OK.Click

        ' Only truly empty text is rejected, so whitespace passes. On failure DialogResult stays
        ' unset and the dialog remains open.
        If (txt_CAName.Text <> String.Empty) AndAlso _
        (txt_CACommandLine.Text <> String.Empty) Then
            Me.DialogResult = DialogResult.OK

        Else
            MessageBox.Show( _
            "You must specify a Name and a Command Line", _
            "Input error", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub btn_Cancel_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btn_Cancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub New_Custom_Action_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.ManagePC
    End Sub

    Private Sub txt_CAName_KeyPress( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txt_CAName.KeyPress

        ' Chr(13) is the carriage return that Enter sends, so Enter goes through the same
        ' validation as clicking OK.
        If e.KeyChar = Chr(13) Then
            btn_OK_Click(Me, EventArgs.Empty)

        End If

    End Sub

    Private Sub txt_CACommandLine_KeyPress( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txt_CACommandLine.KeyPress

        If e.KeyChar = Chr(13) Then
            btn_OK_Click(Me, EventArgs.Empty)

        End If
    End Sub

    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        Using openFD As New OpenFileDialog()
            openFD.Title = "Select program"
            ' Cancelling the file picker leaves any typed command line unchanged.
            If openFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txt_CACommandLine.Text = openFD.FileName
            End If
        End Using
    End Sub

    Private Sub radio_Local_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_Local.CheckedChanged
        Dim radio As RadioButton = sender
        ' Clearing the other button raises its handler with Checked False, which does nothing, so
        ' the two handlers never call each other in a loop.
        If radio.Checked = True Then
            radio_Remote.Checked = False
        End If
    End Sub

    Private Sub radio_Remote_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radio_Remote.CheckedChanged
        Dim radio As RadioButton = sender
        If radio.Checked = True Then
            radio_Local.Checked = False
        End If
    End Sub
End Class
