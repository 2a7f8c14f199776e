Imports System.Drawing
Imports iSMSRecovery

''' <summary>
''' The constructor runs before each test and Dispose after it, so every test sees dates in the same
''' zone and the machine's zone is then restored.
''' </summary>
Public Class RecoverTests
    Implements IDisposable

    ''' <summary>
    ''' Saved before the constructor changes it. If TZ was unset this is Nothing, and restoring
    ''' Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly machineZone As String = Environment.GetEnvironmentVariable("TZ")

    ''' <summary>The dates are checked in a zone with summer time in March (Sydney's).</summary>
    Public Sub New()
        Environment.SetEnvironmentVariable("TZ", "Australia/Sydney")
        ' TimeZoneInfo caches the local zone, so without this ToLocalTime would keep using the
        ' zone that was read before TZ changed.
        TimeZoneInfo.ClearCachedData()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        App.CloseAll()
        Environment.SetEnvironmentVariable("TZ", machineZone)
        TimeZoneInfo.ClearCachedData()
    End Sub

    ''' <summary>Two live iOS5 messages, one deleted one, and one deleted whose text is still live.</summary>
    Private Function IOS5Backup() As String
        Dim dir As String = NewBackup(NewRoot(), "ios5", "<key>Device Name</key><string>Five</string>")
        ' Rows 3 and 4 are deleted. Row 4 has the same text as live row 2, so it is expected to be
        ' left out. Flags 2 is expected to show as Received and 3 as Sent.
        MakeIOS5(dir, {New Object() {"+15550100", 1300000000, "Hello there", 2}, New Object() {"+15550101", 1300000100, "See you soon", 3},
                       New Object() {"+15550102", 1300000200, "Delete me please", 2}, New Object() {"+15550103", 1300000300, "See you soon", 2}}, 3, 4)
        ' The number matches row 1's address, so row 1 is expected to show the contact's name
        ' instead of the number.
        MakeContacts(dir, "Alice", "Smith", "+15550100")
        Return dir
    End Function

    ''' <summary>One live message and twelve deleted ones, two of them holding "zz", over several years.</summary>
    Private Function TwelveDeletedBackup() As String
        Dim dir As String = NewBackup(NewRoot(), "many", Nothing)
        ' The one live row is ROWID 1, dated 1262304000.
        Dim rows As New List(Of Object()) From {New Object() {"+15550100", 1262304000, "Still here", 2}}
        For i As Integer = 1 To 12
            ' Because 7 and 12 share no factor, (i*7) Mod 12 takes each value 0 to 11 once for i =
            ' 1 to 12. For example, i=1 gives 7, i=2 gives 2 and i=12 gives 0. So the dates are
            ' all different, out of insert order, and 40000000 seconds (about 463 days) apart.
            rows.Add(New Object() {"+155501" & (10 + i), 1262304000 + ((i * 7) Mod 12) * 40000000, "Note " & i & If(i = 5 Or i = 8, " zz", ""), 2})
        Next
        ' Range(2, 12) is ROWIDs 2 to 13, which are all twelve Note rows.
        MakeIOS5(dir, rows.ToArray(), Enumerable.Range(2, 12).ToArray())
        Return dir
    End Function

    ''' <summary>Seconds after the start of 1970 (iOS5) or 2001 (iOS6) as local time, the way the lists show it.</summary>
    Private Function UnixDate(ByVal seconds As Long, Optional ByVal fromYear As Integer = 1970) As String
        ' New DateTime has Kind Unspecified, which ToLocalTime treats as UTC. So 1300000000
        ' becomes 2011-03-13 07:06:40 UTC, which is 18:06:40 in Sydney on daylight time (UTC+11).
        Return CStr(New DateTime(fromYear, 1, 1).AddSeconds(seconds).ToLocalTime())
    End Function

    Private Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        ' Raises the event on the UI thread, since Ui.Raise must run there.
        Ui.Run(Sub() Ui.Raise(target, method, args))
    End Sub

    <Fact>
    Public Sub IOS5_ShowsLiveDeletedAndBoth()
        Dim rec As frmRecover = Recover(IOS5Backup())
        Dim d1 As String = UnixDate(1300000000), d2 As String = UnixDate(1300000100), d3 As String = UnixDate(1300000200)

        ' The first column numbers each list from 1. Live rows follow insert order, while the Both
        ' list below is expected newest first (d3, d2, d1).
        Assert.Equal({"1 | Alice Smith | Received | " & d1 & " | Hello there", "2 | +15550101 | Sent | " & d2 & " | See you soon"}, Rows(rec.lvLive))
        ' The deleted "See you soon" is dropped because that text is still live.
        Assert.Equal({"1 | +15550102 | Received | " & d3 & " | Delete me please"}, Rows(rec.lvDeleted))
        Assert.Equal({"1 | +15550102 | Received | " & d3 & " | Delete me please", "2 | +15550101 | Sent | " & d2 & " | See you soon",
                      "3 | Alice Smith | Received | " & d1 & " | Hello there"}, Rows(rec.lvAll))
        Ui.Run(Sub()
                   Assert.Equal("Showing 1 out of 1 deleted message.", rec.lblStatus.Text)
                   Assert.Equal({"Deleted (1)", "Live (2)", "Both (3)"}, {rec.stabDeleted.Text, rec.stabLive.Text, rec.stabAll.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub IOS6_TakesNumbersFromHandlesAndNamesFromContacts()
        Dim dir As String = NewBackup(NewRoot(), "ios6", Nothing)
        ' Row 1 uses handle 1 and was received. Row 2 uses handle 2, has is_from_me 1 and is
        ' deleted. The dates count seconds from 2001.
        MakeIOS6(dir, {"+15550100", "+15550199"}, {New Object() {1, 400000000, "Live hello", 0}, New Object() {2, 400000100, "Secret to delete", 1}}, 2)
        MakeContacts(dir, "Bob", "Jones", "+15550199")

        Dim rec As frmRecover = Recover(dir)
        Assert.Equal({"1 | +15550100 | Received | " & UnixDate(400000000, 2001) & " | Live hello"}, Rows(rec.lvLive))
        Assert.Equal({"1 | Bob Jones | Sent | " & UnixDate(400000100, 2001) & " | Secret to delete"}, Rows(rec.lvDeleted))
        Ui.Run(Sub()
                   ' Tag keeps the raw number even when the row shows the contact's name.
                   Assert.Equal("+15550199", rec.lvDeleted.Items(0).Tag)
                   Assert.Equal(2, rec.lvAll.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialShowsOnlyTenDeletedMessages()
        Dim rec As frmRecover = Recover(TwelveDeletedBackup())
        Ui.Run(Sub()
                   ' All twelve deleted rows are found, but only ten are shown. Both holds the one
                   ' live row plus those ten, which makes 11.
                   Assert.Equal(10, rec.lvDeleted.Items.Count)
                   Assert.Equal("Showing 10 out of 12 deleted messages.", rec.lblStatus.Text)
                   Assert.Equal(11, rec.lvAll.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsNumbersAndDatesByValueAndFlipsTheArrow()
        Dim rec As frmRecover = Recover(TwelveDeletedBackup())
        Raise(rec.lvDeleted, "OnColumnClick", New ColumnClickEventArgs(0))
        ' A descending sort by value gives 10 down to 1; a text sort would put "9" above "10".
        Assert.Equal(Enumerable.Range(1, 10).Reverse().Select(Function(n) n.ToString()), Rows(rec.lvDeleted).Select(Function(r) r.Split("|"c)(0).Trim()))
        Assert.Equal("↓ #", Ui.Run(Function() rec.lvDeleted.Columns(0).Text))

        Raise(rec.lvDeleted, "OnColumnClick", New ColumnClickEventArgs(3))
        Dim dates As String() = Rows(rec.lvDeleted).Select(Function(r) r.Split("|"c)(3).Trim()).ToArray()
        ' The order must match a sort by date value and must differ from a sort by the date text,
        ' so a text sort fails the test.
        Assert.Equal(dates.OrderByDescending(Function(d) CDate(d)), dates)
        Assert.NotEqual(dates.OrderByDescending(Function(d) d), dates)
        Raise(rec.lvDeleted, "OnColumnClick", New ColumnClickEventArgs(3))
        ' A second click on the same column reverses the order and flips the arrow to ascending.
        Assert.Equal(dates.Reverse(), Rows(rec.lvDeleted).Select(Function(r) r.Split("|"c)(3).Trim()))
        Assert.Equal("↑ Date", Ui.Run(Function() rec.lvDeleted.Columns(3).Text))
    End Sub

    <Fact>
    Public Sub SearchStepsThroughMatchesWrapsAndSaysWhenNothingMatches()
        Dim rec As frmRecover = Recover(TwelveDeletedBackup())
        ' The current match is the only row coloured LightGreen, and column 4 of that row holds
        ' its message.
        Dim current As Func(Of String) = Function() Ui.Run(Function() rec.lvDeleted.Items.Cast(Of ListViewItem).Single(Function(i) i.BackColor = Color.LightGreen).SubItems(4).Text)
        Dim enter As Action = Sub() Raise(rec.txtSearch, "OnKeyDown", New KeyEventArgs(Keys.Enter))

        Ui.Run(Sub() rec.txtSearch.Text = "zz")
        enter()
        Dim first As String = current()
        Assert.EndsWith("zz", first)
        ' Rows 5 and 8 hold "zz", so the second Enter must move to the other row, and the third
        ' wraps back to the first.
        enter()
        Dim second As String = current()
        Assert.EndsWith("zz", second)
        Assert.NotEqual(first, second)
        enter()
        Assert.Equal(first, current())

        Ui.Run(Sub() rec.txtSearch.Text = "no such text")
        enter()
        Assert.Equal("Search string not found", Ui.Run(Function() rec.lblStatus.Text))
        ' Cancel is expected to clear every highlight and empty the search box.
        Raise(rec.picSearchCancel, "OnClick", EventArgs.Empty)
        Ui.Run(Sub()
                   Assert.True(rec.lvDeleted.Items.Cast(Of ListViewItem).All(Function(i) i.BackColor = Color.White))
                   Assert.Equal("", rec.txtSearch.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuickViewShowsTheSelectedMessageAndHidesWithTheButton()
        Dim rec As frmRecover = Recover(IOS5Backup())
        Ui.Run(Sub()
                   ' The quick view is the default instance, so this finds the same pane that the
                   ' recovery window fills.
                   Dim qv As frmQuickView = iSMSRecovery.My.MyProject.Forms.frmQuickView
                   Assert.True(qv.Visible)
                   ' Right after recovery the pane shows the first deleted row.
                   Assert.Equal("Delete me please", qv.rtbMessage.Text)
                   ' Index 1 is the Live tab. Its second row gives the caption "2. +15550101",
                   ' which is its row number and address.
                   rec.tabPages.SelectedIndex = 1
                   rec.lvLive.Items(1).Selected = True
                   Assert.Equal("2. +15550101", qv.Text)
                   Assert.Equal("See you soon", qv.rtbMessage.Text)
                   Assert.StartsWith("Sent on ", qv.txtDate.Text)
                   ' The pane is docked to the right of the recovery window, so it must stay
                   ' within the screen's top and right edges.
                   Assert.True(qv.Top >= 0 AndAlso qv.Left + qv.Width <= Screen.GetBounds(rec).Width, "QuickView is off the screen")
                   rec.chkQuickView.Checked = False
                   Assert.False(qv.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesEveryColumnOfADeletedRowAndRefusesAnEmptyTab()
        Dim rec As frmRecover = Recover(IOS5Backup())
        ' GetTempFileName creates empty files, and the export writes over them.
        Dim csv As String = Path.GetTempFileName(), txt As String = Path.GetTempFileName()
        Dim d3 As String = UnixDate(1300000200)
        Ui.Run(Sub()
                   Assert.True(rec.ExportToCSV(csv, rec.lvDeleted))
                   Assert.True(rec.ExportToTXT(txt, rec.lvDeleted))
               End Sub)
        ' Header cells carry the columns' "↑" sort arrows, and every line ends with a separator
        ' after its last cell.
        Assert.Equal({"""↑ #"",""↑ Number"",""↑ Type"",""↑ Date"",""↑ Message"",", """1"",""+15550102"",""Received"",""" & d3 & """,""Delete me please"","}, File.ReadAllLines(csv))
        Assert.Equal({"↑ #" & vbTab & "↑ Number" & vbTab & "↑ Type" & vbTab & "↑ Date" & vbTab & "↑ Message" & vbTab,
                      "1" & vbTab & "+15550102" & vbTab & "Received" & vbTab & d3 & vbTab & "Delete me please" & vbTab}, File.ReadAllLines(txt))
        ' Closes the first recovery window so that Recover finds only the new one among the open
        ' windows.
        App.CloseAll()

        Dim dir As String = NewBackup(NewRoot(), "none", Nothing)
        ' No ROWIDs are passed for deletion, so the backup has no deleted traces.
        MakeIOS5(dir, {New Object() {"+15550100", 1300000000, "Nothing deleted", 2}})
        rec = Recover(dir)
        Assert.Equal("No deleted traces found", Ui.Run(Function() rec.lblStatus.Text))
        ' Queued because the click opens a modal message box, which CloseMessageBox then
        ' dismisses.
        Ui.Post(Sub() rec.btnExportXLS.PerformClick())
        Assert.Equal("Nothing found to Export!", Ui.CloseMessageBox())
    End Sub
    <Fact>
    Public Sub AbortStopsTheDeletedScanAndClosingReturnsHomeForAFreshRecovery()
        Dim dir As String = IOS5Backup()
        ' An 8 MB zero blob makes the file large enough that the deleted scan is still running
        ' when Abort is pressed.
        Sql(Path.Combine(dir, "sms.db"), "CREATE TABLE filler (data BLOB)", "INSERT INTO filler VALUES (zeroblob(8000000))")
        Dim f As frmHome = Scan(Path.GetDirectoryName(dir))
        ' Recover and Abort are clicked in one queued action with no wait between them; the trial
        ' message box is closed from the test thread.
        Ui.Post(Sub()
                    f.btnRecover.PerformClick()
                    Application.OpenForms.OfType(Of frmRecover).Single().btnDelAbort.PerformClick()
                End Sub)
        Ui.CloseMessageBox()
        Dim rec As frmRecover = WaitForWindow(Of frmRecover)()
        Assert.True(Ui.WaitFor(Function() Not rec.bwDeleted.IsBusy AndAlso rec.lblStatus.Text = "User Cancelled Recovery!"))
        ' After an abort the Deleted tab is expected to count no messages.
        Assert.Equal("Deleted (0)", Ui.Run(Function() rec.stabDeleted.Text))

        Ui.Run(Sub() rec.Close())
        ' Closing the recovery window is expected to show the home window again and dispose the
        ' recovery window.
        Assert.True(Ui.Run(Function() f.Visible AndAlso rec.IsDisposed))
        Dim fresh As frmRecover = Recover(dir)
        ' The second recovery must build a new window rather than reuse the disposed one.
        Assert.NotSame(rec, fresh)
        ' A full scan of the same backup finds its single deleted message again.
        Assert.Equal(1, Ui.Run(Function() fresh.lvDeleted.Items.Count))
    End Sub
End Class
