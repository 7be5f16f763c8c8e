''' <summary>
''' Deletes the user's settings registry key tree and the database folder with its contents,
''' reporting progress on the default frmProgress instance. The button handler calls
''' RemoveSettingsAndDatabase, which shows the progress form, steps it through 0, 50 and 100
''' percent, then closes it; ShowProgress calls DoEvents so the form repaints between the deletions.
''' A missing key or folder is skipped without error, and on an exception the handler closes the
''' progress form and shows the message.
''' </summary>
Public Class frmUninstall

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            RemoveSettingsAndDatabase()
            MessageBox.Show("The database and settings have been removed.", Me.Text)
            Me.Close()
        Catch ex As Exception
            frmProgress.Close()
            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Public Sub RemoveSettingsAndDatabase()
        frmProgress.Show()
        ShowProgress("Removing settings...", 0)
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree(My.Settings.SettingsKey, False)
        ShowProgress("Removing database...", 50)
        If System.IO.Directory.Exists(My.Settings.DatabaseFolder) Then
            System.IO.Directory.Delete(My.Settings.DatabaseFolder, True)
        End If
        ShowProgress("Removing database...", 100)
        frmProgress.Close()
    End Sub

    Private Sub ShowProgress(ByVal status As String, ByVal percent As Integer)
        frmProgress.lblStatus.Text = status
        frmProgress.pgbProgress.Value = percent
        Application.DoEvents()
    End Sub
End Class
