' Scans a folder of device backups on a background worker, lists each backup it finds, and opens
' the chosen one in the recovery form. On first show, or when a path is browsed or typed,
' StartBackupProcessThread passes the text box path to bwHome. DoWork calls
' EnumerateExistingBackups, which builds a detached ListView, fills each row from the backup's
' property list through AddEntryToList, and reports percentages. RunWorkerCompleted copies those
' rows into lvBackupList on the UI thread, selects the first row and enables Recover. Each row's
' Tag holds its backup folder path, which Recover hands to frmRecover; the remaining handlers swap
' button images and colours and show the TRAIL_VERSION messages.
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Linq
Imports System.ComponentModel
Imports System.Diagnostics

Public Class frmHome
   ''' <summary>
   ''' Starts as the resource name; frmHome_Load prefixes it when TRAIL_VERSION is set, and the
   ''' result becomes the window title and part of the recovery window title.
   ''' </summary>
   Public APPNAME As String = My.Resources.APPNAME
   Public APPVERSION As String
   Public TRAIL_VERSION As Boolean = True
   ''' <summary>
   ''' Shown in the notice from btnRecover_Click; as a Byte it can hold at most 255.
   ''' </summary>
   Public TRAIL_MSG_COUNT As Byte = 10
   ''' <summary>
   ''' Indexes into a row's SubItems, where index 0 is the row's own text (its running number).
   ''' Indexes 1 to 4 are the four "Unknown" subitems that EnumerateExistingBackups adds in this
   ''' order, so these values and those Add calls must stay in step.
   ''' </summary>
   Private Const COL_SNO As Integer = 0
   Private Const COL_DEVICENAME As Integer = 1
   Private Const COL_SERIALNO As Integer = 2
   Private Const COL_IOSVERSION As Integer = 3
   Private Const COL_DATE As Integer = 4
   Private Const COL_PATH As Integer = 5

   'This string is the root directory of all backups
   'Roaming folder under Application Data
   Public rootPath As String
   ''' <summary>
   ''' Flips on every click, so alternate clicks on the path box select all of its text and the
   ''' clicks between them leave normal caret placement.
   ''' </summary>
   Private bToggle As Boolean = True

   Private Sub frmHome_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Escape Then
         ' CancelAsync only raises CancellationPending; the scan loop checks it once per
         ' subfolder, so the current folder finishes first.
         bwHome.CancelAsync()
         e.Handled = True
      End If
   End Sub

   Private Sub frmHome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Dim appInfo As System.Diagnostics.FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
      APPVERSION = appInfo.FileVersion

      If TRAIL_VERSION = True Then
         APPNAME = "[TRAIL]-" & APPNAME
         btnUpgrade.Show()
      End If
      Me.Text = APPNAME
      lblVersion.Text = "v" & APPVERSION

      ' Shown uses this path, so it must be set here; Load runs before Shown.
      rootPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Resources.DEFAULT_ITUNES_PATH)
   End Sub

   Function GetLogFileName() As String
      ' The folder is created when missing, so a caller can write the returned file path straight
      ' away.
      Dim strLogPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\\iSMSRecovery"
      If Not Directory.Exists(strLogPath) Then
         Directory.CreateDirectory(strLogPath)
      End If
      strLogPath = strLogPath & "\\Log.txt"
      Return strLogPath
   End Function
   ''' <summary>
   ''' Builds its rows in a new, unshown ListView so the worker thread never touches lvBackupList. A
   ''' missing folder returns an empty list, and an exception shows a message and returns whatever
   ''' rows were added before it.
   ''' </summary>
   Private Function EnumerateExistingBackups(ByVal strPath As String) As ListView
      Dim tempLV As New ListView()

      Try
         Dim idx As Integer = 0
         Dim di As New DirectoryInfo(strPath)

         If Directory.Exists(strPath) = False Then
            Return tempLV
         End If

         ' Only subfolders holding at least one file are kept. This is a deferred query, so each
         ' diarr.Count call below enumerates the subfolders again.
         Dim diarr As System.Collections.Generic.IEnumerable(Of DirectoryInfo) = di.EnumerateDirectories.Where(Function(dir) dir.EnumerateFiles().Count > 0)
         ' The chosen folder itself may be a backup, so it is checked before its subfolders and
         ' gets its own row tagged with strPath.
         Dim arrSmsBackupFiles As FileInfo() = di.GetFiles(My.Resources.SMS_FILENAME, SearchOption.TopDirectoryOnly)
         If arrSmsBackupFiles.Count <> 0 Then
            'This file was found in root directory.
            idx += 1
            ' Each row starts with its 1-based number, four "Unknown" placeholders and orange-red
            ' text. AddEntryToList replaces these and turns the row green only when the property
            ' list reads fully, so orange rows are backups whose details could not be read.
            Dim lvItem As ListViewItem = tempLV.Items.Add(idx.ToString)
            lvItem.SubItems.Add("Unknown")
            lvItem.SubItems.Add("Unknown")
            lvItem.SubItems.Add("Unknown")
            lvItem.SubItems.Add("Unknown")
            lvItem.Tag = strPath
            lvItem.ForeColor = Color.OrangeRed
            AddEntryToList(di.FullName, lvItem)
         End If

         For Each dir As DirectoryInfo In diarr
            ' Esc asks the worker to stop; DoWork then reports the scan as cancelled.
            If bwHome.CancellationPending Then Exit For
            If bwHome.IsBusy Then
               ' Division happens in floating point before CInt rounds, so idx 2 with 8 subfolders
               ' reports 25.
               bwHome.ReportProgress(CInt((idx / diarr.Count) * 100))
            End If

            Dim bBackupFound As Boolean = False
            For Each file As FileInfo In dir.EnumerateFiles
               ' The lowercased file name must equal the resource value exactly, so that value has
               ' to be lowercase to match; empty files are skipped.
               If file.Name.ToLower = My.Resources.SMS_FILENAME AndAlso file.Length > 0 Then
                  bBackupFound = True
                  idx += 1
                  Dim lvItem As ListViewItem = tempLV.Items.Add(idx.ToString)
                  lvItem.SubItems.Add("Unknown")
                  lvItem.SubItems.Add("Unknown")
                  lvItem.SubItems.Add("Unknown")
                  lvItem.SubItems.Add("Unknown")
                  lvItem.Tag = dir.FullName
                  lvItem.ForeColor = Color.OrangeRed

                  AddEntryToList(dir.FullName, lvItem)
               End If
            Next
         Next
         ' Reports 100 even after the loop exits early on cancel.
         bwHome.ReportProgress(100)

      Catch ex As Exception
         MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical, "Oops!")
      End Try

      Return tempLV
   End Function

   ''' <summary>
   ''' Reads the backup's info property list and writes name, serial, version and backup date into
   ''' the given row. A missing or empty list, a missing plist or dict element, or any parse or
   ''' conversion error leaves the row unchanged, because every exception is caught with no action.
   ''' </summary>
   Public Sub AddEntryToList(ByVal path As String, ByVal lv As ListViewItem)
      Dim deviceName As String 'iphone's name given by user
      Dim dtBackupDate As Date 'Last backup date
      Dim deviceSerial As String 'Serial number of device
      Dim iOSversion As String 'Firmware version

      Dim elmtSearch As XElement
      Dim elmts As IEnumerable(Of XElement)
      Dim doc As XDocument
      Dim plistfilename As String
      Dim keyLabel, keyValue As String
      Dim id As Integer

      Try
         'First, load the property list file
         plistfilename = System.IO.Path.Combine(path, My.Resources.INFO_PLIST_NAME)
         ' A missing or zero-length list returns early, so the row keeps its placeholders and
         ' orange colour.
         If File.Exists(plistfilename) = False Then Exit Sub
         If New FileInfo(plistfilename).Length = 0 Then Exit Sub

         Dim settings As New XmlReaderSettings()
         ' With DTDs ignored and no resolver, loading does not process or fetch anything named by
         ' the list's DOCTYPE.
         settings.DtdProcessing = DtdProcessing.Ignore
         settings.XmlResolver = Nothing
         Using reader As XmlReader = XmlReader.Create(plistfilename, settings)
            doc = Xml.Linq.XDocument.Load(reader)
         End Using
         ' If the root is not plist or holds no dict, Element returns Nothing and the next member
         ' access throws, which the Catch below absorbs.
         elmtSearch = doc.Element("plist")
         elmtSearch = elmtSearch.Element("dict")
         elmts = elmtSearch.Elements

         deviceName = ""
         deviceSerial = ""
         iOSversion = ""

         If elmts.Count < 2 Then
            Exit Sub
         End If

         ' The dict holds alternating key and value elements, so the loop reads pairs. For key
         ' Device Name, string A, key Serial Number, string B, id takes 0 then 2, and each label
         ' is matched without regard to case. With an odd count such as 5 the loop stops at 2, so
         ' the last element is ignored. Keys that match nothing are skipped, and a repeated key
         ' overwrites the earlier value.
         For id = 0 To elmts.Count - 2 Step 2
            keyLabel = elmts.ElementAt(id)
            keyValue = elmts.ElementAt(id + 1)

            If keyLabel.ToLower = "device name" Then
               deviceName = keyValue
            ElseIf keyLabel.ToLower = "last backup date" Then
               ' If CDate cannot convert the text it throws, and since the columns are written
               ' only after the loop, the whole row keeps its placeholders.
               dtBackupDate = CDate(keyValue)
            ElseIf keyLabel.ToLower = "serial number" Then
               deviceSerial = keyValue
            ElseIf keyLabel.ToLower = "product version" Then
               iOSversion = keyValue
            End If
         Next

         lv.SubItems.Item(COL_DEVICENAME).Text = deviceName
         lv.SubItems.Item(COL_SERIALNO).Text = deviceSerial
         lv.SubItems.Item(COL_IOSVERSION).Text = iOSversion
         ' Without a backup date key, dtBackupDate keeps the default value of Date.
         lv.SubItems.Item(COL_DATE).Text = dtBackupDate.ToString
         lv.ForeColor = Color.DarkGreen

      Catch ex As Exception
      End Try
   End Sub
   Public Function IsEncrypted(ByVal BackupPath As String) As Boolean
      Dim manifestSR As StreamReader
      Dim plistfilename As String = Path.Combine(BackupPath, "Manifest.plist")

      If File.Exists(plistfilename) = False Then Exit Function
      manifestSR = New StreamReader(plistfilename)

      Do Until manifestSR.Peek() = -1
         'Read each line
         manifestSR.ReadLine()
      Loop
      manifestSR.Close()

      Return False
   End Function

   Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
      Dim result As DialogResult = dlgFolderBrowser.ShowDialog
      If result = Windows.Forms.DialogResult.OK Then
         txtBackupFolderPath.Text = dlgFolderBrowser.SelectedPath
         ' Choosing a folder starts a scan at once; StartBackupProcessThread checks that the
         ' folder exists.
         StartBackupProcessThread()
      End If
   End Sub

   Private Sub txtBackupFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBackupFolderPath.Click
      If bToggle = True Then
         txtBackupFolderPath.SelectAll()
         bToggle = False
      Else
         bToggle = True
      End If
   End Sub

   Private Sub txtBackupFolderPath_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBackupFolderPath.KeyDown
      ' Enter only starts a scan when the box has text; whether the path exists is checked by
      ' StartBackupProcessThread.
      If e.KeyCode = Keys.Enter AndAlso txtBackupFolderPath.TextLength > 0 Then
         StartBackupProcessThread()
      End If
   End Sub
   Private Sub btnRecover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecover.Click
      If TRAIL_VERSION = True Then MsgBox("This is a Trail version!" & vbNewLine & "Only the first " & TRAIL_MSG_COUNT.ToString & " recovered messages will be displayed.")

      ' Any window already open is closed, so only one recovery window is open at a time; Show(Me)
      ' makes it owned by this form.
      If frmRecover.Visible Then frmRecover.Close()
      frmRecover.Show(Me)
      ' Needs a selected row. Recover is enabled only when SelectedIndexChanged or
      ' RunWorkerCompleted leaves a row selected, and the double-click path checks the count
      ' itself.
      frmRecover.Text = "[" & lvBackupList.SelectedItems(0).SubItems(COL_DEVICENAME).Text & "] - " & APPNAME
      frmRecover.SelectedDBPath = lvBackupList.SelectedItems(0).Tag.ToString
      ' The row's Tag, the backup folder path, is both stored on the recovery form and passed to
      ' its recovery call.
      frmRecover.RecoverMessages(lvBackupList.SelectedItems(0).Tag.ToString, True)
   End Sub

   Private Sub lvBackupList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lvBackupList.Click
   End Sub

   Private Sub lvBackupList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBackupList.DoubleClick
      If lvBackupList.SelectedItems.Count > 0 Then
         lblStatus.Text = lvBackupList.SelectedItems(0).Tag
         btnRecover_Click(sender, e)
      End If
   End Sub

   Private Sub lvBackupList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvBackupList.KeyDown
      If e.KeyCode = Keys.Enter Then
         ' Enter takes the double-click path, so the same selection check applies before Recover
         ' runs.
         lvBackupList_DoubleClick(sender, e)
      End If
   End Sub
   Private Sub lvBackupList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBackupList.SelectedIndexChanged
      If lvBackupList.SelectedItems.Count > 0 Then
         ' Tag holds the folder path as an Object; assigning it to Text converts it to a string
         ' implicitly.
         lblHomeStatus.Text = lvBackupList.SelectedItems(0).Tag
         btnRecover.Enabled = True
      Else
         lblHomeStatus.Text = ""
         btnRecover.Enabled = False
      End If
   End Sub

   Private Sub btnRecover_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRecover.MouseDown
      btnRecover.BackgroundImage = My.Resources.buttonpressed
   End Sub
   Private Sub btnRecover_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecover.MouseEnter
      btnRecover.ForeColor = Color.Lime
   End Sub
   Private Sub btnRecover_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecover.MouseLeave
      btnRecover.ForeColor = Color.White
   End Sub
   Private Sub btnRecover_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRecover.MouseUp
      btnRecover.BackgroundImage = My.Resources.button
   End Sub
   Private Sub picBucket_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBucket.DoubleClick

   End Sub
   Private Sub picBanner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.DoubleClick
   End Sub

   Private Sub bwHome_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwHome.DoWork
      e.Result = Nothing
      ' The argument is the path text passed to RunWorkerAsync.
      Dim strBackupPath As String = e.Argument
      If Directory.Exists(strBackupPath) = True Then
         e.Result = EnumerateExistingBackups(strBackupPath)
         ' Cancel comes from the flag after the scan has ended, so a cancelled scan's partial rows
         ' are discarded and RunWorkerCompleted sees Cancelled instead of a result.
         e.Cancel = bwHome.CancellationPending
      End If
   End Sub

   Private Sub bwHome_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwHome.ProgressChanged
      ' Raised on the UI thread, so the label can be set directly.
      lblHomeStatus.Text = My.Resources.READING_BACKUP & e.ProgressPercentage.ToString & "% completed"
   End Sub

   Private Sub bwHome_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwHome.RunWorkerCompleted
      If e.Cancelled Then
         lblHomeStatus.Text = "User Cancelled!"
      ElseIf e.Error IsNot Nothing Then
         lblHomeStatus.Text = "Error: " & e.Error.Message
      Else
         ' The list is cleared only after a successful scan; after a cancel or an error the
         ' earlier rows stay.
         lvBackupList.Items.Clear()

         If e.Result IsNot Nothing AndAlso TypeOf e.Result Is ListView Then
            Dim lvTemp As ListView = CType(e.Result, ListView)
            For idx As Integer = 0 To lvTemp.Items.Count - 1
               ' Each row goes through CopyItem before it is added, because a ListViewItem still
               ' owned by lvTemp cannot be added to a second ListView.
               Dim lvSomeItem As ListViewItem = CopyItem(lvTemp.Items.Item(idx))
               lvBackupList.Items.Add(lvSomeItem)
            Next
         End If
      End If

      ' Also runs after a cancel or an error: with 3 earlier rows still listed, "User Cancelled!"
      ' is replaced by "3 backups found."
      If lvBackupList.Items.Count = 0 Then
         lblHomeStatus.Text = My.Resources.NO_BACKUP_FOUND
         btnRecover.Enabled = False
      Else
         ' Selecting the first row raises SelectedIndexChanged, which shows its path and enables
         ' Recover; the count below then takes the status until another row is chosen.
         lvBackupList.Items(0).Selected = True
         ' IIf picks the plural, so 1 gives "1 backup found." and 2 gives "2 backups found."
         lblHomeStatus.Text = lvBackupList.Items.Count.ToString & IIf(lvBackupList.Items.Count > 1, " backups", " backup") & " found."
         btnRecover.Enabled = True
      End If
      lvBackupList.Refresh()

      ' Restores the cursor that StartBackupProcessThread set before starting the worker.
      Me.Cursor = Cursors.Default
   End Sub
   Private Sub frmHome_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      If Directory.Exists(rootPath) = True Then
         'This is the path of all iTuens backups
         lblHomeStatus.Text = My.Resources.READING_BACKUP
         txtBackupFolderPath.Text = rootPath
         StartBackupProcessThread()
      Else
         ' This assignment raises TextChanged, which sets the colour to black, so the gray must be
         ' set after it.
         txtBackupFolderPath.Text = "<Enter backup folder path>"
         txtBackupFolderPath.ForeColor = Color.Gray
         lblHomeStatus.Text = "Seems you have not taken any Backup via iTunes in this system"
         btnRecover.Enabled = False
      End If
   End Sub
   Public Sub StartBackupProcessThread()
      ' The path is checked on the UI thread so the worker is started only for an existing folder.
      If Directory.Exists(txtBackupFolderPath.Text) = False Then
         lblHomeStatus.Text = "Path does not exist!"
         Exit Sub
      End If

      ' Only one scan runs at a time; a request during a scan just shows a notice.
      If bwHome.IsBusy <> True Then
         Me.Cursor = Cursors.WaitCursor
         bwHome.RunWorkerAsync(txtBackupFolderPath.Text)
      Else
         lblHomeStatus.Text = "Already reading the backups...please wait"
      End If
   End Sub

   Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
      frmAbout.ShowDialog()
   End Sub

   Private Sub btnSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupport.Click
      frmSupport.ShowDialog()
   End Sub

   Private Sub btnSupport_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSupport.MouseDown
      btnSupport.BackgroundImage = My.Resources.button_gray_pressed
   End Sub

   Private Sub btnSupport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupport.MouseEnter
      btnSupport.ForeColor = Color.Blue
   End Sub

   Private Sub btnSupport_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupport.MouseLeave
      btnSupport.ForeColor = Color.Black
   End Sub

   Private Sub btnSupport_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSupport.MouseUp
      btnSupport.BackgroundImage = My.Resources.button_gray
   End Sub

   'ABOUT Events
   Private Sub btnAbout_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAbout.MouseDown
      btnAbout.BackgroundImage = My.Resources.exportpressed
   End Sub

   Private Sub btnAbout_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.MouseEnter
      btnAbout.ForeColor = Color.Blue
   End Sub

   Private Sub btnAbout_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.MouseLeave
      btnAbout.ForeColor = Color.Black
   End Sub

   Private Sub btnAbout_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAbout.MouseUp
      btnAbout.BackgroundImage = My.Resources.export
   End Sub

   Private Sub btnFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAQ.Click
      Process.Start("http://www.vendor-site.example/faq.html")
   End Sub

   ''' <summary>
   ''' picBucket has two DoubleClick handlers, this one and an empty one, and both run.
   ''' </summary>
   Private Sub picBucket_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBucket.DoubleClick
      If TRAIL_VERSION Then
         MsgBox("To Buy Full Version visit" & vbNewLine & "www.vendor-site.example")
      Else
         MsgBox("Subscribe to our blog to keep yourself updated with more recovery solutions" & vbNewLine & "www.vendor-site.example")
      End If
   End Sub

   Private Sub btnUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpgrade.Click
      Process.Start("http://www.vendor-site.example")
   End Sub

   'FAQ Button UI
   Private Sub btnFAQ_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnFAQ.MouseDown
      btnFAQ.BackgroundImage = My.Resources.button_gray_pressed
   End Sub

   Private Sub btnFAQ_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAQ.MouseEnter
      btnFAQ.ForeColor = Color.Blue
   End Sub

   Private Sub btnFAQ_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAQ.MouseLeave
      btnFAQ.ForeColor = Color.Black
   End Sub

   Private Sub btnFAQ_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnFAQ.MouseUp
      btnFAQ.BackgroundImage = My.Resources.button_gray
   End Sub


   'FullVersion button
   Private Sub btnUpgrade_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUpgrade.MouseDown
      btnUpgrade.BackgroundImage = My.Resources.buttonpressed
   End Sub

   Private Sub btnUpgrade_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpgrade.MouseEnter
      btnUpgrade.ForeColor = Color.Black
   End Sub

   Private Sub btnUpgrade_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpgrade.MouseLeave
      btnUpgrade.ForeColor = Color.White
   End Sub

   Private Sub btnUpgrade_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUpgrade.MouseUp
      btnUpgrade.BackgroundImage = My.Resources.button
   End Sub

   Private Sub txtBackupFolderPath_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBackupFolderPath.TextChanged
      ' Runs on every text change, typed or set in code, putting back the black colour after the
      ' gray placeholder and clearing the status line.
      txtBackupFolderPath.ForeColor = Color.Black
      lblHomeStatus.Text = ""
   End Sub
End Class
