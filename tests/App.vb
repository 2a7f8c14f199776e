Imports iSMSRecovery

''' <summary>
''' Drives the program's windows the way a user reaches them: the home window's scan, then Recover
''' on a listed backup.
''' </summary>
Module App
    ''' <summary>The program's own home window (its default instance); call on the UI thread.</summary>
    Function Home() As frmHome
        Return iSMSRecovery.My.MyProject.Forms.frmHome
    End Function

    Function ShowHome() As frmHome
        Return Ui.Run(Function()
                          Home().Show()
                          Return Home()
                      End Function)
    End Function

    ''' <summary>Waits until a window of type T is open and shown, and returns it.</summary>
    Function WaitForWindow(Of T As Form)() As T
        Dim found As T = Nothing
        Assert.True(Ui.WaitFor(Function()
                                   found = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                   Return found IsNot Nothing AndAlso found.Visible
                               End Function), GetType(T).Name & " did not open")
        Return found
    End Function

    ''' <summary>Shows the home window, types folder into the path box and starts the scan.</summary>
    Function Scan(ByVal folder As String) As frmHome
        Dim f As frmHome = ShowHome()
        Ui.Run(Sub()
                   f.txtBackupFolderPath.Text = folder
                   f.StartBackupProcessThread()
               End Sub)
        Assert.True(Ui.WaitFor(Function() Not f.bwHome.IsBusy AndAlso f.Cursor Is Cursors.Default))
        Return f
    End Function

    ''' <summary>Scans the backup's parent folder, selects the backup and presses Recover.</summary>
    Function Recover(ByVal backupDir As String) As frmRecover
        Dim f As frmHome = Scan(Path.GetDirectoryName(backupDir))
        Ui.Run(Sub() f.lvBackupList.Items.Cast(Of ListViewItem).First(Function(i) CStr(i.Tag) = backupDir).Selected = True)
        Ui.Post(Sub() f.btnRecover.PerformClick())
        Assert.Contains("Only the first 10 recovered messages", Ui.CloseMessageBox())
        Dim rec As frmRecover = Nothing
        Assert.True(Ui.WaitFor(Function()
                                   rec = Application.OpenForms.OfType(Of frmRecover).FirstOrDefault()
                                   Return rec IsNot Nothing AndAlso rec.stabAll.Text.StartsWith("Both (") AndAlso
                                       Not (rec.bwLive.IsBusy Or rec.bwDeleted.IsBusy Or rec.bwCompare.IsBusy Or rec.bwMerge.IsBusy)
                               End Function), "recovery did not finish")
        Return rec
    End Function

    ''' <summary>Each row of a list as its columns joined by " | ".</summary>
    Function Rows(ByVal lv As ListView) As String()
        Return Ui.Run(Function() lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" | ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray())
    End Function

    Sub CloseAll()
        Ui.Run(Sub()
                   For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub
End Module
