''' <summary>
''' Unlock of the PLUS edition, opened from frmAbout. The check of an unlock code is not part of
''' this program, so every code is refused and the PLUS options stay locked.
''' </summary>
Public Class frmPlusFree

    Private Sub btnUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnlock.Click
        MessageBox.Show("Der Freischaltcode ist ungültig.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtCode.SelectAll()
        txtCode.Focus()
    End Sub

End Class
