' Discards or keeps edited My.Settings values, then either returns to the main form or restarts
' the application.
Imports System.Windows.Forms
Public Class impForm

    Private Sub btnCancImp_Click(sender As System.Object, e As System.EventArgs) Handles btnCancImp.Click
        ' Reload drops in-memory setting edits that were not yet saved.
        My.Settings.Reload()
        mainForm.Show()
        Me.Close()
    End Sub

    Private Sub btnSaveInp_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveInp.Click
        My.Settings.Save()
        Application.Restart()
    End Sub
End Class
