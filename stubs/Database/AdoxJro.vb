' Stand-in for the COM libraries ADOX (Microsoft ADO Ext. for DDL and Security: Catalog.Create)
' and JRO (Jet and Replication Objects: JetEngine.CompactDatabase), over the SQLite engine of
' SqliteEngine.vb: the file a Jet connection string names holds an SQLite database.
Namespace Global.ADOX
    Public Class Catalog
        ' Creates the empty database file the connection string names.
        Public Function Create(ByVal ConnectString As String) As Object
            SqliteStandIn.Engine.CreateFile(ConnectString)
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Global.JRO
    Public Class JetEngine
        ' Writes a compacted copy of the source database to the destination file, which must not exist.
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            SqliteStandIn.Engine.CopyFile(SourceConnection, Destconnection)
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class
End Namespace
