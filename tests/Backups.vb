Imports System.Data.SQLite

''' <summary>
''' Makes backup folders on disk the way a phone backup lays them out: a folder per device holding
''' sms.db, Info.plist and, where asked, Contacts.sqlitedb.
''' </summary>
Module Backups
    Function NewRoot() As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "ismsr-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        Return root
    End Function

    Function NewBackup(ByVal root As String, ByVal folder As String, ByVal plistKeys As String) As String
        Dim dir As String = Path.Combine(root, folder)
        Directory.CreateDirectory(dir)
        If plistKeys IsNot Nothing Then
            File.WriteAllText(Path.Combine(dir, "Info.plist"), "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                "<!DOCTYPE plist PUBLIC ""-//Apple//DTD PLIST 1.0//EN"" ""http://www.apple.com/DTDs/PropertyList-1.0.dtd"">" & vbLf &
                "<plist version=""1.0""><dict>" & plistKeys & "</dict></plist>")
        End If
        Return dir
    End Function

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
