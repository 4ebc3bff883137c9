''' <summary>
''' Returns OK or Cancel from the dialog through DialogResult, which also closes the form when it is
''' shown modally, so the caller can read which button was pressed.
''' </summary>
Public Class FrmCrConnect

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
