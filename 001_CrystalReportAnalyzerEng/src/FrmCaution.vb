''' <summary>
''' Shown at start while no settings file exists, that is until a licence is registered.
''' </summary>
Public Class FrmCaution

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
