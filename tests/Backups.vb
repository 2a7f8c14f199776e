Imports System.Data.SQLite

''' <summary>
''' Makes backup folders on disk the way a phone backup lays them out: a folder per device holding
''' sms.db, Info.plist and, where asked, Contacts.sqlitedb.
''' </summary>
Module Backups
    ''' <summary>
    ''' Each call makes a new folder under the temp path with a GUID in its name ("N" gives 32 hex
    ''' digits without dashes), so no two tests share backups or see each other's files.
    ''' </summary>
    Function NewRoot() As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "ismsr-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        Return root
    End Function

    ''' <summary>
    ''' Makes root\folder, creating any missing parent folders on the way, and returns its full
    ''' path. It writes no sms.db, so callers add one, either a real database or a plain file.
    ''' </summary>
    Function NewBackup(ByVal root As String, ByVal folder As String, ByVal plistKeys As String) As String
        Dim dir As String = Path.Combine(root, folder)
        Directory.CreateDirectory(dir)
        ' Only Nothing skips the plist; an empty string still writes a plist with an empty dict.
        If plistKeys IsNot Nothing Then
            ' plistKeys goes into the dict as given, so it must already be key/value XML, as in
            ' "<key>Device Name</key><string>Test Phone</string>".
            File.WriteAllText(Path.Combine(dir, "Info.plist"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                "<!DOCTYPE plist PUBLIC ""-//Apple//DTD PLIST 1.0//EN"" ""http://www.apple.com/DTDs/PropertyList-1.0.dtd"">" & vbLf &
                "<plist version=""1.0""><dict>" & plistKeys & "</dict></plist>")
        End If
        Return dir
    End Function

    ''' <summary>
    ''' Opens the SQLite file, which is created if it does not exist, and runs the statements in
    ''' order on one connection. There is no transaction, so each statement commits on its own, and
    ''' a failing one throws after the earlier ones have been applied.
    ''' </summary>
    Sub Sql(ByVal dbFile As String, ByVal ParamArray statements() As String)
        Using con As New SQLiteConnection("Data Source=" & dbFile)
            con.Open()
            For Each statement As String In statements
                Using cmd As New SQLiteCommand(statement, con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub
End Module

''' <summary>
''' The message tables of the two layouts, in the column order the raw scanners follow, with rows
''' inserted and then some deleted so their bytes stay in the file.
''' </summary>
Module SmsDatabases
    ''' <summary>
    ''' The insert in MakeIOS5 fills only address, date, text, flags, country and read, so every
    ''' other column of each row stays NULL.
    ''' </summary>
    Const IOS5_TABLE As String = "CREATE TABLE message (ROWID INTEGER PRIMARY KEY AUTOINCREMENT, address TEXT, date INTEGER, text TEXT, flags INTEGER, replace INTEGER, svc_center TEXT, group_id INTEGER, association_id INTEGER, height INTEGER, UIFlags INTEGER, version INTEGER, subject TEXT, country TEXT, headers BLOB, recipients BLOB, read INTEGER)"
    ''' <summary>
    ''' Two CREATE statements joined by ";" so that MakeIOS6 can split them apart. No statement may
    ''' hold a semicolon of its own. guid is UNIQUE NOT NULL, so each inserted message needs a new
    ''' one.
    ''' </summary>
    Const IOS6_TABLES As String = "CREATE TABLE handle (ROWID INTEGER PRIMARY KEY AUTOINCREMENT UNIQUE, id TEXT NOT NULL, country TEXT, service TEXT NOT NULL, uncanonicalized_id TEXT);" &
        "CREATE TABLE message (ROWID INTEGER PRIMARY KEY AUTOINCREMENT, guid TEXT UNIQUE NOT NULL, text TEXT, replace INTEGER DEFAULT 0, service_center TEXT, handle_id INTEGER DEFAULT 0, subject TEXT, country TEXT, attributedBody BLOB, version INTEGER DEFAULT 0, type INTEGER DEFAULT 0, service TEXT, account TEXT, account_guid TEXT, error INTEGER DEFAULT 0, date INTEGER, date_read INTEGER, date_delivered INTEGER, is_delivered INTEGER DEFAULT 0, is_finished INTEGER DEFAULT 0, is_emote INTEGER DEFAULT 0, is_from_me INTEGER DEFAULT 0, is_empty INTEGER DEFAULT 0, is_delayed INTEGER DEFAULT 0, is_auto_reply INTEGER DEFAULT 0, is_prepared INTEGER DEFAULT 0, is_read INTEGER DEFAULT 0, is_system_message INTEGER DEFAULT 0, is_sent INTEGER DEFAULT 0, has_dd_results INTEGER DEFAULT 0, is_service_message INTEGER DEFAULT 0, is_forward INTEGER DEFAULT 0, was_downgraded INTEGER DEFAULT 0, is_archive INTEGER DEFAULT 0, cache_has_attachments INTEGER DEFAULT 0, cache_roomnames TEXT, was_data_detected INTEGER DEFAULT 0, was_deduplicated INTEGER DEFAULT 0)"

    ''' <summary>Rows are (number, seconds since 1970, text, flags); rows numbered in deleted are deleted.</summary>
    Sub MakeIOS5(ByVal dir As String, ByVal rows As Object()(), ByVal ParamArray deleted() As Integer)
        Dim statements As New List(Of String) From {"PRAGMA secure_delete=OFF", IOS5_TABLE}
        For Each r As Object() In rows
            ' r is passed as the format arguments, so r(0) is the address, r(1) the date, r(2) the
            ' text and r(3) the flags. Values are pasted into quoted literals, so text must not
            ' contain a single quote.
            statements.Add(String.Format("INSERT INTO message (address, date, text, flags, country, read) VALUES ('{0}', {1}, '{2}', {3}, 'us', 1)", r))
        Next
        ' The deletes run after all the inserts. On a new table ROWIDs follow insert order from 1,
        ' so deleted 3 removes the third row. The file must not already hold a message table,
        ' because CREATE TABLE would then fail.
        Sql(Path.Combine(dir, "sms.db"), statements.Concat(deleted.Select(Function(id) "DELETE FROM message WHERE ROWID=" & id)).ToArray())
    End Sub

    ''' <summary>Handles are phone numbers; rows are (handle ROWID, seconds since 2001, text, is_from_me).</summary>
    Sub MakeIOS6(ByVal dir As String, ByVal handleNumbers() As String, ByVal rows As Object()(), ByVal ParamArray deleted() As Integer)
        Dim statements As New List(Of String) From {"PRAGMA secure_delete=OFF"}
        ' Each piece becomes its own statement; splitting on ";" gives the handle table first and
        ' then the message table.
        statements.AddRange(IOS6_TABLES.Split(";"c))
        ' Handles get ROWIDs 1, 2 and so on in array order, which is what a row's r(0) refers to.
        ' With {"+15550100", "+15550199"}, handle 2 is the second number.
        statements.AddRange(handleNumbers.Select(Function(h) "INSERT INTO handle (id, country, service) VALUES ('" & h & "', 'us', 'SMS')"))
        For Each r As Object() In rows
            ' Format index {4} is a new uppercase GUID for the unique guid column, while r(0) to
            ' r(3) fill handle_id, date, text and is_from_me.
            statements.Add(String.Format("INSERT INTO message (guid, handle_id, date, text, is_from_me, attributedBody, version, service, account, account_guid, date_read, date_delivered, is_delivered, is_finished) " &
                "VALUES ('{4}', {0}, {1}, '{2}', {3}, randomblob(80), 10, 'SMS', 'p:0', 'AAAAAAAA-AAAA-AAAA-AAAA-AAAAAAAAAAAA', 0, 0, 1, 1)", r(0), r(1), r(2), r(3), Guid.NewGuid().ToString().ToUpper()))
        Next
        ' Deletes run last, with ROWIDs counted in row order exactly as in MakeIOS5.
        Sql(Path.Combine(dir, "sms.db"), statements.Concat(deleted.Select(Function(id) "DELETE FROM message WHERE ROWID=" & id)).ToArray())
    End Sub

    ''' <summary>
    ''' Writes one person with ROWID 1 and one multivalue row that links number to that person.
    ''' Because the tables are created each time, this can be called only once per folder.
    ''' </summary>
    Sub MakeContacts(ByVal dir As String, ByVal first As String, ByVal last As String, ByVal number As String)
        Sql(Path.Combine(dir, "Contacts.sqlitedb"),
            "CREATE TABLE ABPerson (ROWID INTEGER PRIMARY KEY, First TEXT, Last TEXT)",
            "CREATE TABLE ABMultivalue (UID INTEGER PRIMARY KEY, record_id INTEGER, value TEXT)",
            "INSERT INTO ABPerson VALUES (1, '" & first & "', '" & last & "')",
            "INSERT INTO ABMultivalue VALUES (1, 1, '" & number & "')")
    End Sub
End Module
