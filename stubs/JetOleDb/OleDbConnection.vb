' Stand-in for System.Data.OleDb's OleDbConnection, OleDbTransaction and OleDbException with the Jet OLE DB
' provider (Microsoft.Jet.OLEDB.4.0): the connection opens the ".mdb" named by Data Source as an SQLite file.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend Db As SqliteConnection, Tx As SqliteTransaction

        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ' The Data Source of a Jet connection string, backslashes read as slashes; other keys are ignored.
        Friend Shared Function PathOf(cs As String) As String
            For Each part In cs.Split(";"c)
                Dim k = part.IndexOf("="c)
                If k > 0 AndAlso part.Substring(0, k).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(k + 1).Trim().Trim(""""c).Replace("\"c, "/"c)
                End If
            Next
            Return ""
        End Function

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim path = PathOf(ConnectionString)
            If Not IO.File.Exists(path) Then Throw New OleDbException("Could not find file '" & path & "'.")
            ' Jet opens a file marked read-only for reading only; SQLite would still write to it as root.
            Dim cs = "Data Source=" & path & ";Version=3;Pooling=False;Default Timeout=5"
            If New IO.FileInfo(path).IsReadOnly Then cs &= ";Read Only=True"
            Dim c As New SqliteConnection(cs)
            Try
                c.Open()
            Catch ex As Exception
                c.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Db = c
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Return
            If Tx IsNot Nothing Then
                Try
                    Tx.Rollback()
                Catch
                End Try
                Tx = Nothing
            End If
            Db.Dispose()
            Db = Nothing
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            If Db Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection.")
            If Tx IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            ' Deferred, as Jet takes no lock until it writes.
            Tx = Db.BeginTransaction(IsolationLevel.ReadCommitted)
            Return New OleDbTransaction(Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Private _cn As OleDbConnection

        Friend Sub New(cn As OleDbConnection)
            _cn = cn
        End Sub

        Public Sub Commit()
            Done().Commit()
        End Sub

        Public Sub Rollback()
            Dim t = Done()
            Try
                t.Rollback()
            Catch ex As SqliteException
                ' SQLite has already rolled the transaction back after the error.
            End Try
        End Sub

        Private Function Done() As SqliteTransaction
            If _cn Is Nothing OrElse _cn.Tx Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Dim t = _cn.Tx
            _cn.Tx = Nothing
            _cn = Nothing
            Return t
        End Function
    End Class

    ' What Jet refuses: a missing table or saved query, bad SQL, a read-only file, a missing parameter value.
    Public Class OleDbException
        Inherits Runtime.InteropServices.ExternalException

        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
