Imports System.Drawing
Imports iSMSRecovery

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each test and calls Dispose after it. Parallel runs are turned
''' off for the assembly because every test drives the one UI thread and the same default home
''' window.
''' </summary>
Public Class HomeTests
    Implements IDisposable

    ''' <summary>
    ''' Closes every open window so the next test starts with none left over.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        App.CloseAll()
    End Sub

    ''' <summary>
    ''' Four keys that the scan test expects as list columns 1 to 4, in the order name, serial,
    ''' version and backup date.
    ''' </summary>
    Private Const FULL_PLIST As String = "<key>Device Name</key><string>Test Phone</string><key>Serial Number</key><string>SN123</string>" &
        "<key>Product Version</key><string>6.1.3</string><key>Last Backup Date</key><date>2013-05-01T10:00:00Z</date>"

    ''' <summary>
    ''' Reads the label on the UI thread, where the form's controls live.
    ''' </summary>
    Private Function Status(ByVal f As frmHome) As String
        Return Ui.Run(Function() f.lblHomeStatus.Text)
    End Function

    <Fact>
    Public Sub Start_OpensWithTrialTitleAndListsABackupWithItsDeviceName()
        Dim root As String = NewRoot()
        Dim dir As String = NewBackup(root, "dev1", "<key>Device Name</key><string>Test Phone</string>")
        ' The file holds one byte and is not a database, yet the scan still lists the backup; the
        ' next test shows that only an empty sms.db is skipped.
        File.WriteAllText(Path.Combine(dir, "sms.db"), "x")

        Dim f As frmHome = Scan(root)
        Ui.Run(Sub()
                   Assert.Equal("[TRAIL]-iSMS Recovery", f.Text)
                   Assert.Equal(1, f.lvBackupList.Items.Count)
                   Assert.Equal("Test Phone", f.lvBackupList.Items(0).SubItems(1).Text)
                   ' Tag holds the backup folder's full path, which App.Recover matches to find
                   ' the row to select.
                   Assert.Equal(dir, f.lvBackupList.Items(0).Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScanListsEachBackupWithItsPlistOrAsUnknownAndSkipsAnEmptyDatabase()
        Dim root As String = NewRoot()
        Dim full As String = NewBackup(root, "a-full", FULL_PLIST)
        Dim bare As String = NewBackup(root, "b-bare", Nothing)
        Dim empty As String = NewBackup(root, "c-empty", FULL_PLIST)
        File.WriteAllText(Path.Combine(full, "sms.db"), "x")
        File.WriteAllText(Path.Combine(bare, "sms.db"), "x")
        File.WriteAllText(Path.Combine(empty, "sms.db"), "")

        Dim f As frmHome = Scan(root)
        Ui.Run(Sub()
                   ' Rows are sorted by their folder paths, so the test does not depend on the
                   ' order the scan lists them in; "a-full" comes before "b-bare", and "c-empty"
                   ' must not appear at all.
                   Dim rows = f.lvBackupList.Items.Cast(Of ListViewItem).OrderBy(Function(i) CStr(i.Tag)).ToList()
                   Assert.Equal({full, bare}, rows.Select(Function(i) CStr(i.Tag)))
                   ' The expected date goes through CDate and ToString, so it follows the
                   ' machine's culture and time zone rather than a fixed text.
                   Assert.Equal({"Test Phone", "SN123", "6.1.3", CDate("2013-05-01T10:00:00Z").ToString()}, rows(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))
                   Assert.Equal(Color.DarkGreen, rows(0).ForeColor)
                   Assert.Equal({"Unknown", "Unknown", "Unknown", "Unknown"}, rows(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))
                   Assert.Equal(Color.OrangeRed, rows(1).ForeColor)
                   ' The first row is selected, which enables Recover, and the status tells how many were found.
                   Assert.True(f.lvBackupList.Items(0).Selected)
                   Assert.True(f.btnRecover.Enabled)
                   Assert.Equal("2 backups found.", f.lblHomeStatus.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScanSaysWhenThePathIsMissingOrHoldsNoBackup()
        Dim root As String = NewRoot()
        ' The path does not exist, so the scan is expected to stop with this status and list
        ' nothing.
        Dim f As frmHome = Scan(Path.Combine(root, "missing"))
        Assert.Equal("Path does not exist!", Status(f))

        ' The folder has a plist but no sms.db, so it does not count as a backup.
        NewBackup(root, "no-db", FULL_PLIST)
        ' ShowHome returns the same default home window, so f shows this second scan's status.
        Scan(root)
        Assert.Equal("No Backup found", Status(f))
        Assert.False(Ui.Run(Function() f.btnRecover.Enabled))
    End Sub

    <Fact>
    Public Sub EscDuringAScanCancelsItAndKeepsTheOldRows()
        ' Any backup works here, as long as it gives the list one known row that the cancelled
        ' scan must leave in place.
        Dim first As String = NewBackup(NewRoot(), "old", FULL_PLIST)
        File.WriteAllText(Path.Combine(first, "sms.db"), "x")
        Dim f As frmHome = Scan(Path.GetDirectoryName(first))

        Dim big As String = NewRoot()
        ' 300 backup folders make the scan take long enough for Escape to arrive while it is still
        ' busy.
        For i As Integer = 1 To 300
            File.WriteAllText(Path.Combine(NewBackup(big, "b" & i, Nothing), "sms.db"), "x")
        Next
        Ui.Run(Sub()
                   f.txtBackupFolderPath.Text = big
                   f.StartBackupProcessThread()
                   ' Escape is raised in the same UI-thread call that starts the scan, so the UI
                   ' thread handles no other message between the two.
                   Ui.Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Escape))
               End Sub)
        ' This is the same end condition that Scan waits for: the worker is idle and the cursor is
        ' back to normal.
        Assert.True(Ui.WaitFor(Function() Not f.bwHome.IsBusy AndAlso f.Cursor Is Cursors.Default))
        Ui.Run(Sub()
                   Assert.Equal(1, f.lvBackupList.Items.Count)
                   Assert.Equal(first, f.lvBackupList.Items(0).Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub StartReadsTheDefaultBackupFolderOrShowsTheHint()
        Dim config As String = NewRoot()
        ' Points the config folder at an empty temp folder, so the first window finds no default
        ' backup folder and shows the hint.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        Try
            Dim f As frmHome = ShowHome()
            Ui.Run(Sub()
                       Assert.Equal("<Enter backup folder path>", f.txtBackupFolderPath.Text)
                       Assert.Equal(Color.Gray, f.txtBackupFolderPath.ForeColor)
                       Assert.Equal("Seems you have not taken any Backup via iTunes in this system", f.lblHomeStatus.Text)
                       ' Closing disposes the default instance, so the ShowHome below gets a new
                       ' home window whose start runs again.
                       f.Close()
                   End Sub)

            ' CreateDirectory builds the whole nested path under the config root, which is where
            ' the new window is expected to find its default backups.
            Dim dir As String = NewBackup(Path.Combine(config, "Apple Computer", "MobileSync", "Backup"), "dev", FULL_PLIST)
            File.WriteAllText(Path.Combine(dir, "sms.db"), "x")
            f = ShowHome()
            ' The start-up scan runs in the background, so the test polls until the row appears.
            Assert.True(Ui.WaitFor(Function() f.lvBackupList.Items.Count = 1))
            Assert.Equal("Test Phone", Ui.Run(Function() f.lvBackupList.Items(0).SubItems(1).Text))
        Finally
            ' Removes the variable so later tests use the normal config folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub SupportCopiesTheAddressAndSaysWhenThereIsNoBackupPath()
        Dim f As frmHome = ShowHome()
        ' Post queues the click without waiting, so the test thread stays free while the support
        ' window opens.
        Ui.Post(Sub() f.btnSupport.PerformClick())
        Dim support As frmSupport = WaitForWindow(Of frmSupport)()
        Ui.Run(Sub()
                   Ui.Raise(support.TextBox1, "OnClick", EventArgs.Empty)
                   Assert.Equal("support@helpdesk.example", Clipboard.GetText())
                   Assert.Equal("support@helpdesk.example copied to Clipboard", support.lblInfo.Text)

                   ' An empty home path box is expected to make Locate report that no path is set
                   ' instead of opening anything.
                   f.txtBackupFolderPath.Text = ""
                   support.btnLocate.PerformClick()
                   Assert.Equal("Seems there is no backup path specified in Home screen.", support.lblInfo.Text)
                   support.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheResourcesAndTheLogoShowsTheTrialMessage()
        Dim f As frmHome = ShowHome()
        ' Queued for the same reason as the Support click, and the window is then found by
        ' WaitForWindow.
        Ui.Post(Sub() f.btnAbout.PerformClick())
        Dim about As frmAbout = WaitForWindow(Of frmAbout)()
        Ui.Run(Sub()
                   Assert.Equal("iSMS Recovery v" & f.APPVERSION, about.lblAppName.Text)
                   Assert.Equal({"www.vendor-site.example", "support@helpdesk.example"}, {about.lblWebsite.Text, about.lblEmail.Text})
                   about.btnClose.PerformClick()
               End Sub)

        ' Double-clicking the logo should open a message box, which CloseMessageBox reads and
        ' dismisses.
        Ui.Post(Sub() Ui.Raise(f.picBucket, "OnDoubleClick", EventArgs.Empty))
        Assert.StartsWith("To Buy Full Version visit", Ui.CloseMessageBox())
    End Sub
End Class
