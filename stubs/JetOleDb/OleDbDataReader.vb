' Stand-in for System.Data.OleDb's OleDbDataReader and OleDbDataAdapter with the Jet OLE DB provider: the reader
' walks the rows a command read; the adapter fills a DataTable from its select command.

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Unlike the real OleDbDataReader, this class implements no IDisposable, so it cannot sit in a
    ''' Using block, and Close only drops the rows.
    ''' </summary>
    Public Class OleDbDataReader

        Private _r As JetResult, _row As Integer = -1

        Friend Sub New(r As JetResult)
            _r = r
        End Sub

        Private ReadOnly Property Res As JetResult
            Get
                If _r Is Nothing Then Throw New InvalidOperationException("Invalid attempt to call when reader is closed.")
                Return _r
            End Get
        End Property

        Private ReadOnly Property Row As Object()
            Get
                If _row < 0 OrElse _row >= Res.Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return _r.Rows(_row)
            End Get
        End Property

        Public Function Read() As Boolean
            If _row < Res.Rows.Count Then _row += 1
            Return _row < _r.Rows.Count
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Res.Rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return Res.Names.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return Row(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Row(GetOrdinal(name))
            End Get
        End Property

        Private Function GetOrdinal(name As String) As Integer
            Dim i = Array.FindIndex(Res.Names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Sub Close()
            _r = Nothing
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ' Adds the selected rows to table, converting each value to its column's type and adding columns the
        ' table lacks; opens and closes the connection if it was closed.
        Public Function Fill(table As DataTable) As Integer
            ' A SelectCommand left as Nothing gives a NullReferenceException here, where the real
            ' adapter throws InvalidOperationException.
            Dim cn = SelectCommand.Connection, opened = cn.State = ConnectionState.Closed
            If opened Then cn.Open()
            Try
                Dim r = SelectCommand.Run(), map(r.Names.Length - 1) As DataColumn
                For i = 0 To map.Length - 1
                    map(i) = If(table.Columns(r.Names(i)), table.Columns.Add(r.Names(i), r.Types(i)))
                Next
                table.BeginLoadData()
                For Each row In r.Rows
                    Dim vals(table.Columns.Count - 1) As Object
                    For i = 0 To map.Length - 1
                        Dim v = row(i), ty = map(i).DataType
                        vals(map(i).Ordinal) = If(TypeOf v Is DBNull OrElse ty Is GetType(Object) OrElse ty Is v.GetType(), v, Convert.ChangeType(v, ty))
                    Next
                    table.LoadDataRow(vals, True)
                Next
                table.EndLoadData()
                Return r.Rows.Count
            Finally
                If opened Then cn.Close()
            End Try
        End Function
    End Class

End Namespace
