' Stand-in for System.Data.OleDb's OleDbDataReader and OleDbDataAdapter with the Jet OLE DB provider: the reader
' walks the rows a command read; the adapter fills a DataTable from its select command.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Inherits DbDataReader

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

        Public Overrides Function Read() As Boolean
            If _row < Res.Rows.Count Then _row += 1
            Return _row < _r.Rows.Count
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return Res.Rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return Res.Names.Length
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return Row(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return Row(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = Array.FindIndex(Res.Names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return Res.Names(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return Row(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            Array.Copy(Row, values, n)
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf Row(ordinal) Is DBNull
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return Res.Types(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return GetFieldType(ordinal).Name
        End Function

        Public Overrides Sub Close()
            _r = Nothing
        End Sub

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _r Is Nothing
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return If(_r Is Nothing, -1, _r.Affected)
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ' Enough of the schema for DataTable.Load.
        Public Overrides Function GetSchemaTable() As DataTable
            Dim t As New DataTable("SchemaTable")
            t.Columns.Add("ColumnName", GetType(String))
            t.Columns.Add("ColumnOrdinal", GetType(Integer))
            t.Columns.Add("ColumnSize", GetType(Integer))
            t.Columns.Add("DataType", GetType(Type))
            t.Columns.Add("AllowDBNull", GetType(Boolean))
            t.Columns.Add("IsKey", GetType(Boolean))
            t.Columns.Add("IsUnique", GetType(Boolean))
            t.Columns.Add("IsAutoIncrement", GetType(Boolean))
            t.Columns.Add("IsReadOnly", GetType(Boolean))
            For i = 0 To FieldCount - 1
                t.Rows.Add(GetName(i), i, -1, GetFieldType(i), True, False, False, False, False)
            Next
            Return t
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(Row(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(Row(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(Row(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(Row(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(Row(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(Row(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(Row(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return New Guid(Row(ordinal).ToString)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(Row(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(Row(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(Row(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(Row(ordinal))
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ' Adds the selected rows to table, converting each value to its column's type and adding columns the
        ' table lacks; opens and closes the connection if it was closed.
        Public Function Fill(table As DataTable) As Integer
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
