Imports iSMSRecovery

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class HomeTests
    Private Function Home() As frmHome
        Return iSMSRecovery.My.MyProject.Forms.frmHome
    End Function

    ''' <summary>Opens the home window as the program does and scans the given folder.</summary>
    Private Function Scan(ByVal folder As String) As frmHome
        Dim f As frmHome = Ui.Run(Function()
                                      Home().Show()
                                      Home().txtBackupFolderPath.Text = folder
                                      Home().StartBackupProcessThread()
                                      Return Home()
                                  End Function)
        Assert.True(Ui.WaitFor(Function() Not f.bwHome.IsBusy AndAlso f.Cursor Is Cursors.Default))
        Return f
    End Function

    <Fact>
    Public Sub StartJob_OpensWithTrialTitleAndListsABackupWithItsDeviceName()
        Dim root As String = NewRoot()
        Dim dir As String = NewBackup(root, "dev1", "<key>Device Name</key><string>Test Phone</string>")
        File.WriteAllText(Path.Combine(dir, "sms.db"), "x")

        Dim f As frmHome = Scan(root)
        Ui.Run(Sub()
                   Assert.Equal("[TRAIL]-iSMS Recovery", f.Text)
                   Assert.Equal(1, f.lvBackupList.Items.Count)
                   Assert.Equal("Test Phone", f.lvBackupList.Items(0).SubItems(1).Text)
                   Assert.Equal(dir, f.lvBackupList.Items(0).Tag)
                   f.Close()
               End Sub)
    End Sub
End Class
