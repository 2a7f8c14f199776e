' Recovers live and deleted text messages from an SMS SQLite database inside a backup folder, and
' shows them in three lists with search, export and a docked quick-view window. RecoverMessages
' reads the whole database file into the byte array b. It sets bIOS6 when the message table has an
' is_from_me column, then starts bwLive, bwDeleted and bwContacts together. bwLive reads rows
' through SQLite, bwDeleted scans the raw bytes for record patterns of the detected layout, and
' bwContacts scans the same bytes for handle records that fill iOS6ContactsRecord. When bwDeleted
' completes it waits for bwLive; then bwCompare drops deleted entries whose text also appears in
' liveListCache, and its completion fills lvDeleted and starts bwMerge, which builds the combined
' list for lvAll. Each worker builds its own ListView, and the completion handlers copy the items
' onto the form's lists on the UI thread.
Imports System.Data.SQLite 'for SQLite dll
Public Class frmRecover

#Region "Vars and Structs"
    ''' <summary>
    ''' Gates both header patterns in RecoverIOS6Messages. While it is False no candidate matches
    ''' there, and that scan returns an empty list after waiting for bwContacts.
    ''' </summary>
    Private IOS6_SUPPORT As Boolean = True
    ''' <summary>
    ''' RecoverMessages and MapContacts join it with resource file names, and frmRecover_Shown puts
    ''' it in lblStatus.
    ''' </summary>
    Public SelectedDBPath As String 'this carries the backup directory path
    ''' <summary>
    ''' Set by RecoverMessages and read by LoadLiveMessages and ResolveiOS6LivePhoneNumbers to build
    ''' their connection strings, so both depend on RecoverMessages having run first.
    ''' </summary>
    Dim SMSDBFilePath As String
    Const TAB_DELETED_INDEX As Integer = 0
    Const TAB_LIVE_INDEX As Integer = 1
    Const TAB_ALL_INDEX As Integer = 2
    ''' <summary>
    ''' Indexes into a row's SubItems. Index 0 is the item's own Text, so these match the five
    ''' columns frmRecover_Load adds, in the order #, Number, Type, Date, Message.
    ''' </summary>
    Const COL_SNO As Integer = 0
    Const COL_NAME As Integer = 1
    Const COL_MSGTYPE As Integer = 2
    Const COL_MSGDATE As Integer = 3
    Const COL_MSG As Integer = 4
    ''' <summary>
    ''' Set by RecoverMessages from the schema check. bwDeleted_DoWork reads it to choose the
    ''' scanner, LoadLiveMessages to choose which columns give number and type, and UnixToTime to
    ''' choose whether the epoch offset is added.
    ''' </summary>
    Private bIOS6 As Boolean = False
    Const ID_TXT As Integer = 0
    Const ID_CSV As Integer = 1
    Const ID_PDF As Integer = 2

    ''' <summary>
    ''' Start of the current recovery run; Timer1_Tick subtracts its time of day from the current
    ''' one.
    ''' </summary>
    Dim stTime As DateTime
    ''' <summary>
    ''' Set True as closing begins and False when the form is shown. QuickView, the Move handler and
    ''' the quick-view checkbox handler return at once while it is True, so they leave frmQuickView
    ''' alone during and after close.
    ''' </summary>
    Dim bFormClosed As Boolean
    ''' <summary>
    ''' Byte count of the SMS database as last read into b. The scanners, bwContacts and the
    ''' progress steps take their bounds from it, and RecoveriOS5Messages returns an empty list
    ''' while it is 0.
    ''' </summary>
    Dim fileLen As Long = 0
    ''' <summary>
    ''' Whole SMS database file as raw bytes, which bwDeleted and bwContacts read at the same time.
    ''' </summary>
    Dim b() As Byte
    Dim backupStatusText As String = "" 'backs up normal status text when search is active in status
    Dim curSelectedRow As Integer 'current selected highlighted row
    Dim foundRows As New List(Of Integer) 'contains the matching found row numbers with search string
    Dim highlightedItem As String 'cache the highlighted results before search
    ''' <summary>
    ''' Per-list resume point for FindInListView, keyed by the list's window handle; -1 means the
    ''' next search starts from the first row.
    ''' </summary>
    Dim DicPos As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' True means the next Enter in txtSearch starts a new search. TextChanged and tab switching
    ''' set it, and SearchAndFilter clears it once a search has found rows.
    ''' </summary>
    Dim bChanged As Boolean = True
    Dim liveListCache As ListView 'to cache the live message listview to use it in compare and merge
    ''' <summary>
    ''' Refreshed on every Timer1 tick; bwCompare_RunWorkerCompleted reads its final value to word
    ''' the recovery time.
    ''' </summary>
    Dim elapsed As TimeSpan
    ''' <summary>
    ''' Handle records parsed by bwContacts_DoWork. RecoverIOS6Messages waits for that worker to
    ''' finish before ResolveiOS6DeletedPhoneNumbers reads the array.
    ''' </summary>
    Dim iOS6ContactsRecord() As IOS6CONTACTS
