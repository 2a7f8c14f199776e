''' <summary>
''' Opens a backup folder in the shell: the path comes from the home form's backup list or path box,
''' and if opening fails it falls back to the home form's root path. Status messages go to lblInfo,
''' and each one also enables Timer1, whose next tick resets the label to "...".
''' </summary>
Public Class frmSupport

    Private Sub btnLocate_Click(sender As System.Object, e As System.EventArgs) Handles btnLocate.Click
        Dim BackupFinalPath As String

        ' The selected item's Tag holds its backup path; with nothing selected, the path typed on
        ' the home form is used instead.
        If frmHome.lvBackupList.SelectedItems.Count <> 0 Then
            BackupFinalPath = frmHome.lvBackupList.SelectedItems(0).Tag.ToString
        Else
            BackupFinalPath = frmHome.txtBackupFolderPath.Text
        End If


        Try
            System.Diagnostics.Process.Start(BackupFinalPath)
        Catch err As System.Exception
            ' Starting the timer here makes whichever message is set below clear itself on the
            ' next tick.
            Timer1.Enabled = True
            If System.IO.Directory.Exists(frmHome.rootPath) Then
                lblInfo.Text = "Seems there is no backup. Opened the default iTunes backup location."
                System.Diagnostics.Process.Start(frmHome.rootPath)
            Else
                lblInfo.Text = "Seems there is no backup path specified in Home screen."
            End If

        End Try
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        lblInfo.Text = "..."
        ' Disabling the timer makes each reset happen only once per message.
        Timer1.Enabled = False
    End Sub

    Private Sub TextBox1_Click(sender As System.Object, e As System.EventArgs) Handles TextBox1.Click
        Clipboard.SetText("support@helpdesk.example")
        Timer1.Enabled = True
        lblInfo.Text = "support@helpdesk.example copied to Clipboard"

    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
