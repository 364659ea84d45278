' Stand-in for JRO (Microsoft Jet and Replication Objects): JetEngine.CompactDatabase, which writes
' a compacted copy of an Access file (a SQLite file here) into a new file.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine
        Inherits Jet.ComObject

        Shared Sub New()
            ExtensibleClassFactory.RegisterObjectCreationCallback(AddressOf Jet.CreateUnknown)
        End Sub

        ''' <summary>The destination file must not exist yet; the source stays as it is.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim sDestination As String = Jet.FileFromConnectionString(Destconnection)
            If File.Exists(sDestination) Then Throw New IOException("Die Datei existiert bereits: " & sDestination)
            Using oConnection As SqliteConnection = Jet.OpenFile(SourceConnection, False)
                Using oCommand As New SqliteCommand("VACUUM INTO @file", oConnection)
                    oCommand.Parameters.Add(New SqliteParameter("@file", sDestination))
                    oCommand.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