#End Region


    ''' <summary>
    ''' Shows or hides the live-loading progress group; RecoverMessages shows it before bwLive
    ''' starts, and the bwLive completion handler hides it.
    ''' </summary>
    Sub ShowLiveProgress(ByVal bShow As Boolean)
        grpLiveProgress.Visible = bShow
    End Sub

    ''' <summary>
    ''' Same for the deleted-recovery group, which is hidden by the abort button, by a cancelled
    ''' bwDeleted and by the bwCompare completion handler.
    ''' </summary>
    Sub ShowDeletedProgress(ByVal bShow As Boolean)
        grpDeletedProgress.Visible = bShow
    End Sub

    'subroutine that actually start recovery by firing the background thread for live
    Public Sub StartRecoveryThread()
        ' Starts only the live loader, and only when it is idle, since RunWorkerAsync raises
        ' InvalidOperationException on a busy worker. Unlike RecoverMessages, it neither reads the
        ' file nor detects the schema.
        If bwLive.IsBusy <> True Then
            ' Start the asynchronous operation.
            bwLive.RunWorkerAsync()
        End If

    End Sub


    'recovery begins from here
    Public Sub RecoverMessages(ByVal BackupPath As String, ByVal isNewBackup As Boolean)
        ' Cleared first so that a layout detected in an earlier run does not carry over when the
        ' schema check below fails.
        bIOS6 = False
        SMSDBFilePath = IO.Path.Combine(SelectedDBPath, My.Resources.SMS_FILENAME)
        ' Without the database no worker starts: the home form is shown again and this form
        ' closes.
        If Not IO.File.Exists(SMSDBFilePath) Then
            MsgBox("SMS database not found in the selected backup path")
            frmHome.Show()
            Me.Close()
            Exit Sub
        End If
        lblStatus.Text = "Reading the SMS database..."
        ' The file is read in one piece into b so the scanners can index any offset directly. A
        ' read failure only sets the status text; schema detection and the workers below still run
        ' with whatever b and fileLen already hold.
        Try
            ' Open raw binary file for reading
            Dim fsSMS As New IO.FileStream(SMSDBFilePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            If fsSMS IsNot Nothing Then
                ' Read the source file into a byte array.
                Using bFileReader As New IO.BinaryReader(fsSMS)
                    fsSMS.Seek(0, IO.SeekOrigin.Begin)
                    fileLen = fsSMS.Length
                    ' ReadBytes takes an Integer count, so the length is narrowed with CInt. A
                    ' file longer than Integer.MaxValue bytes raises an overflow, which the Catch
                    ' reports in the status.
                    b = bFileReader.ReadBytes(CInt(fileLen))
                End Using
                fsSMS.Close()
            End If
        Catch ex As Exception
            lblStatus.Text = "SMS File Read Error: " & ex.Message
        End Try

        'check if SMS DB is from iOS 6
        Try
            'This code gets the data from the SQLite database file
            'Create SQLiteConnection
            Dim conSQL As New SQLiteConnection()
            'Create SQLiteCommnand
            Dim cmdSQL As SQLiteCommand
            Dim readerSQL As SQLiteDataReader
            conSQL.ConnectionString = "Data Source=" & SMSDBFilePath
            'Open connection
            conSQL.Open()
            cmdSQL = conSQL.CreateCommand()
            cmdSQL.CommandText = "SELECT * from message"
            readerSQL = cmdSQL.ExecuteReader

            ' Column names come from the reader's schema, so no row has to be read. The loop
            ' starts at index 1, so column 0 is not checked. Any exception, such as a missing
            ' message table, is swallowed and leaves bIOS6 False.
            For I As Integer = 1 To readerSQL.FieldCount - 1
                If readerSQL.GetName(I) = "is_from_me" Then
                    bIOS6 = True
                    Exit For
                End If
            Next I
            readerSQL.Close()
            readerSQL = Nothing
            conSQL.Close()
            conSQL.Dispose()
            conSQL = Nothing
        Catch ex As Exception
        End Try
        lblStatus.Text = ""
        'go get those live messages
        If bwLive.IsBusy <> True Then
            ' The three workers start back to back and run at the same time. b, fileLen and bIOS6
            ' are all set before any of them starts, and none of the workers writes them.
            ShowLiveProgress(True)
            stabLive.Text = "Live (...)"
            bwLive.RunWorkerAsync()
        End If

        'now recover those deleted ones
        If bwDeleted.IsBusy <> True Then
            ' Timer1 updates lblElapsed from stTime until bwCompare completes, or bwDeleted is
            ' cancelled or fails.
            lblTime.Text = "Started: " & Now
            stTime = Now
            Timer1.Enabled = True
            ShowDeletedProgress(True)
            bwDeleted.RunWorkerAsync()
        End If

        ' bwContacts runs for either layout, although only RecoverIOS6Messages reads what it
        ' collects; that method polls IsBusy to wait for it.
        If bwContacts.IsBusy <> True Then
            bwContacts.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Accepts only ASCII digits, letters, '+', space and parentheses. So '+1 (555) 0100' and
    ''' 'SHORTCODE' pass, while '555-0100' fails on the hyphen. An empty string returns True because
    ''' the loop never runs. MapContacts and bwContacts use this check to decide which text counts
    ''' as a number.
    ''' </summary>
    Public Function IsValidServiceNumber(ByVal PhNumber As String) As Boolean
        For ctr As Integer = 0 To PhNumber.Length - 1
            If (Asc(PhNumber.Chars(ctr)) >= 48 And Asc(PhNumber.Chars(ctr)) <= 57) Or _
                (Asc(PhNumber.Chars(ctr)) >= 97 And Asc(PhNumber.Chars(ctr)) <= 122) Or _
                (Asc(PhNumber.Chars(ctr)) >= 65 And Asc(PhNumber.Chars(ctr)) <= 90) Or _
                (Asc(PhNumber.Chars(ctr)) = 43) Or (Asc(PhNumber.Chars(ctr)) = 32) Or (Asc(PhNumber.Chars(ctr)) = 40) Or (Asc(PhNumber.Chars(ctr)) = 41) Then
            Else
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Same check without letters: '+1 (555) 0100' passes and 'INFO' fails. An empty string returns
    ''' True.
    ''' </summary>
    Public Function IsValidPhoneNumber(ByVal PhNumber As String) As Boolean
        For ctr As Integer = 0 To PhNumber.Length - 1
            If (Asc(PhNumber.Chars(ctr)) >= 48 And Asc(PhNumber.Chars(ctr)) <= 57) Or _
                (Asc(PhNumber.Chars(ctr)) = 43) Or (Asc(PhNumber.Chars(ctr)) = 32) Or (Asc(PhNumber.Chars(ctr)) = 40) Or (Asc(PhNumber.Chars(ctr)) = 41) Then
            Else
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Keeps only digits and '+', dropping spaces and parentheses, so '+1 (555) 0100' becomes
    ''' '+15550100'.
    ''' </summary>
    Public Function ConvertToNormalFormat(ByVal PhNumber As String) As String
        Dim output As String = ""
        For ctr As Integer = 0 To PhNumber.Length - 1
            If (Asc(PhNumber.Chars(ctr)) >= 48 And Asc(PhNumber.Chars(ctr)) <= 57) Or (Asc(PhNumber.Chars(ctr)) = 43) Then
                output &= PhNumber.Chars(ctr)
            End If
        Next
        ConvertToNormalFormat = output
    End Function
    ''' <summary>
    ''' Empty input on either side never matches. Otherwise the normalized forms match when either
    ''' contains the other, so '5550100' matches '+1 555 0100' because '+15550100' contains it.
    ''' Input with no digits or '+' normalizes to an empty string, and every string contains the
    ''' empty string, so 'abc' matches any non-empty number.
    ''' </summary>
    Public Function MatchPhoneNumbers(ByVal No1 As String, ByVal No2 As String) As Boolean
        If No1 = "" Or No2 = "" Then
            Return False
        End If
        Dim Ph1, Ph2 As String
        Ph1 = ConvertToNormalFormat(No1)
        Ph2 = ConvertToNormalFormat(No2)
        If Ph1.Contains(Ph2) Or Ph2.Contains(Ph1) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Replaces the number in COL_NAME with a contact name from the contacts database in the backup
    ''' folder, editing the items of the passed list in place. When that database is absent the list
    ''' is left unchanged. It checks bwLive's cancellation flag once, before the loop, whichever
    ''' worker called it. Errors are not caught here, so they reach the caller's Try.
    ''' </summary>
    Private Sub MapContacts(ByRef lvCompare As ListView, ByRef bCancel As Boolean)
        Dim cmd As SQLiteCommand
        Dim reader As SQLiteDataReader
        Dim conSQL As New SQLiteConnection()
        reader = Nothing
        Dim ContactsDBPath As String = IO.Path.Combine(SelectedDBPath, My.Resources.CONTACTS_FILENAME)
        If (Not IO.File.Exists(ContactsDBPath)) Then
            Exit Sub
        End If

        conSQL.ConnectionString = "Data Source=" & ContactsDBPath
        conSQL.Open()
        cmd = conSQL.CreateCommand()
        If (bwLive.CancellationPending) Then
            bCancel = True
        Else
            For ctr As Integer = 0 To lvCompare.Items.Count - 1
                Dim PhoneNumber As String
                PhoneNumber = lvCompare.Items(ctr).SubItems(COL_NAME).Text

                'check the current live extract if it is a valid phone number
                If (Not IsValidServiceNumber(PhoneNumber)) Then
                    Continue For
                End If
                'find the record in ABMultivalue that matched the phone number
                Dim cmd_1 As String = "SELECT First, Last FROM ABPerson WHERE ROWID = (SELECT record_id FROM ABMultivalue WHERE value=@value)"
                ' The scalar subquery takes one record_id for the number, and the match is exact
                ' on the stored string, so a number stored with different spacing or punctuation
                ' finds no name. The one command object is reused, with its parameters cleared,
                ' for each row.
                cmd.CommandText = cmd_1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@value", PhoneNumber)
                reader = cmd.ExecuteReader()

                ' Read comes before HasRows; with no matching person nothing is read and the
                ' number stays. When both names are null, fullname stays empty and the number is
                ' kept. A missing first name leaves a leading space before the last name.
                reader.Read()
                If reader.HasRows Then
                    Dim fullname As String = ""
                    If (Not (IsDBNull(reader.GetValue(0)))) Then
                        fullname = CStr(reader.GetValue(0))
                    End If
                    If (Not (IsDBNull(reader.GetValue(1)))) Then
                        fullname &= " " & reader.GetValue(1)
                    End If
                    If fullname <> "" Then
                        lvCompare.Items(ctr).SubItems(COL_NAME).Text = fullname
                    End If
                End If
                ' The reader is closed on each pass so the shared command can run again for the
                ' next row.
                reader.Close()
            Next
        End If

        conSQL.Close()
    End Sub

    Private Sub LoadDBFile()
    End Sub

    ''' <summary>
    ''' Turns a length byte into a character count as Int((v - 15) / 2 + 1); '/' is floating
    ''' division and Int rounds down. So 17 gives 2, 16 gives Int(1.5) = 1, 15 gives 1, 14 gives 0
    ''' and 0 gives Int(-6.5) = -7. Values below 15 therefore give 0 or less, which callers that
    ''' test for a positive length treat as no field.
    ''' </summary>
    Public Function GetMsgLengthFromHex(ByVal Value As Integer) As Integer
        GetMsgLengthFromHex = Int((Value - 15) / 2 + 1)
    End Function

    ''' <summary>
    ''' True for ASCII '0' to '9' and upper-case 'A' to 'F'; lower-case hex letters fail.
    ''' </summary>
    Public Function IsValidHexChar(ByVal c As Integer) As Boolean
        Return (c >= 65 And c <= 70) Or (c >= 48 And c <= 57)
    End Function

    ''' <summary>
    ''' True for ASCII letters, digits and '+'. RecoveriOS5Messages uses it to find where the phone
    ''' number text begins after a header.
    ''' </summary>
    Public Function IsValidChar(ByVal c As Integer) As Boolean
        Return (c >= 97 And c <= 122) Or (c >= 65 And c <= 90) Or (c >= 48 And c <= 57) Or c = 43
    End Function

    ''' <summary>
    ''' Scans b for message records in the layout used when bIOS6 is False, and returns them in a
    ''' new ListView with one row per distinct text. At each offset it tests two header shapes, then
    ''' locates the phone number, date, text and type relative to the header. ByRef bCancel is bound
    ''' to the worker's e.Cancel, so setting it makes the completion report a cancel. Any exception
    ''' ends the scan and returns the rows found so far.
    ''' </summary>
    Public Function RecoveriOS5Messages(ByRef bCancel As Boolean) As ListView
        Dim lvDeleted As New ListView
        Try
            bwDeleted.ReportProgress(0, "Reading the SMS database...")
            ' An empty or unread file jumps straight to Last, so the result is an empty list with
            ' progress at 100.
            If (fileLen = 0) Then
                GoTo Last
            End If
            If (bwDeleted.CancellationPending) Then
                bCancel = True
                GoTo Last
            End If
            bwDeleted.ReportProgress(0, "Recovering Deleted Messages...")
            Dim ctr As Integer = 4
            Dim msgLen As Integer
            Dim phoneLen As Integer
            Dim bMatch As Boolean
            Dim MsgDate As Date
            Dim timestamp As Long
            Dim MsgType As Byte
            Dim text As String = ""
            Dim j As Integer
            Dim afterLengthField As Integer
            Dim bDuplicate As Boolean
            Dim itemIndex As Integer = 1
            Dim progstep As Integer = CInt(fileLen / 100)
            ' Offsets start at 0. The guard below leaves the loop before a header read, which
            ' reaches up to ctr + 15, could pass the end, so the last offset tried is fileLen -
            ' 21.
            For ctr = 0 To fileLen - 10
                If (bwDeleted.CancellationPending) Then
                    bCancel = True
                    GoTo Last
                End If
                bDuplicate = False
                'Looking for record begining as follow:  04 XX 01 00 00 00 00 00 00 00 11 00 00 00 01(message type) 
                If ctr + 20 >= fileLen Then
                    Exit For
                End If
                msgLen = 0
                phoneLen = 0
                bMatch = False
                afterLengthField = 0
                ' One-byte length form: byte 4 at ctr, the length byte at ctr + 1, byte 1 at ctr +
                ' 2, then 0, 17, 0, 0 at ctr + 10 to ctr + 13, and one of 1, 8 or 9 at ctr + 14.
                ' Bytes ctr + 3 to ctr + 9 are not tested.
                If (b(ctr + 0) = 4 And b(ctr + 2) = 1 And b(ctr + 10) = 0 And b(ctr + 11) = 17 And b(ctr + 12) = 0 And b(ctr + 13) = 0 And (b(ctr + 14) = 1 Or b(ctr + 14) = 8 Or b(ctr + 14) = 9)) Then
                    ' A header byte of 23 gives a text length of (23 - 15) / 2 + 1 = 5
                    ' characters.
                    msgLen = GetMsgLengthFromHex(b(ctr + 1)) 'Message length field
                    ' The phone length is taken from the byte just before the header and decoded
                    ' the same way as the text length.
                    phoneLen = GetMsgLengthFromHex(b(ctr - 1)) 'Phone number length field
                    ' The search for the first phone character starts 2 bytes after ctr in the
                    ' one-byte form and 3 bytes after in the two-byte form.
                    afterLengthField = 2
                    bMatch = True
                ElseIf (b(ctr + 0) = 4 And b(ctr + 3) = 1 And b(ctr + 11) = 0 And b(ctr + 12) = 17 And b(ctr + 13) = 0 And b(ctr + 14) = 0 And (b(ctr + 15) = 1 Or b(ctr + 15) = 8 Or b(ctr + 15) = 9)) Then
                    'Message length field might have 2 upper bytes in greater than 128 chars SMS
                    If (b(ctr + 1) = 129) Then
                        ' In the two-byte length form, a first byte of 129 adds 64 and 130 adds
                        ' 128 to the value decoded from the second byte, so 129 then 23 gives 64 +
                        ' 5 = 69. Any other first byte leaves msgLen at 0, and the text comes back
                        ' empty.
                        msgLen = 64 + GetMsgLengthFromHex(b(ctr + 2)) 'Message length field
                    ElseIf (b(ctr + 1) = 130) Then
                        msgLen = 128 + GetMsgLengthFromHex(b(ctr + 2)) 'Message length field
                    End If
                    ' The two-byte form is the same pattern shifted one byte later, because the
                    ' length takes ctr + 1 and ctr + 2; the phone length byte stays at ctr - 1.
                    phoneLen = GetMsgLengthFromHex(b(ctr - 1)) 'Phone number length field
                    afterLengthField = 3
                    bMatch = True
                End If

                If (bMatch) Then
                    ' Walks forward from the header to the first ASCII letter, digit or '+', which
                    ' is taken as the first phone character. The walk stops 20 bytes before the
                    ' end of the file.
                    Dim iCtr As Integer = afterLengthField
                    While ctr + iCtr < fileLen - 20
                        If (IsValidChar(b(ctr + iCtr))) Then
                            Exit While
                        End If
                        iCtr += 1
                    End While

                    ' The whole file is decoded with Encoding.Default on each match, and Mid
                    ' counts from 1, hence the + 1. Character positions line up with byte offsets
                    ' only while the system ANSI code page is single-byte. Mid returns fewer
                    ' characters when the range runs past the end.
                    Dim phoneNumber As String = Nothing
                    'this fetches the phone number from the binary structure
                    phoneNumber = Mid(System.Text.Encoding.Default.GetString(b), ctr + iCtr + 1, phoneLen)

                    ' After the phone number come 4 date bytes, then msgLen bytes of text, then
                    ' the type byte. The text starts at Mid position +5, which is byte ctr + iCtr
                    ' + phoneLen + 4.
                    text = Mid(System.Text.Encoding.Default.GetString(b), ctr + iCtr + phoneLen + 5, msgLen)
                    ' The type byte follows the text. With the number at ctr + 6, phoneLen 10 and
                    ' msgLen 5, the text occupies ctr + 20 to ctr + 24 and the type is read at ctr
                    ' + 25. GetMsgType then turns 2, 3 or 33 into a label.
                    MsgType = b(ctr + iCtr + phoneLen + 4 + msgLen)

                    ' The four date bytes are combined big-endian, first byte highest: 0, 0, 1, 0
                    ' gives 256 seconds, which UnixToTime adds to its epoch.
                    timestamp = b(ctr + iCtr + phoneLen)
                    timestamp = timestamp << 8 Or b(ctr + iCtr + phoneLen + 1)
                    timestamp = timestamp << 8 Or b(ctr + iCtr + phoneLen + 2)
                    timestamp = timestamp << 8 Or b(ctr + iCtr + phoneLen + 3)
                    MsgDate = UnixToTime(timestamp)

                    'Looping in the recovered list to find out whether there is already a record with the same text; if so, bDuplicate boolean set to TRUE
                    For j = 0 To lvDeleted.Items.Count - 1
                        ' Duplicates are judged by text alone, so a later record with the same
                        ' words but a different number or date is dropped, and the first one found
                        ' is kept. Every match walks all rows so far.
                        If text.Equals(lvDeleted.Items(j).SubItems(COL_MSG).Text) Then
                            bDuplicate = True
                            Exit For
                        End If
                    Next

                    If Not bDuplicate Then
                        Dim Item As ListViewItem
                        ' itemIndex numbers the kept rows 1, 2, 3 with no gaps; the sub-items are
                        ' added in COL_NAME to COL_MSG order.
                        Item = lvDeleted.Items.Add(CStr(itemIndex))
                        Item.SubItems.Add(phoneNumber)
                        Item.SubItems.Add(GetMsgType(MsgType))
                        Item.SubItems.Add(MsgDate.ToString())
                        Item.SubItems.Add(text)
                        ' QuickView tells live rows from the rest by colour, checking for dark
                        ' green, so deleted rows get dark red.
                        Item.ForeColor = Color.DarkRed
                        itemIndex += 1
                    End If
                End If
                text = ""
                'progress report
                If ctr Mod progstep = 0 Then
                    ' Progress is sent about once per hundredth of the file; (ctr / fileLen) * 100
                    ' is a Double narrowed to the Integer percentage.
                    bwDeleted.ReportProgress((ctr / fileLen) * 100)
                End If


            Next

        Catch ex As Exception
        End Try

Last:
        ' Reached both on normal completion and through GoTo. The bwDeleted progress handler reads
        ' only ProgressPercentage, so these texts are not displayed; the 100 fills the bar.
        bwDeleted.ReportProgress(100, "Recovering Deleted Messages...[Done]")
        bwDeleted.ReportProgress(100, "Reading the SMS database...[Done]")

        Return lvDeleted
    End Function

    ''' <summary>
    ''' Maps a message type value to a label: 3 is Sent, 2 Received, 33 Sending Failure, and
    ''' anything else Unknown. It labels the raw type byte in RecoveriOS5Messages and, when bIOS6 is
    ''' False, the flags column in LoadLiveMessages.
    ''' </summary>
    Private Function GetMsgType(ByVal MsgType As Integer) As String
        If (MsgType = 3) Then
            Return "Sent"
        ElseIf (MsgType = 2) Then
            Return "Received"
        ElseIf (MsgType = 33) Then
            Return "Sending Failure"
        Else
            Return "Unknown"
        End If
    End Function

    ' This function returns the converted time equivelent to the unix time
    Public Function UnixToTime(ByVal UnixTime As Double) As DateTime
        ' Seconds are added to a base of midnight 1 January 1970, plus the fixed offset when bIOS6
        ' is set. With bIOS6 False, 86400 gives 2 January 1970 00:00 before local conversion.
        ' bIOS6 is read on every call, and RecoverMessages sets it before any worker starts.
        Dim mDateTime As System.DateTime = New System.DateTime(1970, 1, 1, 0, 0, 0, 0)
        If bIOS6 Then
            mDateTime = mDateTime.AddSeconds(978307200) 'for iOS6 the date is added with 31 years in seconds
        End If
        mDateTime = mDateTime.AddSeconds(UnixTime)
        ' ToLocalTime treats this Unspecified value as UTC, and adds the summer-time hour itself.
        Return mDateTime.ToLocalTime
    End Function

    Private Sub frmRecover_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is set first so that QuickView and the move and checkbox handlers stop touching
        ' frmQuickView, which is disposed at the end. CancelAsync only requests a stop; bwDeleted
        ' and bwLive end at their next CancellationPending check, and bwContacts, bwCompare and
        ' bwMerge are not asked to stop here.
        bFormClosed = True
        If bwDeleted.IsBusy Then
            bwDeleted.CancelAsync()
        End If
        If bwLive.IsBusy Then
            bwLive.CancelAsync()
        End If
        frmHome.Show()
        Me.Dispose()
        frmQuickView.Dispose()
    End Sub

    Private Sub frmRecover_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each list gets five ColHeader columns in COL_SNO to COL_MSG order. Every title starts
        ' with an arrow character because SortColumn replaces the first character to show the sort
        ' direction.
        lvAll.View = View.Details
        lvDeleted.View = View.Details
        lvLive.View = View.Details

        lvAll.Columns.Clear()
        lvDeleted.Columns.Clear()
        lvLive.Columns.Clear()


        lvAll.Columns.Add(New ColHeader("↑ #", 20, HorizontalAlignment.Left, True))
        lvAll.Columns.Add(New ColHeader("↑ Number", 80, HorizontalAlignment.Left, True))
        lvAll.Columns.Add(New ColHeader("↑ Type", 50, HorizontalAlignment.Left, True))
        lvAll.Columns.Add(New ColHeader("↑ Date", 70, HorizontalAlignment.Left, True))
        lvAll.Columns.Add(New ColHeader("↑ Message", 110, HorizontalAlignment.Left, True))

        lvDeleted.Columns.Add(New ColHeader("↑ #", 20, HorizontalAlignment.Left, True))
        lvDeleted.Columns.Add(New ColHeader("↑ Number", 80, HorizontalAlignment.Left, True))
        lvDeleted.Columns.Add(New ColHeader("↑ Type", 50, HorizontalAlignment.Left, True))
        lvDeleted.Columns.Add(New ColHeader("↑ Date", 70, HorizontalAlignment.Left, True))
        lvDeleted.Columns.Add(New ColHeader("↑ Message", 110, HorizontalAlignment.Left, True))

        lvLive.Columns.Add(New ColHeader("↑ #", 20, HorizontalAlignment.Left, True))
        lvLive.Columns.Add(New ColHeader("↑ Number", 80, HorizontalAlignment.Left, True))
        lvLive.Columns.Add(New ColHeader("↑ Type", 50, HorizontalAlignment.Left, True))
        lvLive.Columns.Add(New ColHeader("↑ Date", 70, HorizontalAlignment.Left, True))
        lvLive.Columns.Add(New ColHeader("↑ Message", 110, HorizontalAlignment.Left, True))


        ' These tags link each tab to its list through GetActiveList and become the suffix of the
        ' suggested export file name.
        stabAll.Tag = "ALL"
        stabDeleted.Tag = "DELETED"
        stabLive.Tag = "LIVE"

        ToolTip1.SetToolTip(btnExportXLS, "Export as CSV")
        ToolTip1.SetToolTip(btnExportTXT, "Export as TXT")
        ToolTip1.SetToolTip(chkQuickView, "Show/Hide QuickView")

    End Sub

    ''' <summary>
    ''' Runs on bwLive's thread and reads every row of the message table into a new ListView that is
    ''' never shown directly; the completion handler copies its items. Cells are filled by column
    ''' name, so the table's column order does not matter, and bIOS6 decides which columns give the
    ''' number and type. The local lvLive here shadows the form's list of the same name. Any
    ''' exception returns the rows read so far.
    ''' </summary>
    Public Function LoadLiveMessages(ByRef bCancel As Boolean) As ListView
        Dim lvLive As New ListView
        Try
            Dim readerAddr As SQLiteDataReader
            Dim ctr_LL As Integer 'live list counter
            Dim strAppend As String
            'This code gets the data from the SQLite database file

            'Create SQLiteConnection
            Dim conSQL As New SQLiteConnection()

            'Create SQLiteCommnand
            Dim cmdSQL As SQLiteCommand
            Dim cmdAddr As SQLiteCommand
            Dim reader As SQLiteDataReader
            strAppend = ""
            conSQL.ConnectionString = "Data Source=" & SMSDBFilePath

            'Open connection
            conSQL.Open()

            cmdSQL = conSQL.CreateCommand()
            cmdSQL.CommandText = "SELECT * from message"
            cmdAddr = conSQL.CreateCommand()
            reader = cmdSQL.ExecuteReader
            ' Left Nothing until a handle lookup runs, so the cleanup below closes it only if it
            ' was ever opened.
            readerAddr = Nothing 'iOS6 address comes from another table


            bwLive.ReportProgress(0, "Loading Live Messages...")
            ctr_LL = 1

            While reader.Read


                'add all information in SMS table together, and then goes on to add CR LF after it as the text of live message could be very very long
                If (bwLive.CancellationPending) Then
                    ' Cancellation is checked once per row. The reader and connection are released
                    ' before jumping to Last, and bCancel, bound to e.Cancel, makes the completion
                    ' report a cancel.
                    bCancel = True
                    reader.Close()
                    conSQL.Dispose()
                    GoTo Last
                End If

                Dim Item As ListViewItem
                Item = lvLive.Items.Add(CStr(ctr_LL))
                ' The Tag is an empty string rather than Nothing. ExportToCSV, ExportToTXT and
                ' QuickView test the Tag for Nothing, so rows that never get a handle id still
                ' take the Tag branch; a number then exports as '+15550100 ()'.
                Item.Tag = "" 'default to empty tag
                ' All four cells exist before the column loop, so it can write any of them by
                ' index in whatever order the columns arrive.
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")
                Item.SubItems.Add("")

                'Adding color to the live items listview
                Item.ForeColor = Color.DarkGreen

                strAppend = CStr(ctr_LL) & vbTab


                ' Starts at 1, so column 0 is never examined. Columns not named below are skipped.
                For fieldIndex As Integer = 1 To reader.FieldCount - 1
                    'iOS6 and iOS5 have different phone number references in the message table
                    'in iOS6 it references another table called handle on whose id field the actual phone number resides
                    'So after getting its index from handle_id (for iOS6), this code fetches handle id from the handle table again, to put the exact phone number in the column
                    If bIOS6 And reader.GetName(fieldIndex) = "handle_id" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            cmdAddr.CommandText = "SELECT id FROM handle WHERE ROWID=@rowid"
                            cmdAddr.Parameters.Clear()
                            cmdAddr.Parameters.AddWithValue("@rowid", reader.GetValue(fieldIndex).ToString())
                            readerAddr = cmdAddr.ExecuteReader
                            readerAddr.Read()
                            If readerAddr.HasRows Then
                                If (Not (IsDBNull(readerAddr.GetValue(0)))) Then
                                    Item.SubItems(COL_NAME).Text = CStr(readerAddr.GetValue(0))
                                    Item.Tag = Item.SubItems(COL_NAME).Text
                                Else
                                    Item.SubItems(COL_NAME).Text = "-"
                                End If
                            End If
                            readerAddr.Close()
                        End If
                        strAppend &= reader.GetValue(fieldIndex).ToString() & vbTab
                    ElseIf Not bIOS6 And reader.GetName(fieldIndex) = "address" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            Item.SubItems(COL_NAME).Text = CStr(reader.GetValue(fieldIndex))
                        End If
                        strAppend &= reader.GetValue(fieldIndex).ToString() & vbTab
                    ElseIf bIOS6 And reader.GetName(fieldIndex) = "is_from_me" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            ' is_from_me 1 reads Sent and any other value Received.
                            Item.SubItems(COL_MSGTYPE).Text = IIf(reader.GetValue(fieldIndex) = 1, "Sent", "Received")
                        End If
                        strAppend &= reader.GetValue(fieldIndex).ToString() & vbTab
                    ElseIf Not bIOS6 And reader.GetName(fieldIndex) = "flags" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            Item.SubItems(COL_MSGTYPE).Text = GetMsgType(CInt(reader.GetValue(fieldIndex)))
                        End If
                        strAppend &= reader.GetValue(fieldIndex).ToString() & vbTab
                    ElseIf reader.GetName(fieldIndex) = "date" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            ' The date goes through UnixToTime, so the bIOS6 offset applies here
                            ' too.
                            Item.SubItems(COL_MSGDATE).Text = CStr(UnixToTime(CDbl(reader.GetValue(fieldIndex))))
                        End If
                        strAppend &= UnixToTime(CDbl(reader.GetValue(fieldIndex))).ToString() & vbTab
                    ElseIf reader.GetName(fieldIndex) = "text" Then
                        If (Not (IsDBNull(reader.GetValue(fieldIndex)))) Then
                            Item.SubItems(COL_MSG).Text = CStr(reader.GetValue(fieldIndex))
                        End If
                        strAppend &= reader.GetValue(fieldIndex).ToString() & vbTab
                    End If
                Next

                ctr_LL += 1
                strAppend &= vbCrLf
            End While
            cmdSQL.Dispose()
            cmdAddr.Dispose()
            If readerAddr IsNot Nothing Then
                readerAddr.Close()
            End If
            readerAddr = Nothing
            reader.Close()
            reader = Nothing
            conSQL.Close()
            conSQL.Dispose()
            conSQL = Nothing
            ' Runs after the SMS connection is closed and swaps numbers for contact names in
            ' COL_NAME. For bIOS6 rows the Tag keeps the raw id, which exports show beside the
            ' name and QuickView shows in its name box.
            MapContacts(lvLive, bCancel)

        Catch ex As Exception
        End Try


Last:
        ' Sent on success, cancel and error alike. bwLive's progress handler is empty, so nothing
        ' changes on screen.
        bwLive.ReportProgress(100, "Loading Live Messages...[Done]")
        Return lvLive
    End Function

    Public Sub ResolveiOS6LivePhoneNumbers(ByRef lvCompare As ListView, ByRef bCancel As Boolean)
        ' Replaces handle row ids in COL_NAME with the handle's id text. Each current Number is
        ' saved and every cell is blanked to ' - ' in light grey. Then, for each handle row, any
        ' item whose saved value equals the ROWID text gets the id upper-cased in dark red; items
        ' with no handle row stay ' - '. Cancellation uses bwLive's flag, checked once per handle
        ' row. Errors end the work silently, keeping the items changed so far.
        Dim conSQL As New SQLiteConnection()
        Dim cmd As SQLiteCommand
        Try
            Dim reader As SQLiteDataReader
            conSQL.ConnectionString = "Data Source=" & SMSDBFilePath
            conSQL.Open()

            cmd = conSQL.CreateCommand()
            cmd.CommandText = "SELECT ROWID, id from handle"
            reader = cmd.ExecuteReader
            ' VB array bounds are inclusive, so this holds Count + 1 entries; only indexes 0 to
            ' Count - 1 are filled.
            Dim LiveIndexes(lvCompare.Items.Count) As String


            For ctr As Integer = 0 To lvCompare.Items.Count - 1
                LiveIndexes(ctr) = lvCompare.Items(ctr).SubItems(COL_NAME).Text
                lvCompare.Items(ctr).SubItems(COL_NAME).Text = " - " 'clean up the number first
                lvCompare.Items(ctr).SubItems(COL_NAME).ForeColor = Color.LightGray
            Next
            While reader.Read
                If bwLive.CancellationPending Then
                    bCancel = True
                    Exit While
                End If
                For x As Integer = 0 To lvCompare.Items.Count - 1
                    If (Not (IsDBNull(reader.GetValue(0)))) AndAlso LiveIndexes(x) = CStr(reader.GetValue(0)) Then
                        If (Not (IsDBNull(reader.GetValue(1)))) Then
                            lvCompare.Items(x).SubItems(COL_NAME).Text = UCase(CStr(reader.GetValue(1)))
                            lvCompare.Items(x).SubItems(COL_NAME).ForeColor = Color.DarkRed
                        End If
                    End If
                Next x
            End While
            reader.Close()
            reader = Nothing
            conSQL.Close()
            conSQL.Dispose()
            conSQL = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the handle_id that RecoverIOS6Messages stores in each row's Tag into a phone number
    ''' from iOS6ContactsRecord, and writes it to both the Number cell and the Tag. Once a row
    ''' matches, its Tag is the number, so later records with the same handle id no longer match and
    ''' the first match in array order wins. A record whose text failed IsValidServiceNumber has
    ''' phonenum Nothing, which leaves that row's Number empty. bCancel is not consulted.
    ''' </summary>
    Public Sub ResolveiOS6DeletedPhoneNumbers(ByRef lvCompare As ListView, ByRef bCancel As Boolean)
        For ctr As Integer = 0 To lvCompare.Items.Count - 1
            For x As Integer = 0 To iOS6ContactsRecord.Count - 1
                If lvCompare.Items(ctr).Tag = CStr(iOS6ContactsRecord(x).handleid) Then
                    lvCompare.Items(ctr).SubItems(COL_NAME).Text = iOS6ContactsRecord(x).phonenum
                    lvCompare.Items(ctr).Tag = iOS6ContactsRecord(x).phonenum
                End If
            Next x
        Next
    End Sub

    ''' <summary>
    ''' Writes the list as CSV: a header row of column titles, arrow character included, then one
    ''' line per item. Every field is quoted, with inner quotes doubled, and followed by a comma, so
    ''' each line ends with a trailing comma; the message He said "hi" becomes "He said ""hi""",. An
    ''' existing file is overwritten, and any exception returns False.
    ''' </summary>
    Public Function ExportToCSV(ByVal filename As String, ByVal lv As ListView) As Boolean
        Try
            Dim writer As New IO.StreamWriter(filename)
            Dim X, Y As Integer

            For X = 0 To lv.Columns.Count - 1
                writer.Write("""" & lv.Columns(X).Text.Replace("""", """""") & """,")
            Next
            writer.WriteLine()

            For X = 0 To lv.Items.Count - 1
                For Y = 0 To lv.Columns.Count - 1
                    If Y = COL_NAME Then
                        If Not IsNothing(lv.Items(X).Tag) AndAlso lv.Items(X).SubItems(Y).Text <> " - " Then
                            ' Number "Home" with Tag "+15550100" is written as "Home
                            ' (+15550100)". A Number of " - ", or one with no Tag, is written alone.
                            writer.Write("""" & (lv.Items(X).SubItems(Y).Text + " (" + lv.Items(X).Tag.ToString() + ")").Replace("""", """""") & """,")
                        Else
                            writer.Write("""" & lv.Items(X).SubItems(Y).Text.Replace("""", """""") & """,")
                        End If
                    Else
                        writer.Write("""" & lv.Items(X).SubItems(Y).Text.Replace("""", """""") & """,")
                    End If
                Next
                writer.WriteLine()
            Next
            writer.Close()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same layout as ExportToCSV but tab-separated with no quoting, so a message that holds tabs
    ''' or line breaks spreads over extra columns or lines; each line ends with a tab.
    ''' </summary>
    Public Function ExportToTXT(ByVal filename As String, ByVal lv As ListView) As Boolean
        Try
            Dim writer As New IO.StreamWriter(filename)
            Dim X, Y As Integer

            For X = 0 To lv.Columns.Count - 1
                writer.Write(lv.Columns(X).Text & vbTab)
            Next
            writer.WriteLine()

            For X = 0 To lv.Items.Count - 1
                For Y = 0 To lv.Columns.Count - 1
                    If Y = COL_NAME Then
                        If Not IsNothing(lv.Items(X).Tag) AndAlso lv.Items(X).SubItems(Y).Text <> " - " Then
                            writer.Write(lv.Items(X).SubItems(Y).Text & " (" + lv.Items(X).Tag.ToString() & ")" & vbTab)
                        Else
                            writer.Write(lv.Items(X).SubItems(Y).Text & vbTab)
                        End If
                    Else
                        writer.Write(lv.Items(X).SubItems(Y).Text & vbTab)
                    End If
                Next
                writer.WriteLine()
            Next
            writer.Close()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    'recovers messages from iOS6
    Public Function RecoverIOS6Messages(ByRef bCancel As Boolean) As ListView
        ' Scans b for message records of the layout flagged by bIOS6 and returns the kept ones in
        ' a new ListView. At each offset a header match starts a walk over a fixed run of length
        ' and flag bytes, tracked by diff, and then reads the GUID, text, handle id, service,
        ' account GUID and date. A candidate is dropped when three or more flag bytes are off,
        ' when the GUID does not parse, or when the service is neither accepted name. After the
        ' scan it waits for bwContacts, resolves handle ids to numbers and maps contact names.
        Dim records() As IOS6DB = Nothing
        Dim lvDeleted As New ListView
        Try
            bwDeleted.ReportProgress(0, "Recovering deleted SMS information...")
            ' numFound is both the 1-based row number shown and the slot in records. It grows only
            ' when a row is added, so a rejected candidate's slot is reused by the next match.
            ' ReDim Preserve to the same bound keeps the old values, so fields the next candidate
            ' does not assign carry over.
            Dim numFound As Integer = 1
            Dim progstep As Integer = CInt(fileLen / 100)
            Dim bDuplicate As Boolean
            Dim bMatch As Boolean
            Dim errors As Integer
            Dim index As Integer
            Dim msgLen As Integer
            Dim diff As Integer
            Dim MsgDate As Date
            Dim timestamp As Long
            Dim parseGUID As Guid
            Dim parseAccountGUID As Guid
            Dim j As Integer
            Dim sText As String
            Dim Item As ListViewItem
            Dim I As Integer
            Dim percent As Integer
            For index = 0 To fileLen - 10
                If (bwDeleted.CancellationPending) Then
                    bCancel = True
                    GoTo Last
                End If
                bDuplicate = False
                If index + 20 >= fileLen Then
                    Exit For
                End If
                msgLen = 0
                bMatch = False
                diff = 0
                errors = 0
                If IOS6_SUPPORT Then
                    ' One-byte length form: byte 85 at index and 8 at index + 2. With diff 2, the
                    ' increment below puts the service-center length byte at index + 3.
                    If b(index + 0) = 85 And b(index + 2) = 8 Then
                        msgLen = GetMsgLengthFromHex(b(index + 1))
                        diff = 2
                        bMatch = True
                    ElseIf b(index + 0) = 85 And b(index + 3) = 8 Then
                        'Message length field might have 2 upper bytes in greater than 128 chars SMS
                        If (b(index + 1) = 129) Then
                            ' The two-byte form adds 64, 128 or 256 for a first byte of 129, 130
                            ' or 131, so 131 followed by 17 gives 258. Any other first byte leaves
                            ' msgLen at 0.
                            msgLen = 64 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                        ElseIf (b(index + 1) = 130) Then
                            msgLen = 128 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                        ElseIf (b(index + 1) = 131) Then
                            msgLen = 256 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                        End If
                        diff = 3
                        bMatch = True
                    End If
                End If
                If bMatch Then
                    ReDim Preserve records(numFound)
                    ' A GUID field is always read as 36 characters.
                    records(numFound).guid_len = 36
                    records(numFound).text_len = msgLen
                    records(numFound).replace_len = 0
                    ' The walk for the one-byte form: service center length at index + 3, handle
                    ' id length at + 4, subject at + 5, country at + 6, body at + 7 and + 8,
                    ' version at + 9, type at + 10, service at + 11, account at + 12, account GUID
                    ' marker at + 13, error at + 14, the three date lengths at + 15 to + 17 and
                    ' the four flags at + 18 to + 21. The two-byte form shifts each of these by
                    ' one.
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).service_center_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).service_center_len = 0
                    End If
                    diff = diff + 1
                    ' The handle id length is the raw byte, not decoded; only 1 and 2 are read as
                    ' numbers below.
                    records(numFound).handle_id_len = b(index + diff)
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).subject_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).subject_len = 0
                    End If
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).country_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).country_len = 0
                    End If
                    diff = diff + 1
                    ' The body length combines two bytes as (first Mod 128) * 64 + 1 plus the
                    ' decoded second byte. So 129 then 23 gives 65 + 5 = 70, and 0 then 17 gives 1
                    ' + 2 = 3. The body itself is skipped, not read.
                    records(numFound).attributedBody_len = (((b(index + diff) Mod 128) * 64) + 1) + GetMsgLengthFromHex(b(index + diff + 1))
                    diff = diff + 2
                    ' Bytes 8, 9 and 0 mean there is no version field; any other value is its
                    ' length.
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound).version_len = 0
                    Else
                        records(numFound).version_len = b(index + diff)
                    End If
                    diff = diff + 1
                    ' Same test for type, except that a value other than 8, 9 or 0 is stored as
                    ' the type itself, and no bytes are skipped for it later.
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound).type_len = 0
                    Else
                        records(numFound).type = b(index + diff)
                    End If
                    diff = diff + 1
                    ' Decoded without a zero test: a 0 byte gives -7, so no service text is read
                    ' for this candidate.
                    records(numFound).service_len = GetMsgLengthFromHex(b(index + diff))
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).account_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).account_len = 0
                    End If
                    diff = diff + 1
                    ' A marker byte of 85 means a 36-character account GUID follows later; any
                    ' other byte means there is none.
                    If b(index + diff) = 85 Then
                        records(numFound).account_guid_len = 36
                    Else
                        records(numFound).account_guid_len = 0
                    End If
                    diff = diff + 1
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound)._error_len = 0
                    Else
                        records(numFound)._error_len = b(index + diff)
                    End If
                    diff = diff + 1
                    ' The three date lengths are raw bytes. _date_len decides how far diff moves
                    ' past the date, although the timestamp is always taken from its first four
                    ' bytes.
                    records(numFound)._date_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).date_read_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).date_delivered_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).is_delivered_len = 0
                    ' Each of the four flag bytes reads 8 as 0 and 9 as 1, and any other value
                    ' counts an error. Up to two odd flags are tolerated, since three or more
                    ' reject the candidate below.
                    If (b(index + diff) = 8) Then
                        records(numFound).is_delivered = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_delivered = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_finished_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_finished = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_finished = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_emote_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_emote = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_emote = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_from_me_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_from_me = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_from_me = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    If errors >= 3 Then
                        Continue For
                    End If
                    ' 13 bytes are skipped before the room-name length byte, and 2 more after it,
                    ' so the GUID starts at index + 38 in the one-byte form.
                    diff = diff + (6 + 1 + 6)
                    If b(index + diff) <> 0 Then
                        records(numFound).cache_roomnames_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).cache_roomnames_len = 0
                    End If
                    diff = diff + 1
                    diff = diff + 2
                    ' SubStr returns an empty string when the field would reach the end of b, and
                    ' that fails the parse, so candidates near the end of the file are dropped
                    ' here.
                    records(numFound).guid = SubStr(b, index + diff, records(numFound).guid_len)
                    diff = diff + records(numFound).guid_len
                    If Not Guid.TryParse(records(numFound).guid, parseGUID) Then
                        errors = errors + 1
                        Continue For
                    End If
                    ' A negative text length reads no text and leaves diff where it is.
                    If records(numFound).text_len >= 0 Then
                        records(numFound).text = SubStr(b, index + diff, records(numFound).text_len)
                        diff = diff + (records(numFound).text_len)
                    End If
                    If records(numFound).service_center_len > 0 Then
                        records(numFound).service_center = SubStr(b, index + diff, records(numFound).service_center_len)
                        diff = diff + (records(numFound).service_center_len)
                    End If
                    ' A two-byte handle id is big-endian: 1 then 44 gives 256 + 44 = 300. Other
                    ' lengths leave handle_id unassigned but still move diff past them.
                    If records(numFound).handle_id_len = 1 Then
                        records(numFound).handle_id = b(index + diff)
                    ElseIf records(numFound).handle_id_len = 2 Then
                        records(numFound).handle_id = b(index + diff) * 256 + b(index + diff + 1)
                    End If
                    diff = diff + records(numFound).handle_id_len
                    If records(numFound).subject_len > 0 Then
                        records(numFound).subject = SubStr(b, index + diff, records(numFound).subject_len)
                        diff = diff + records(numFound).subject_len
                    End If
                    If records(numFound).country_len > 0 Then
                        records(numFound).country = SubStr(b, index + diff, records(numFound).country_len)
                        diff = diff + records(numFound).country_len
                    End If
                    diff = diff + records(numFound).attributedBody_len
                    If records(numFound).version_len > 0 Then
                        records(numFound).version = b(index + diff)
                        diff = diff + records(numFound).version_len
                    End If
                    If records(numFound).service_len > 0 Then
                        records(numFound).service = SubStr(b, index + diff, records(numFound).service_len)
                        diff = diff + records(numFound).service_len
                    End If
                    'all of the SMS we want are either SMS or iMessage
                    If Not (records(numFound).service = "SMS" Or records(numFound).service = "iMessage") Then
                        Continue For
                    End If
                    If records(numFound).account_len > 0 Then
                        records(numFound).account = SubStr(b, index + diff, records(numFound).account_len)
                        diff = diff + records(numFound).account_len
                    End If
                    If records(numFound).account_guid_len > 0 Then
                        records(numFound).account_guid = SubStr(b, index + diff, records(numFound).account_guid_len)
                        ' An account GUID that does not parse keeps the row, but marks the date
                        ' '-' and jumps past the date parse to the duplicate check.
                        If Not Guid.TryParse(records(numFound).account_guid, parseAccountGUID) Then
                            records(numFound)._date = "-"
                            GoTo CheckDuplicate
                        End If
                        diff = diff + (records(numFound).account_guid_len)
                    End If
                    diff = diff + (records(numFound)._error_len)
                    timestamp = b(index + diff)
                    timestamp = timestamp << 8 Or b(index + diff + 1)
                    timestamp = timestamp << 8 Or b(index + diff + 2)
                    timestamp = timestamp << 8 Or b(index + diff + 3)
                    MsgDate = UnixToTime(timestamp)
                    ' A date is kept as text only when it falls before today; a message dated
                    ' today or later gets '-'.
                    If Date.Compare(Date.Today, MsgDate.Date) > 0 Then
                        records(numFound)._date = CStr(MsgDate)
                    Else
                        records(numFound)._date = "-"
                    End If
                    diff = diff + records(numFound)._date_len
                    If records(numFound).date_read_len <> 0 Then
                        records(numFound).date_read = SubStr(b, index + diff, records(numFound).date_read_len)
                        diff = diff + records(numFound).date_read_len
                    End If
                    If records(numFound).date_delivered_len <> 0 Then
                        records(numFound).date_delivered = SubStr(b, index + diff, records(numFound).date_delivered_len)
                        diff = diff + records(numFound).date_delivered_len
                    End If
                    diff = diff + (1 + 4 + 4 + 4 + 1 + 2 + 1)
                    diff = diff + records(numFound).cache_roomnames_len
                    diff = diff + (1 + 1)
CheckDuplicate:
                    'check if already present identically in list
                    For j = 0 To lvDeleted.Items.Count - 1
                        ' A row with no text and date '-' is dropped, and a row is a duplicate
                        ' when both its raw text and its date equal an existing row's. Both tests
                        ' sit inside the loop over existing rows, so while lvDeleted is empty
                        ' neither runs, and an empty, undated text can become the first row.
                        If (records(numFound).text = "" Or IsNothing(records(numFound).text)) And records(numFound)._date = "-" Then
                            bDuplicate = True
                            Exit For
                        End If
                        If Not IsNothing(records(numFound).text) AndAlso (records(numFound).text.Equals(lvDeleted.Items(j).SubItems(COL_MSG).Text) And records(numFound)._date.Equals(lvDeleted.Items(j).SubItems(COL_MSGDATE).Text)) Then
                            bDuplicate = True
                            Exit For
                        End If
                    Next

                    If Not bDuplicate Then
                        sText = Nothing
                        If Not IsNothing(records(numFound).text) Then
                            ' Keeps character codes 32 to 127 plus line feed and carriage return,
                            ' so a tab or any character above 127 in the current code page is
                            ' dropped: 'Hi', a tab, 'there' is stored as 'Hithere'. A row is added
                            ' only when text is not Nothing.
                            For I = 0 To records(numFound).text.Length - 1
                                If (Asc(records(numFound).text.Chars(I)) >= 32 And Asc(records(numFound).text.Chars(I)) <= 127) Or (Asc(records(numFound).text.Chars(I)) = 10) Or (Asc(records(numFound).text.Chars(I)) = 13) Then
                                    sText &= records(numFound).text.Chars(I)
                                End If
                            Next
                            'add deleted items to deleted listview
                            Item = lvDeleted.Items.Add(CStr(numFound))
                            ' The Number cell starts as ' - ' and the Tag holds the numeric handle
                            ' id; ResolveiOS6DeletedPhoneNumbers later replaces both with the
                            ' number from iOS6ContactsRecord.
                            Item.SubItems.Add(" - ")
                            Item.Tag = records(numFound).handle_id
                            Item.SubItems.Add(IIf(records(numFound).is_from_me <> 0, "Sent", "Received"))
                            Item.SubItems.Add(records(numFound)._date)
                            Item.SubItems.Add(sText)

                            'Adding color to the deleted items listview
                            Item.ForeColor = Color.DarkRed
                            numFound += 1
                        End If
                    End If
                End If
                'progress report
                If index Mod progstep = 0 Then
                    ' Scan progress is capped at 95 so the steps after the scan can report 97 and
                    ' 99.
                    percent = CInt((index / fileLen) * 100)
                    If percent <= 95 Then
                        bwDeleted.ReportProgress(percent)
                    End If
                End If
            Next
            ' This reads iOS6ContactsRecord, which bwContacts fills while this scan runs.
            ' RecoverMessages starts both workers at the same time, so bwContacts' end is awaited.
            Do While bwContacts.IsBusy
                System.Threading.Thread.Sleep(100)
            Loop
            ' Resolution runs before MapContacts, so contact lookup sees phone numbers rather than
            ' ' - ', which fails IsValidServiceNumber. MapContacts checks bwLive's cancellation
            ' flag, not bwDeleted's.
            ResolveiOS6DeletedPhoneNumbers(lvDeleted, bCancel)
            bwDeleted.ReportProgress(97)
            MapContacts(lvDeleted, bCancel)
            bwDeleted.ReportProgress(99)
        Catch ex As Exception
        End Try

Last:
        Return lvDeleted
    End Function

    'should save code an not use it
    Public Function RecoverIOS5Messages_New(ByRef bCancel As Boolean) As ListView
        ' Runs the same field walk as RecoverIOS6Messages, with these differences. There is no
        ' IOS6_SUPPORT gate, and numFound grows for every header match, so each candidate gets a
        ' fresh slot and the row numbers shown can skip. The handle id is always one byte.
        ' Candidates with three or more flag errors skip parsing but still reach the duplicate
        ' check. The Number cell shows the handle id, no Tag is set, and frmHome's smart filter
        ' caps the rows at TRAIL_MSG_COUNT. No contact resolution follows.
        Dim lvDeleted As New ListView
        Try
            bwDeleted.ReportProgress(0, "Recovering deleted SMS information...")
            Dim index As Integer
            Dim numFound As Integer = 0
            Dim bMatch As Boolean
            Dim diff As Integer
            Dim errors As Integer
            Dim MsgDate As Date
            Dim timestamp As Long
            Dim j As Integer
            Dim afterLengthField As Integer
            Dim bDuplicate As Boolean = False
            Dim itemIndex As Integer = 1
            Dim progstep As Integer = CInt(fileLen / 100)
            Dim records() As IOS6DB
            For index = 0 To fileLen - 10
                If (bwDeleted.CancellationPending) Then
                    bCancel = True
                    GoTo Last
                End If
                bDuplicate = False
                'Looking for record begining as follow:  04 XX 01 00 00 00 00 00 00 00 11 00 00 00 01(message type) 
                If index + 20 >= fileLen Then
                    Exit For
                End If
                bMatch = False
                diff = 0
                errors = 0
                afterLengthField = 0
                Dim msgLen As Integer = 0
                Dim text As String = ""
                If b(index + 0) = 85 And b(index + 2) = 8 Then
                    msgLen = GetMsgLengthFromHex(b(index + 1))
                    afterLengthField = 2
                    bMatch = True
                ElseIf b(index + 0) = 85 And b(index + 3) = 8 Then
                    'Message length field might have 2 upper bytes in greater than 128 chars SMS
                    If (b(index + 1) = 129) Then
                        msgLen = 64 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                    ElseIf (b(index + 1) = 130) Then
                        msgLen = 128 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                    ElseIf (b(index + 1) = 131) Then
                        msgLen = 256 + GetMsgLengthFromHex(b(index + 2)) 'Message length field
                    End If
                    afterLengthField = 3
                    bMatch = True
                End If
                If bMatch Then
                    numFound = numFound + 1
                    ReDim Preserve records(numFound)
                    records(numFound).guid_len = 36
                    records(numFound).text_len = msgLen
                    records(numFound).replace_len = 0
                    ' diff lands on the service-center length byte at index + 3 or + 4, as in
                    ' RecoverIOS6Messages.
                    diff = diff + afterLengthField + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).service_center_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).service_center_len = 0
                    End If
                    diff = diff + 1
                    records(numFound).handle_id_len = b(index + diff)
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).subject_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).subject_len = 0
                    End If
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).country_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).country_len = 0
                    End If
                    diff = diff + 1
                    records(numFound).attributedBody_len = (((b(index + diff) Mod 128) * 64) + 1) + GetMsgLengthFromHex(b(index + diff + 1))
                    diff = diff + 2
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound).version_len = 0
                    Else
                        records(numFound).version_len = b(index + diff)
                    End If
                    diff = diff + 1
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound).type_len = 0
                    Else
                        records(numFound).type = b(index + diff)
                    End If
                    diff = diff + 1
                    records(numFound).service_len = GetMsgLengthFromHex(b(index + diff))
                    diff = diff + 1
                    If b(index + diff) <> 0 Then
                        records(numFound).account_len = GetMsgLengthFromHex(b(index + diff))
                    Else
                        records(numFound).account_len = 0
                    End If
                    diff = diff + 1
                    If b(index + diff) = 85 Then
                        records(numFound).account_guid_len = 36
                    Else
                        records(numFound).account_guid_len = 0
                    End If
                    diff = diff + 1
                    If (b(index + diff) = 8) Or (b(index + diff) = 9) Or (b(index + diff) = 0) Then
                        records(numFound)._error_len = 0
                    Else
                        records(numFound)._error_len = b(index + diff)
                    End If
                    diff = diff + 1
                    records(numFound)._date_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).date_read_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).date_delivered_len = b(index + diff)
                    diff = diff + 1
                    records(numFound).is_delivered_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_delivered = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_delivered = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_finished_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_finished = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_finished = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_emote_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_emote = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_emote = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    records(numFound).is_from_me_len = 0
                    If (b(index + diff) = 8) Then
                        records(numFound).is_from_me = 0
                    ElseIf b(index + diff) = 9 Then
                        records(numFound).is_from_me = 1
                    Else
                        errors = errors + 1
                    End If
                    diff = diff + 1
                    ' With three or more flag errors, the fresh slot keeps text Nothing, so no row
                    ' is added for it below.
                    If errors < 3 Then
                        diff = diff + (6 + 1 + 6)
                        If b(index + diff) <> 0 Then
                            records(numFound).cache_roomnames_len = GetMsgLengthFromHex(b(index + diff))
                        Else
                            records(numFound).cache_roomnames_len = 0
                        End If
                        diff = diff + 1
                        diff = diff + 2
                        records(numFound).guid = SubStr(b, index + diff, records(numFound).guid_len)
                        diff = diff + records(numFound).guid_len
                        Dim parseGUID As Guid
                        If Not Guid.TryParse(records(numFound).guid, parseGUID) Then
                            errors = errors + 1
                            Continue For
                        End If
                        If records(numFound).text_len >= 0 Then
                            records(numFound).text = SubStr(b, index + diff, records(numFound).text_len)
                            diff = diff + (records(numFound).text_len)
                        End If
                        If records(numFound).service_center_len > 0 Then
                            records(numFound).service_center = SubStr(b, index + diff, records(numFound).service_center_len)
                            diff = diff + (records(numFound).service_center_len)
                        End If
                        If records(numFound).handle_id_len > 0 Then
                            ' Only the first handle byte is read, even when the length is 2; diff
                            ' still moves by the full length.
                            records(numFound).handle_id = b(index + diff)
                            diff = diff + records(numFound).handle_id_len
                        End If
                        If records(numFound).subject_len > 0 Then
                            records(numFound).subject = SubStr(b, index + diff, records(numFound).subject_len)
                            diff = diff + records(numFound).subject_len
                        End If
                        If records(numFound).country_len > 0 Then
                            records(numFound).country = SubStr(b, index + diff, records(numFound).country_len)
                            diff = diff + records(numFound).country_len
                        End If
                        diff = diff + records(numFound).attributedBody_len
                        If records(numFound).version_len > 0 Then
                            records(numFound).version = b(index + diff)
                            diff = diff + records(numFound).version_len
                        End If
                        If records(numFound).service_len > 0 Then
                            records(numFound).service = SubStr(b, index + diff, records(numFound).service_len)
                            diff = diff + records(numFound).service_len
                        End If
                        'all of the SMS we want are either SMS or iMessage
                        If Not (records(numFound).service = "SMS" Or records(numFound).service = "iMessage") Then
                            Continue For
                        End If
                        If records(numFound).account_len > 0 Then
                            records(numFound).account = SubStr(b, index + diff, records(numFound).account_len)
                            diff = diff + records(numFound).account_len
                        End If
                        If records(numFound).account_guid_len > 0 Then
                            Dim parseAccountGUID As Guid
                            records(numFound).account_guid = SubStr(b, index + diff, records(numFound).account_guid_len)
                            If Not Guid.TryParse(records(numFound).account_guid, parseAccountGUID) Then
                                records(numFound)._date = "-"
                                GoTo CheckDuplicate
                            End If
                            diff = diff + (records(numFound).account_guid_len)
                        End If
                        diff = diff + (records(numFound)._error_len)
                        timestamp = b(index + diff)
                        timestamp = timestamp << 8 Or b(index + diff + 1)
                        timestamp = timestamp << 8 Or b(index + diff + 2)
                        timestamp = timestamp << 8 Or b(index + diff + 3)
                        MsgDate = UnixToTime(timestamp)
                        If Date.Compare(Date.Today, MsgDate.Date) > 0 Then
                            records(numFound)._date = CStr(MsgDate)
                        Else
                            records(numFound)._date = "-"
                        End If
                        diff = diff + records(numFound)._date_len
                        If records(numFound).date_read_len <> 0 Then
                            records(numFound).date_read = SubStr(b, index + diff, records(numFound).date_read_len)
                            diff = diff + records(numFound).date_read_len
                        End If
                        If records(numFound).date_delivered_len <> 0 Then
                            records(numFound).date_delivered = SubStr(b, index + diff, records(numFound).date_delivered_len)
                            diff = diff + records(numFound).date_delivered_len
                        End If
                        diff = diff + (1 + 4 + 4 + 4 + 1 + 2 + 1)
                        diff = diff + records(numFound).cache_roomnames_len
                        diff = diff + (1 + 1)


                    End If
CheckDuplicate:
                    'check if already present identically in list
                    For j = 0 To lvDeleted.Items.Count - 1
                        If (records(numFound).text = "" Or IsNothing(records(numFound).text)) And records(numFound)._date = "-" Then
                            bDuplicate = True
                            Exit For
                        ElseIf Not IsNothing(records(numFound).text) Then
                            If records(numFound).text.Equals(lvDeleted.Items(j).SubItems(COL_MSG).Text) And records(numFound)._date.Equals(lvDeleted.Items(j).SubItems(COL_MSGDATE).Text) Then
                                bDuplicate = True
                                Exit For
                            End If
                        End If
                    Next

                    If Not bDuplicate Then
                        Dim Item As ListViewItem
                        Dim sText As String = Nothing
                        If Not IsNothing(records(numFound).text) Then
                            For I As Integer = 0 To records(numFound).text.Length - 1
                                If (Asc(records(numFound).text.Chars(I)) >= 32 And Asc(records(numFound).text.Chars(I)) <= 127) Or (Asc(records(numFound).text.Chars(I)) = 10) Or (Asc(records(numFound).text.Chars(I)) = 13) Then
                                    sText &= records(numFound).text.Chars(I)
                                End If
                            Next
                            ' With the smart filter on, rows stop being added once lvDeleted holds
                            ' TRAIL_MSG_COUNT of them; the scan itself continues.
                            If Not (frmHome.chkSmartFilter.Checked) Or (frmHome.chkSmartFilter.Checked And lvDeleted.Items.Count < frmHome.TRAIL_MSG_COUNT) Then
                                'add deleted items to deleted listview
                                Item = lvDeleted.Items.Add(CStr(numFound))
                                Item.SubItems.Add(CStr(records(numFound).handle_id))
                                Item.SubItems.Add(IIf(records(numFound).is_from_me <> 0, "Sent", "Received"))
                                Item.SubItems.Add(records(numFound)._date)
                                Item.SubItems.Add(sText)

                                'Adding color to the deleted items listview
                                Item.ForeColor = Color.DarkRed
                                itemIndex += 1
                            End If
                        End If
                    End If
                End If
                text = ""
                'progress report
                If index Mod progstep = 0 Then
                    bwDeleted.ReportProgress((index / fileLen) * 100)
                End If
            Next

        Catch ex As Exception
        End Try

Last:
        Return lvDeleted
    End Function

    ''' <summary>
    ''' Looks for a row in the form's lvLive with the same date text, the same message text and the
    ''' same direction: is_from_me 1 must face 'Sent', and 0 any other type. Any exception, such as
    ''' a Nothing _date, ends the search with the result so far.
    ''' </summary>
    Public Function MatchingRecordFound(ByVal newRecord As IOS6DB) As Boolean
        Dim bFound As Boolean = False
        Try
            For tCtr As Integer = 0 To lvLive.Items.Count - 1
                If newRecord._date.ToString() = lvLive.Items(tCtr).SubItems(COL_MSGDATE).Text And newRecord.text = lvLive.Items(tCtr).SubItems(COL_MSG).Text And newRecord.is_from_me = IIf(lvLive.Items(tCtr).SubItems(COL_MSGTYPE).Text = "Sent", 1, 0) Then
                    bFound = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return bFound
    End Function

    ''' <summary>
    ''' Decodes length bytes from start with Encoding.Default. It returns an empty string when start
    ''' is at or past the end, or when start + length reaches the end; in a 100-byte array, start 90
    ''' with length 10 returns '', while length 9 returns nine characters. A negative length raises
    ''' an exception from GetString.
    ''' </summary>
    Public Function SubStr(ByVal b() As Byte, ByVal start As Long, ByVal length As Integer) As String
        Dim str_len As Double = b.Length()
        Dim text As String = ""

        If start >= str_len Then
            Return ""
        End If

        If start + length >= str_len Then
            Return ""
        Else
            text = System.Text.Encoding.Default.GetString(b, start, length)
        End If
        Return text

    End Function

    Private Sub frmRecover_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Reset here so the quick-view handlers work again when the form is shown. The form is
        ' centred, then moved left by half the quick-view width so the docked window fits to its
        ' right.
        bFormClosed = False
        Me.lblStatus.Text = SelectedDBPath
        Me.CenterToScreen()
        Me.Left -= (frmQuickView.Width / 2)
    End Sub
    Private Sub lvAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvAll.Click

    End Sub

    Private Sub lvAll_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvAll.ColumnClick
        ' All three lists sort the same way; the wait cursor covers the rebuild done in
        ' SortColumn.
        Me.Cursor = Cursors.WaitCursor
        SortColumn(Me.lvAll, e.Column)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub lvDeleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDeleted.Click

    End Sub

    Private Sub lvDeleted_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvDeleted.ColumnClick
        Me.Cursor = Cursors.WaitCursor
        SortColumn(Me.lvDeleted, e.Column)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lvLive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvLive.Click

    End Sub
    Private Sub lvLive_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvLive.ColumnClick
        Me.Cursor = Cursors.WaitCursor
        SortColumn(Me.lvLive, e.Column)
        Me.Cursor = Cursors.Default
    End Sub

    Sub SortColumn(ByVal lvCurrentView As ListView, ByVal ColumnIndex As Integer)
        ' Each click flips the column's ColHeader.ascending flag and swaps the title's first
        ' character for an up or down arrow, so '↑ Date' becomes '↓ Date'. Items are wrapped in
        ' SortWrapper, sorted with its comparer in the new direction, and the same item objects
        ' are added back, so Tags and colours survive. The list's columns must be ColHeader
        ' objects, as frmRecover_Load creates them.
        Dim hdr As ColHeader
        hdr = lvCurrentView.Columns(ColumnIndex)
        hdr.ascending = Not hdr.ascending

        'Display little arrows.
        If (hdr.ascending) Then
            lvCurrentView.Columns(ColumnIndex).Text = "↑" & Mid(lvCurrentView.Columns(ColumnIndex).Text, 2, Len(lvCurrentView.Columns(ColumnIndex).Text))
        Else
            lvCurrentView.Columns(ColumnIndex).Text = "↓" & Mid(lvCurrentView.Columns(ColumnIndex).Text, 2, Len(lvCurrentView.Columns(ColumnIndex).Text))
        End If

        'Sort the items & refill the list.
        Dim iCtr As Integer
        Dim numItems As Integer = lvCurrentView.Items.Count

        lvCurrentView.BeginUpdate()

        Dim sortedArray As New ArrayList
        For iCtr = 0 To numItems - 1
            sortedArray.Add(New SortWrapper(lvCurrentView.Items.Item(iCtr), ColumnIndex))
        Next

        sortedArray.Sort(0, sortedArray.Count, New SortWrapper.SortComparer(hdr.ascending))

        ' Clearing detaches the items so they can be added back in sorted order, since a
        ' ListViewItem can belong to only one list at a time.
        lvCurrentView.Items.Clear()

        For iCtr = 0 To numItems - 1
            lvCurrentView.Items.Add(CType(sortedArray.Item(iCtr), SortWrapper).sortItem)
        Next

        lvCurrentView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds the combined list: every live row in dark green, then deleted rows in dark red,
    ''' numbered from 1 in that order and keeping each Tag. In the trial version deleted rows stop
    ''' once TRAIL_MSG_COUNT of them are in, so 10 live rows and a count of 5 give 15 rows. A cancel
    ''' during the live part returns the list so far, and during the deleted part it stops adding.
    ''' Both inputs are worker lists, not the form's.
    ''' </summary>
    Private Function MergeLiveAndDeleted(ByVal DelList As ListView, ByVal LiveList As ListView, ByRef bCancel As Boolean) As ListView
        Dim sno As UInteger = 1
        Dim Item As ListViewItem
        Dim MergedList As New ListView

        For ctr As Integer = 0 To LiveList.Items.Count - 1

            If (bwMerge.CancellationPending) Then
                bCancel = True
                GoTo Last
            End If

            Item = MergedList.Items.Add(CStr(sno))
            Item.Tag = LiveList.Items(ctr).Tag
            Item.ForeColor = Color.DarkGreen
            For idx As Integer = 1 To LiveList.Items(ctr).SubItems.Count - 1
                Item.SubItems.Add(LiveList.Items(ctr).SubItems(idx).Text)
            Next
            sno += 1
        Next
        For ctr As Integer = 0 To DelList.Items.Count - 1
            If (bwMerge.CancellationPending) Then
                bCancel = True
                Exit For
            End If

            If Not (frmHome.TRAIL_VERSION) Or ((frmHome.TRAIL_VERSION) And (MergedList.Items.Count - LiveList.Items.Count < frmHome.TRAIL_MSG_COUNT)) Then
                Item = MergedList.Items.Add(CStr(sno))
                Item.Tag = DelList.Items(ctr).Tag
                Item.ForeColor = Color.DarkRed
                For idx As Integer = 1 To DelList.Items(ctr).SubItems.Count - 1
                    Item.SubItems.Add(DelList.Items(ctr).SubItems(idx).Text)
                Next
                sno += 1
            End If

        Next

Last:
        Return MergedList
    End Function

    Private Sub picSearchBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSearchBox.Click
        txtSearch.Focus()
    End Sub

    Private Sub txtSearch_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Enter
        ' Saves the status text so txtSearch_Leave can restore it after the search prompt.
        backupStatusText = lblStatus.Text
        lblStatus.Text = "Press Enter to Search"
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A list Tag of 1 blocks searching and the quick-view refresh; picSearchCancel_Click
            ' sets it back to 0. bChanged tells SearchAndFilter whether to start over or step to
            ' the next match.
            Dim curView As ListView = GetActiveList(Me.tabPages.SelectedTab.Tag)
            If curView.Tag = 1 Then
                Exit Sub
            End If
            SearchAndFilter(txtSearch.Text, curView, bChanged)
        End If
    End Sub

    Private Sub txtSearch_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Leave
        lblStatus.Text = backupStatusText
    End Sub

    ''' <summary>
    ''' A new search clears all highlights, finds the matching rows, paints them pale yellow and the
    ''' first one green, and shows that row in QuickView. Each later Enter with unchanged text
    ''' repaints the current match yellow and moves on, wrapping with Mod: with 3 matches the green
    ''' row goes 0, 1, 2, 0. bChanged is cleared only when something is found, so a failed search
    ''' runs as a new one on the next Enter. Exceptions are swallowed.
    ''' </summary>
    Sub SearchAndFilter(ByVal SearchText As String, ByVal curView As ListView, ByVal newSearch As Boolean)
        Dim i As Integer
        Try
            curView.MultiSelect = True
            If newSearch Then ' is it a new search?
                'clear previously marked highlights and selection before starting a new search
                If (curView.Items.Count <> 0) Then
                    For i = 0 To curView.Items.Count - 1
                        curView.Items(i).BackColor = Color.White
                        curView.Items(i).Selected = False
                    Next
                End If
                foundRows = FindPartialItems(curView, SearchText) 'gets all the rows relevant with the search criteria
                If foundRows.Count = 0 Then
                    lblStatus.Text = "Search string not found"
                    Exit Sub
                End If
                lblStatus.Text = "1 of (" & foundRows.Count.ToString & ") matching record(s) found"
                bChanged = False
                For i = 0 To foundRows.Count - 1
                    curView.Items(foundRows(i)).BackColor = Color.LightGoldenrodYellow
                Next

                curView.Items(foundRows(0)).BackColor = Color.LightGreen
                curView.Items(foundRows(0)).EnsureVisible()
                Call QuickView(curView.Items(foundRows(0)))
                curSelectedRow = 0 'set the currently highlighted row to the first when it is a new search
                txtSearch.Focus()

            Else 'no, this is the next search cycle for the same string
                curView.Items(foundRows(curSelectedRow)).BackColor = Color.LightGoldenrodYellow
                curSelectedRow += 1
                curSelectedRow = curSelectedRow Mod foundRows.Count
                lblStatus.Text = curSelectedRow + 1 & " of (" & foundRows.Count.ToString & ") matching record(s) found"
                If curSelectedRow = foundRows.Count Then 'end of search
                    lblStatus.Text = "End of Search"
                    Exit Sub
                End If
                curView.Items(foundRows(curSelectedRow)).BackColor = Color.LightGreen
                curView.Items(foundRows(curSelectedRow)).EnsureVisible()
                Call QuickView(curView.Items(foundRows(curSelectedRow)))
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the indexes, ascending and without repeats, of rows whose text or any sub-item
    ''' contains the search text, ignoring case and surrounding spaces. Sub-item 0 is the row's own
    ''' text, so it is tested twice. Empty or all-space text matches every row, because every string
    ''' contains the empty string.
    ''' </summary>
    Private Function FindPartialItems(ByVal LV As ListView, ByVal TextToFind As String) As List(Of Integer)
        'creates a list that stores the rows that contain the searched text
        Dim SearchResults As New List(Of Integer)
        For I As Integer = 0 To LV.Items.Count - 1
            If Trim(LV.Items(I).Text.ToLower()).Contains(Trim(TextToFind.ToLower)) Then
                SearchResults.Add(I)
            End If
            For J As Integer = 0 To LV.Items(I).SubItems.Count - 1
                If Trim(LV.Items(I).SubItems(J).Text.ToLower()).Contains(Trim(TextToFind.ToLower)) And Not SearchResults.Contains((I)) Then
                    SearchResults.Add(I)
                End If
            Next
        Next
        Return SearchResults
    End Function


    ''' <summary>
    ''' Selects the next row after the one stored in DicPos that has a cell containing the text,
    ''' ignoring case, then stores and returns its index. When no later row matches, it resets to -1
    ''' and searches once more from the top; if that also fails it returns -1. An empty list returns
    ''' 0 without searching, and empty text also selects the first row.
    ''' </summary>
    Public Function FindInListView(ByVal lv As ListView, ByVal Texto As String) As Integer
        If DicPos.ContainsKey(lv.Handle) = False Then
            DicPos.Add(lv.Handle, -1)
        End If
        If lv.Items.Count = 0 Then Return 0

        Texto = Texto.Trim.ToUpper
        If Texto.Length = 0 Then
            lv.Items(0).Selected = True
        End If

        For i As Integer = DicPos(lv.Handle) + 1 To lv.Items.Count - 1
            Dim itemResult As ListViewItem = lv.Items(i)
            For Each sub_Item As ListViewItem.ListViewSubItem In itemResult.SubItems
                If sub_Item.Text.ToUpper.Contains(Texto) Then
                    lv.Items(i).Selected = True

                    Try
                        lv.BindingContext(lv.DataBindings).Position = i
                    Catch ex As Exception

                    End Try

                    DicPos(lv.Handle) = itemResult.Index
                    Return DicPos(lv.Handle)
                End If
            Next
        Next

        If DicPos(lv.Handle) = -1 Then
            lv.BindingContext(lv.DataBindings).Position = 0
            Return DicPos(lv.Handle)
        Else
            DicPos(lv.Handle) = -1
            Return FindInListView(lv, Texto)
        End If
    End Function

    ''' <summary>
    ''' Returns the index of the first row, from Position onward, with a cell containing the text,
    ''' ignoring case, and selects that row. When none is found from a later Position it retries
    ''' once from row 0, and a failed search from row 0 returns 0. Empty text moves the binding to
    ''' the first row and returns 0.
    ''' </summary>
    Public Function FindInGrid(ByVal Grid As DataGridView, ByVal Texto As String, ByVal Position As Integer) As Integer
        Texto = Texto.Trim.ToUpper

        If Texto.Length = 0 Then
            Grid.BindingContext(Grid.DataSource).Position = 0
            Return 0
        End If

        For i As Integer = Position To Grid.Rows.Count - 1
            For Each Cell As DataGridViewCell In Grid.Rows(i).Cells
                If Cell.Value.ToString.ToUpper.Contains(Texto) Then
                    Grid.Rows(Cell.RowIndex).Selected = True

                    Try
                        Grid.BindingContext(Grid.DataSource).Position = i
                    Catch ex As Exception

                    End Try

                    Return Cell.RowIndex
                End If
            Next
        Next

        If Position = 0 Then
            Grid.BindingContext(Grid.DataSource).Position = 0
            Return 0
        Else
            Return FindInGrid(Grid, Texto, 0)
        End If
    End Function

    Private Sub btnExportTXT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportTXT.Click
        ' Exports the list of the active tab. The suggested name joins the second column of the
        ' backup selected in frmHome with the tab tag, giving for example 'MyBackup-DELETED', so a
        ' backup must be selected there.
        Dim curView As ListView = GetActiveList(Me.tabPages.SelectedTab.Tag)
        If curView.Items.Count = 0 Then
            MsgBox("Nothing found to Export!", MsgBoxStyle.OkOnly, "Export as TAB delimitted Text")
            Exit Sub
        End If
        With Me.dlgSaveFile
            .FileName = frmHome.lvBackupList.SelectedItems(0).SubItems(1).Text & "-" & Me.tabPages.SelectedTab.Tag 'suggest a filename
            .Filter = "All Files (*.*)|*.*" 'filter formatting
            .Title = "Export as TAB delimitted Text"
            .DefaultExt = ".txt"
            .OverwritePrompt = True
            'now show the dialog
            Dim dlgReturnValue As System.Windows.Forms.DialogResult = .ShowDialog
            ' Cancel or Abort leaves without writing. ExportToTXT reports failure by returning
            ' False rather than by raising.
            If dlgReturnValue = Windows.Forms.DialogResult.Abort Or dlgReturnValue = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If IsNothing(.FileName) Then
                Exit Sub
            End If
            If Not ExportToTXT(.FileName, curView) Then
                MsgBox("Could not write " & .FileName, MsgBoxStyle.OkOnly, "Export as TAB delimitted Text")
            End If
        End With


    End Sub
    Public Function GetActiveList(ByVal tabID As String) As ListView
        ' Maps a tab Tag set in frmRecover_Load to its list; any other value returns Nothing.
        Dim curView As ListView = Nothing
        Select Case tabID
            Case "ALL"
                curView = Me.lvAll
            Case "DELETED"
                curView = Me.lvDeleted
            Case "LIVE"
                curView = Me.lvLive
        End Select
        Return curView
    End Function
    Private Sub btnExport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportTXT.Enter

    End Sub
    Private Sub btnExport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportTXT.Leave
        btnExportTXT.ForeColor = Color.Black
    End Sub
    Private Sub btnExport_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnExportTXT.MouseDown
        ' The export button greys its text while pressed, and restores it on release or when focus
        ' leaves.
        btnExportTXT.ForeColor = Color.Silver
    End Sub
    Private Sub btnExport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportTXT.MouseEnter
        ' Hover swaps the button image; MouseLeave puts the plain one back.
        btnExportTXT.BackgroundImage = My.Resources.icontext_hover2
    End Sub

    Private Sub btnExportTXT_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportTXT.MouseLeave
        btnExportTXT.BackgroundImage = My.Resources.icontext_plain2
    End Sub

    Private Sub btnExport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnExportTXT.MouseUp
        btnExportTXT.ForeColor = Color.Black
    End Sub

    Private Sub picSearchCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSearchCancel.Click
        ' Setting the list Tag to 0 lifts the block checked by the Enter and quick-view handlers.
        ' Clearing txtSearch raises TextChanged, which resets the search state.
        Dim curView As ListView = GetActiveList(Me.tabPages.SelectedTab.Tag)
        curView.Tag = 0
        If curView.Items.Count <> 0 Then
            For i As Integer = 0 To curView.Items.Count - 1
                curView.Items(i).BackColor = Color.White
                curView.Items(i).Selected = False
            Next
        End If

        txtSearch.Text = ""
        txtSearch.Focus()
    End Sub

    Private Sub picSearchCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSearchCancel.MouseEnter
        picSearchCancel.Image = My.Resources.searchcancel_hover
    End Sub

    Private Sub picSearchCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSearchCancel.MouseLeave
        picSearchCancel.Image = My.Resources.searchcancel_normal
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Any edit discards the old matches so the next Enter starts a new search.
        bChanged = True
        curSelectedRow = 0
        foundRows.Clear()

    End Sub

    Private Sub tabPages_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabPages.Selecting
        ' Switching tabs resets the search as well, since foundRows holds row indexes from the
        ' previous tab's list.
        txtSearch_TextChanged(sender, e)
    End Sub


    Private Sub bwLive_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLive.DoWork
        ' e.Cancel is a property passed ByRef, so VB copies bCancel's final value back into it
        ' when LoadLiveMessages returns, and BackgroundWorker then reports the run as cancelled.
        e.Result = LoadLiveMessages(e.Cancel)
    End Sub

    Private Sub bwLive_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwLive.ProgressChanged
    End Sub

    Private Sub bwLive_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLive.RunWorkerCompleted
        Try

            ' On cancel the deleted scan is asked to stop too; on success the worker's list is
            ' copied item by item.
            If (e.Cancelled = True) Then
                lblStatus.Text = "User Cancelled!"
                bwDeleted.CancelAsync()
                ShowLiveProgress(False)
            ElseIf e.Error IsNot Nothing Then
                lblStatus.Text = "Error: " & e.Error.Message
            Else
                ' liveListCache keeps the worker's own list for bwCompare and bwMerge.
                liveListCache = TryCast(e.Result, ListView)
                Me.Cursor = Cursors.WaitCursor
                lvLive.BeginUpdate()
                lvLive.Items.Clear()
                If (e.Result IsNot Nothing) AndAlso (TypeOf e.Result Is ListView) Then
                    Dim LiveList As ListView
                    LiveList = CType(e.Result, ListView)
                    For ctr As Integer = 0 To LiveList.Items.Count - 1
                        ' Items are copied because a ListViewItem can belong to only one ListView,
                        ' and the Tag is set explicitly on each copy.
                        Dim clonedItem As ListViewItem = CopyItem(LiveList.Items(ctr))
                        clonedItem.Tag = LiveList.Items(ctr).Tag
                        lvLive.Items.Add(clonedItem)
                    Next
                End If
            End If
            ' Runs after cancel and error as well, so the tab shows the count of whatever lvLive
            ' holds.
            If lvLive.Items.Count = 0 Then
                stabLive.Text = "Live (0)"
                lblStatus.Text = "Your inbox seems to be Empty"
                lvLive.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                stabLive.Text = "Live (" & (lvLive.Items.Count).ToString & ")"
                lvLive.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            lvLive.EndUpdate()
            lvLive.Refresh()
        Catch ex As Exception

        End Try
        ShowLiveProgress(False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub bwDeleted_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwDeleted.DoWork
        ' Picks the scanner by the layout that RecoverMessages detected before this worker
        ' started.
        If bIOS6 Then
            e.Result = RecoverIOS6Messages(e.Cancel)
        Else
            e.Result = RecoveriOS5Messages(e.Cancel)
        End If
    End Sub

    Private Sub bwDeleted_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwDeleted.ProgressChanged
        ' ProgressPercentage must stay within the bar's range; the scanners send values from 0 to
        ' 100.
        lblDelPercent.Text = "Recovering..." & e.ProgressPercentage.ToString & "%"
        pbDelProgress.Value = e.ProgressPercentage
        stabDeleted.Text = "Deleted (" & e.ProgressPercentage.ToString & "%)"
    End Sub

    Private Sub bwDeleted_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwDeleted.RunWorkerCompleted
        Try
            ' A cancelled scan never reaches bwCompare, so lvDeleted keeps its earlier contents
            ' although the tab reads 0, and the timer is stopped here instead of in the compare
            ' handler.
            If (e.Cancelled = True) Then
                lblStatus.Text = "User Cancelled Recovery!"
                stabDeleted.Text = "Deleted (0)"
                ShowDeletedProgress(False)
                Timer1.Enabled = False
                GoTo Last
            ElseIf e.Error IsNot Nothing Then
                lblStatus.Text = "Error: " & e.Error.Message
                stabDeleted.Text = "Deleted (" & lvDeleted.Items.Count.ToString & ")"
                Timer1.Enabled = False
                GoTo Last
            End If
            lblDelPercent.Text = "Processing the messages...this may take a few minutes"
            lblDelPercent.Refresh()
            Me.Cursor = Cursors.WaitCursor
            ' bwCompare compares against liveListCache, which is set only when bwLive completes.
            ' DoEvents lets that completion handler run on this thread while waiting. waitedMs counts
            ' milliseconds slept, so the hint shows after 12 waits of 300 ms (3600 ms).
            Dim waitedMs As Long = 0
            'wait till live thread is busy
            Do While (bwLive.IsBusy)
                'if live db is huge, go ahead and push more text; else keep that as in
                If waitedMs >= 3500 Then
                    lblStatus.Text = "Seems your live DB is HUGE...please wait"
                End If
                Application.DoEvents()
                System.Threading.Thread.Sleep(300)
                waitedMs += 300
            Loop
            'once finished, call the compare background process
            bwCompare.RunWorkerAsync(e.Result)
        Catch ex As Exception

        End Try

Last:
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Appends a copy of an item to lvAll, numbered one past the current count, in the given
    ''' colour, copying the Tag and the text of every sub-item after the first.
    ''' </summary>
    Public Sub AddToAll(ByVal lvAddItem As ListViewItem, ByVal itemColor As Color)
        Dim ctr_lvAll As Integer = lvAll.Items.Count

        Dim nItem As ListViewItem = lvAll.Items.Add(CStr(ctr_lvAll + 1))
        nItem.Tag = lvAddItem.Tag 'add the tagged phone number
        nItem.ForeColor = itemColor
        For I As Integer = 1 To lvAddItem.SubItems.Count - 1
            nItem.SubItems.Add(lvAddItem.SubItems(I).Text)
        Next

    End Sub

    Private Sub btnDelAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAbort.Click
        ' CancelAsync raises InvalidOperationException when a worker does not support
        ' cancellation, hence each check. Cancelling is only a request, and each worker stops at
        ' its next CancellationPending check.
        If bwDeleted.WorkerSupportsCancellation Then
            'cancel the loading of deleted messages
            bwDeleted.CancelAsync()
        End If
        If bwContacts.WorkerSupportsCancellation Then
            'cancel the extraction of contacts
            bwContacts.CancelAsync()
        End If
        If bwCompare.WorkerSupportsCancellation Then
            bwCompare.CancelAsync()
        End If

        ShowDeletedProgress(False)
    End Sub


    Private Sub btnLiveAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLiveAbort.Click
        ' Cancelling the live load makes its completion handler cancel the deleted scan as well.
        If bwLive.WorkerSupportsCancellation Then
            'cancel the loading of live messages
            bwLive.CancelAsync()
        End If
    End Sub

    'this gets called when the merging is starting
    Private Sub bwMerge_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwMerge.DoWork
        ' The argument is bwCompare's filtered deleted list; the live side is liveListCache, which
        ' is set when bwLive completes.
        e.Result = MergeLiveAndDeleted(CType(e.Argument, ListView), liveListCache, e.Cancel)
    End Sub
    Private Sub bwMerge_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwMerge.RunWorkerCompleted
        Try
            ' Whatever the branch, the tab text is then set again below from lvAll's count, and on
            ' cancel or error lvAll keeps its earlier rows.
            If (e.Cancelled = True) Then
                stabAll.Text = "Both (0)"
            ElseIf e.Error IsNot Nothing Then
                stabAll.Text = "Both (" & lvAll.Items.Count.ToString & ")"
            Else
                If (e.Result IsNot Nothing) Then
                    lvAll.BeginUpdate()
                    lvAll.Items.Clear()
                    If (TypeOf e.Result Is ListView) Then
                        Dim MergedList As ListView
                        MergedList = CType(e.Result, ListView)
                        For ctr As Integer = 0 To MergedList.Items.Count - 1
                            Dim clonedItem As ListViewItem = CopyItem(MergedList.Items(ctr))
                            clonedItem.Tag = MergedList.Items(ctr).Tag
                            lvAll.Items.Add(clonedItem)
                        Next
                    End If
                End If
            End If
            stabAll.Text = "Both (" & (lvAll.Items.Count).ToString & ")"
            If lvAll.Items.Count = 0 Then
                lvAll.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                lvAll.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If


            ' Sorts on the date column, then renumbers rows 1 to n, because SortColumn reorders
            ' rows whose numbers came from MergeLiveAndDeleted. SortColumn flips the direction on
            ' every call, and its own BeginUpdate and EndUpdate nest inside this pair.
            SortColumn(lvAll, COL_MSGDATE)
            For ctr As Integer = 0 To lvAll.Items.Count - 1
                lvAll.Items(ctr).Text = CStr(ctr + 1)
            Next


            lvAll.EndUpdate()
        Catch ex As Exception

        End Try


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' elapsed is built from times of day and shown without padding, so 1 minute 5.03 seconds
        ' appears as 0:1:5:30.
        elapsed = Now.TimeOfDay - stTime.TimeOfDay
        lblElapsed.Text = "[Elapsed: " & elapsed.Hours & ":" & elapsed.Minutes & ":" & elapsed.Seconds & ":" & elapsed.Milliseconds & "]"


    End Sub

    ''' <summary>
    ''' Scans b for handle records and appends one IOS6CONTACTS per match to iOS6ContactsRecord. A
    ''' match is byte 6 at I, 0 at I + 1 and 17 at I + 3. The block length is at I - 3, the handle
    ''' id at I - 2 and I - 1, four length bytes at I + 2 to I + 5, and the values start at I + 6.
    ''' It runs for either layout, and RecoverIOS6Messages waits for it to finish before reading the
    ''' array.
    ''' </summary>
    Private Sub bwContacts_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwContacts.DoWork
        'the following code extracts the iOS6 contacts information from the SMS database
        'This is newly added to support recovery of deleted phone numbers of when tied to deleted SMS
        Dim j As Integer = 0
        For I As Long = 10 To fileLen - 10
            If bwContacts.CancellationPending Then
                e.Cancel = True
            End If
            If (((b(I + 0) = 6) And (b(I + 1) = 0) And (b(I + 3) = 17))) Then
                ' ReDim Preserve to j + 1 keeps one spare entry past the last filled one, so the
                ' array ends with an element whose fields hold defaults.
                ReDim Preserve iOS6ContactsRecord(j + 1)
                Dim curIndex As Integer = -3
                iOS6ContactsRecord(j).block_len = b(I + curIndex)
                curIndex += 1
                Dim handleid As Integer = 0
                ' A first byte of 128 adds 64, and one of 129 or more adds (byte - 128) * 128, to
                ' the second byte. So 128 then 5 gives 69, 129 then 44 gives 172, and a first byte
                ' below 128 gives just the second byte.
                If (b(I + curIndex) = 128) Then
                    handleid = 64
                ElseIf (b(I + curIndex) >= 129) Then
                    handleid = (b(I + curIndex) - 128) * 2 * 64
                End If
                handleid += b(I + curIndex + 1)
                curIndex += 2
                iOS6ContactsRecord(j).handleid = handleid

                curIndex += 2
                ' curIndex is now 2, so the four length bytes sit at I + 2 to I + 5. The country
                ' length byte is at I + 3, which the match requires to be 17, so country_len is
                ' always GetMsgLengthFromHex(17) = 2.
                iOS6ContactsRecord(j).phonenum_len = GetMsgLengthFromHex(b(I + curIndex))
                curIndex += 1

                iOS6ContactsRecord(j).country_len = GetMsgLengthFromHex(b(I + curIndex))
                curIndex += 1

                iOS6ContactsRecord(j).servicecenter_len = GetMsgLengthFromHex(b(I + curIndex))
                curIndex += 1

                iOS6ContactsRecord(j).phonenumid_len = GetMsgLengthFromHex(b(I + curIndex))
                curIndex += 1

                ' The number starts at I + 6 and is kept only when it passes IsValidServiceNumber;
                ' otherwise phonenum stays Nothing. SubStr gives an empty string for a field that
                ' would reach the end of b.
                If (iOS6ContactsRecord(j).phonenum_len > 0) Then
                    Dim tmp As String = SubStr(b, I + curIndex, iOS6ContactsRecord(j).phonenum_len)
                    If Me.IsValidServiceNumber(tmp) Then
                        iOS6ContactsRecord(j).phonenum = tmp
                    End If
                    curIndex += iOS6ContactsRecord(j).phonenum_len
                End If

                If (iOS6ContactsRecord(j).country_len > 0) Then
                    iOS6ContactsRecord(j).country = SubStr(b, I + curIndex, iOS6ContactsRecord(j).country_len)
                    curIndex += iOS6ContactsRecord(j).country_len
                End If

                If (iOS6ContactsRecord(j).servicecenter_len > 0) Then
                    iOS6ContactsRecord(j).servicecenter = SubStr(b, I + curIndex, iOS6ContactsRecord(j).servicecenter_len)
                    curIndex += iOS6ContactsRecord(j).servicecenter_len
                End If


                j += 1 'j is the counter for the no of records for contacts record
            End If
        Next

    End Sub

    Private Sub bwContacts_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwContacts.RunWorkerCompleted

    End Sub

    Private Sub lvDeleted_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvDeleted.ItemSelectionChanged
        ' ItemSelectionChanged fires for deselection too, so QuickView shows whichever item
        ' changed last.
        QuickView(e.Item)
    End Sub

    Private Sub lvLive_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvLive.ItemSelectionChanged
        QuickView(e.Item)
    End Sub

    Private Sub lvAll_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvAll.ItemSelectionChanged
        QuickView(e.Item)
    End Sub

    Private Sub lvDeleted_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDeleted.DoubleClick
        ' Double-clicking toggles the quick-view checkbox, whose CheckedChanged handler shows or
        ' hides frmQuickView, and then refreshes it with the first selected row.
        If (Me.chkQuickView.Checked) Then
            Me.chkQuickView.CheckState = CheckState.Unchecked
        Else
            Me.chkQuickView.CheckState = CheckState.Checked
        End If
        Dim lv As ListView = TryCast(sender, ListView)
        QuickView(lv.SelectedItems(0)) 'weird but required, so it applies swap in anychild control had that focus
    End Sub

    Private Sub lvLive_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvLive.DoubleClick
        If (Me.chkQuickView.Checked) Then
            Me.chkQuickView.CheckState = CheckState.Unchecked
        Else
            Me.chkQuickView.CheckState = CheckState.Checked
        End If
        Dim lv As ListView = TryCast(sender, ListView)
        QuickView(lv.SelectedItems(0)) 'weird but required, so it applies swap in anychild control had that focus
    End Sub
    Private Sub lvAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAll.DoubleClick
        If (Me.chkQuickView.Checked) Then
            Me.chkQuickView.CheckState = CheckState.Unchecked
        Else
            Me.chkQuickView.CheckState = CheckState.Checked
        End If
        Dim lv As ListView = TryCast(sender, ListView)
        QuickView(lv.SelectedItems(0)) 'weird but required, so it applies swap in anychild control had that focus
    End Sub

    Sub QuickView(ByVal item As ListViewItem)
        ' Fills frmQuickView from a row, and only while that window is visible. Dark green rows
        ' get a pale green background and all others a pale white one. The title joins the row
        ' number and the Number cell, as in '12. +15550100'. When the Number cell is not ' - ',
        ' the name box shows the Tag, which is empty for live rows with no handle. The date box
        ' reads the type, then ' on ', then the date text.
        If (bFormClosed) Then
            Exit Sub
        End If
        If frmQuickView.Visible = True Then
            'the following block changes the color scheme within quickview depending on whether its a live or deleted message
            If item.ForeColor = Color.DarkGreen Then
                frmQuickView.txtName.BackColor = Color.Honeydew
                frmQuickView.rtbMessage.BackColor = Color.Honeydew
            Else
                frmQuickView.txtName.BackColor = Color.Snow
                frmQuickView.rtbMessage.BackColor = Color.Snow
            End If
            frmQuickView.Text = item.SubItems(COL_SNO).Text & ". " & item.SubItems(COL_NAME).Text
            'now start to show the name only if a valid name is found or string is not empty
            If item.SubItems(COL_NAME).Text <> " - " Then
                If Not (IsNothing(item.Tag)) Then
                    frmQuickView.txtName.Text = item.Tag.ToString()
                    frmQuickView.txtName.ForeColor = Color.Black
                Else
                    frmQuickView.txtName.Text = ""
                End If
                frmQuickView.txtName.ForeColor = Color.Black

            Else
                frmQuickView.txtName.Text = "Unknown"
                frmQuickView.txtName.ForeColor = Color.LightGray
            End If
            frmQuickView.txtDate.Text = item.SubItems(COL_MSGTYPE).Text 'changes the status of type sent, deleted, unsent etc
            frmQuickView.txtDate.Text &= " on " & item.SubItems(COL_MSGDATE).Text 'changes the time that will show in quick view
            frmQuickView.rtbMessage.Text = item.SubItems(COL_MSG).Text 'changes the message that will show in quick view

        End If
    End Sub

    Private Sub frmRecover_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        ' Keeps frmQuickView docked to this form's right edge while it moves.
        If (bFormClosed) Then
            Exit Sub
        End If
        If frmQuickView.Visible = True Then
            frmQuickView.Left = Me.Left + Me.Width
            frmQuickView.Top = Me.Top
        End If
    End Sub

    Private Sub chkQuickView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQuickView.CheckedChanged
        If (bFormClosed) Then
            Exit Sub
        End If
        ' Checking shows frmQuickView, owned by this form, docked to its right edge and matched in
        ' height, then shows the active list's selection unless that list's Tag is 1. Unchecking
        ' only hides the window, so it keeps its last contents.
        If chkQuickView.CheckState = CheckState.Checked Then
            If frmQuickView.Visible = True Then
                frmQuickView.BringToFront()
            Else
                chkQuickView.BackColor = Color.Snow
                frmQuickView.Show(Me)
                frmQuickView.Left = Me.Left + Me.Width
                frmQuickView.Top = Me.Top
                frmQuickView.Height = Me.Height
            End If
            Dim curView As ListView = GetActiveList(Me.tabPages.SelectedTab.Tag)
            If curView.Tag = 1 Then
                Exit Sub
            End If
            If (curView.SelectedItems.Count <> 0) Then
                QuickView(curView.SelectedItems(0))
            End If
            QuickViewEnsureVisible()
        Else
            chkQuickView.BackColor = Color.White
            frmQuickView.Hide()
        End If
    End Sub

    Private Sub btnExportXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportXLS.Click
        ' Same flow as the TXT export, but it writes CSV through ExportToCSV, and it also needs a
        ' backup selected in frmHome for the suggested name.
        Dim curView As ListView = GetActiveList(Me.tabPages.SelectedTab.Tag)
        If curView.Items.Count = 0 Then
            MsgBox("Nothing found to Export!", MsgBoxStyle.OkOnly, "Export to Excel")
            Exit Sub
        End If
        With Me.dlgSaveFile
            .FileName = frmHome.lvBackupList.SelectedItems(0).SubItems(1).Text & "-" & Me.tabPages.SelectedTab.Tag 'suggest a filename
            .Filter = "All Files (*.*)|*.*" 'filter formatting
            .Title = "Export to Excel"
            .DefaultExt = ".csv"
            .OverwritePrompt = True
            'now show the dialog
            Dim dlgReturnValue As System.Windows.Forms.DialogResult = .ShowDialog
            If dlgReturnValue = Windows.Forms.DialogResult.Abort Or dlgReturnValue = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If IsNothing(.FileName) Then
                Exit Sub
            End If
            If Not ExportToCSV(.FileName, curView) Then
                MsgBox("Could not write " & .FileName, MsgBoxStyle.OkOnly, "Export to Excel")
            End If

        End With
    End Sub

    Private Sub btnExportXLS_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportXLS.MouseEnter
        btnExportXLS.BackgroundImage = My.Resources.iconexcel_hover
    End Sub

    Private Sub btnExportXLS_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportXLS.MouseHover

    End Sub

    Private Sub btnExportXLS_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportXLS.MouseLeave
        btnExportXLS.BackgroundImage = My.Resources.iconexcel
    End Sub

    Private Sub frmRecover_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps frmQuickView as tall as this form, and brings it back on screen after a resize.
        frmQuickView.Height = Me.Height
        QuickViewEnsureVisible()
    End Sub

    Public Sub QuickViewEnsureVisible()
        ' When this form is so wide that frmQuickView would not fit to its right, frmQuickView is
        ' placed at the screen's right edge, on top. With a 1920-pixel screen and a 400-pixel
        ' quick view, a form 1520 or more wide puts it at left 1520.
        Dim screensize As Rectangle = Screen.GetBounds(Me)
        If Me.Width >= (screensize.Width - frmQuickView.Width) Then
            frmQuickView.Left = screensize.Width - frmQuickView.Width
            frmQuickView.Top = Me.Top
            frmQuickView.BringToFront()
        End If
    End Sub

    Private Sub bwCompare_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwCompare.DoWork
        ' Keeps each deleted row whose message text matches no live row's text exactly, case
        ' included: deleted 'ok' is dropped when a live row reads 'ok', but kept against 'OK'.
        ' Kept rows are renumbered from 1 in scan order. Each deleted row is tested against every
        ' live row. bwDeleted's completion waits for bwLive to finish before starting this worker,
        ' since liveListCache is read here.
        Dim CompareIndex As Integer = 0
        Dim CompareDeletedList As New ListView
        If (TypeOf e.Argument Is ListView) Then
            Dim DelList As ListView
            DelList = CType(e.Argument, ListView)
            CompareIndex = 1
            For ctr As Integer = 0 To DelList.Items.Count - 1
                Dim I As Integer
                Dim clonedItem As ListViewItem = CopyItem(DelList.Items(ctr))
                If (bwCompare.CancellationPending) Then
                    e.Cancel = True
                End If
                Dim bFound As Boolean = False
                For I = 0 To liveListCache.Items.Count - 1
                    If (clonedItem.SubItems(COL_MSG).Text = liveListCache.Items(I).SubItems(COL_MSG).Text) Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not (bFound) Then
                    clonedItem.Text = CompareIndex.ToString()
                    CompareIndex += 1
                    CompareDeletedList.Items.Add(clonedItem)
                End If
            Next
        End If
        e.Result = CompareDeletedList
    End Sub

    Private Sub bwCompare_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwCompare.RunWorkerCompleted
        Dim totalDeleted As UInteger
        ' Stops elapsed-time updates; elapsed keeps its last value for the status text.
        Timer1.Enabled = False

        Try

            If (e.Cancelled = True) Then
                lblStatus.Text = "User Cancelled Recovery!"
            ElseIf e.Error IsNot Nothing Then
                lblStatus.Text = "Error: " & e.Error.Message
            Else
                If e.Result IsNot Nothing Then
                    lblDelPercent.Text = "Loading..."
                    lblDelPercent.Refresh()
                    Me.Cursor = Cursors.WaitCursor
                    lvDeleted.BeginUpdate()
                    lvDeleted.Items.Clear()
                    If (TypeOf e.Result Is ListView) Then
                        Dim DeleteList As ListView
                        DeleteList = CType(e.Result, ListView)
                        totalDeleted = DeleteList.Items.Count
                        For ctr As Integer = 0 To DeleteList.Items.Count - 1
                            Dim clonedItem As ListViewItem = CopyItem(DeleteList.Items(ctr))
                            clonedItem.Tag = DeleteList.Items(ctr).Tag
                            ' In the trial version only the first TRAIL_MSG_COUNT rows are shown,
                            ' while totalDeleted keeps the full count for the status text, as in
                            ' 'Showing 5 out of 40 deleted messages.'
                            If Not (frmHome.TRAIL_VERSION) Or ((frmHome.TRAIL_VERSION) And lvDeleted.Items.Count < frmHome.TRAIL_MSG_COUNT) Then
                                lvDeleted.Items.Add(clonedItem)
                            End If
                        Next
                    End If
                    stabDeleted.Text = "Deleted (" & (lvDeleted.Items.Count).ToString() & ")"
                    If lvDeleted.Items.Count = 0 Then
                        lblStatus.Text = "No deleted traces found"
                        lvDeleted.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                    Else
                        lvDeleted.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                        lvDeleted.Items(0).Selected = True
                        If (frmHome.TRAIL_VERSION) Then
                            lblStatus.Text = "Showing " & (lvDeleted.Items.Count).ToString() & " out of " & totalDeleted.ToString & " deleted message" & IIf(totalDeleted > 1, "s.", ".")
                        Else
                            ' The unit is the largest one whose whole part is nonzero, since each
                            ' later test overrides the earlier one. 90.5 seconds gives
                            ' TotalSeconds 90, then TotalMinutes 1.508, so the text reads '1.51
                            ' Minutes!'. The millisecond test uses the Milliseconds component, so
                            ' an exact whole second skips that step.
                            Dim recover_time As String = ""
                            If (Int(elapsed.Milliseconds) <> 0) Then
                                recover_time = FormatNumber(elapsed.TotalMilliseconds, 2) & " " & "Milliseconds!"
                            End If
                            If (Int(elapsed.TotalSeconds) <> 0) Then
                                recover_time = FormatNumber(elapsed.TotalSeconds, 2) & " " & "Seconds!"
                            End If

                            If (Int(elapsed.TotalMinutes) <> 0) Then
                                recover_time = FormatNumber(elapsed.TotalMinutes, 2) & " " & "Minutes!"
                            End If

                            If (Int(elapsed.TotalHours) <> 0) Then
                                recover_time = FormatNumber(elapsed.TotalHours, 2) & " " & "Hours!"
                            End If

                            If (Int(elapsed.TotalDays) <> 0) Then
                                recover_time = FormatNumber(elapsed.TotalDays, 2) & " " & "Days!"
                            End If
                            lblStatus.Text = "Recovered " & lvDeleted.Items.Count & " messages in approx. " & recover_time
                        End If


                    End If
                    lvDeleted.EndUpdate()
                End If
            End If

            ' Reading e.Result after a cancel or an error raises an exception, which the Catch
            ' swallows, so the merge starts only after a successful compare.
            bwMerge.RunWorkerAsync(e.Result)

        Catch ex As Exception

        End Try

        ShowDeletedProgress(False)
        'Call with quick view on
        chkQuickView.CheckState = CheckState.Checked
        ' The first row of lvDeleted was selected when the list was filled, so SelectedItems(0) is
        ' that row.
        If lvDeleted.Items.Count > 0 Then QuickView(lvDeleted.SelectedItems(0))
        Me.Cursor = Cursors.Default
    End Sub

    'Deleted ItemActivate
    Private Sub lvDeleted_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDeleted.ItemActivate

        ' Activating a row by Enter or double-click shows the first selected row in QuickView.
        Dim lv As ListView = TryCast(sender, ListView)
        QuickView(lv.SelectedItems(0)) 'weird but required, so it applies swap in anychild control had that focus

    End Sub

    ''' <summary>
    ''' One handle record from bwContacts_DoWork. The *_len fields hold decoded lengths and the
    ''' string fields the text read with them; phonenum is Nothing when the bytes failed
    ''' IsValidServiceNumber.
    ''' </summary>
    Structure IOS6CONTACTS
        Dim block_len As Integer
        Dim handleid As Integer
        Dim header_len As Integer
        Dim phonenum_len As Integer
        Dim country_len As Integer
        Dim servicecenter_len As Integer
        Dim phonenumid_len As Integer

        'actual values
        Dim phonenum As String
        Dim country As String
        Dim servicecenter As String
        Dim phonenumid As String

    End Structure
    ''' <summary>
    ''' One candidate from the raw message scans. Value fields pair with *_len fields that say how
    ''' many bytes they take; _date holds display text or '-', and is_from_me 1 marks a sent
    ''' message.
    ''' </summary>
    Structure IOS6DB
        Dim ROWID As Integer
        Dim ROWID_len As Integer
        Dim guid As String
        Dim guid_len As Integer
        Dim text As String
        Dim text_len As Integer
        Dim replace As Integer
        Dim replace_len As Integer
        Dim service_center As String
        Dim service_center_len As Integer
        Dim handle_id As Integer
        Dim handle_id_len As Integer
        Dim subject As String
        Dim subject_len As Integer
        Dim country As String
        Dim country_len As Integer
        Dim attributedBody() As Byte
        Dim attributedBody_len As Integer
        Dim version As Integer
        Dim version_len As Integer
        Dim type As Integer
        Dim type_len As Integer
        Dim service As String
        Dim service_len As Integer
        Dim account As String
        Dim account_len As Integer
        Dim account_guid As String
        Dim account_guid_len As Integer
        Dim _error As Integer
        Dim _error_len As Integer
        Dim _date As String
        Dim _date_len As Integer
        Dim date_read As String
        Dim date_read_len As Integer
        Dim date_delivered As String
        Dim date_delivered_len As Integer
        Dim is_delivered As Integer
        Dim is_delivered_len As Integer
        Dim is_finished As Integer
        Dim is_finished_len As Integer
        Dim is_emote As Integer
        Dim is_emote_len As Integer
        Dim is_from_me As Integer
        Dim is_from_me_len As Integer
        Dim is_empty As Integer
        Dim is_delayed As Integer
        Dim is_auto_reply As Integer
        Dim is_prepared As Integer
        Dim is_read As Integer
        Dim is_system_message As Integer
        Dim is_sent As Integer
        Dim has_dd_results As Integer
        Dim is_service_message As Integer
        Dim is_forward As Integer
        Dim was_downgraded As Integer
        Dim is_archive As Integer
        Dim cache_has_attachments As Integer
        Dim cache_roomnames As String
        Dim cache_roomnames_len As Integer
        Dim was_data_detected As Integer
        Dim was_deduplicated As Integer
    End Structure
End Class
