' Stand-in for System.Data.OleDb's OleDbCommand, OleDbParameter, OleDbParameterCollection and OleDbType with the
' Jet OLE DB provider: the command's Jet SQL is translated and run by JetSql; parameters bind by position.
Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            Me.Transaction = transaction
        End Sub

        ' The rows are read at once, so the reader holds no lock on the file while it is open.
        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Run())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Run().Affected
        End Function

        Friend Function Run() As JetResult
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Try
                ' The command's Transaction is never looked at here; the real OleDbCommand throws
                ' InvalidOperationException when its connection has a pending transaction and
                ' Transaction is not set to it.
                Return JetSql.Execute(Connection, CommandText, Parameters.List)
            Catch ex As OleDbException
                Throw
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Property Size As Integer
        Public Property Value As Object

        ''' <summary>
        ''' No type is inferred from value, so OleDbType stays VarWChar; the real parameter infers
        ''' OleDbType from the value's type.
        ''' </summary>
        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer)
            Me.New(name, dataType)
            Me.Size = size
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function Add(value As OleDbParameter) As OleDbParameter
            List.Add(value)
            Return value
        End Function

        Public Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function Add(name As String, dataType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As OleDbParameter
            Get
                Return List(index)
            End Get
        End Property
    End Class

    ' The OLE DB type codes the program uses, as System.Data.OleDb numbers them.
    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        VarChar = 200
        VarWChar = 202
    End Enum

End Namespace
