' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0): the part that turns the Jet SQL the program
' sends into SQLite SQL and runs it through Mono.Data.Sqlite. A ".mdb" file is an SQLite file:
'  - tables are SQLite tables; Jet types are kept as declared types: TEXT(n) COLLATE NOCASE, LONGTEXT COLLATE NOCASE
'    (Memo), DATETIME (text 'yyyy-MM-dd HH:mm:ss'), INTEGER (Long), YESNO NOT NULL DEFAULT 0 (True is -1),
'    CURRENCY; a COUNTER is INTEGER PRIMARY KEY AUTOINCREMENT; named keys, relationships and indexes as written;
'  - saved queries (CREATE PROCEDURE) are rows of the table jet_queries (name, sql) holding the Jet text, which is
'    translated when a statement uses the query (as a WITH table of that statement).
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Enum TK
        Word
        Name
        Str
        Num
        DateLit
        Param
        Op
    End Enum

    Friend Class JetTok
        Public Kind As TK, Text As String, Finish As Integer

        ' True for a bare word or an operator spelled as one of words, ignoring case.
        Public Function W(ParamArray words() As String) As Boolean
            If Kind <> TK.Word AndAlso Kind <> TK.Op Then Return False
            For Each x In words
                If String.Equals(Text, x, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
    End Class

    ' One output column of a table, a saved query or a SELECT. Type is the Jet type: T text, D date, B yes/no,
    ' L long, C currency, F double, "" an expression. Base/BaseCol name the table column it comes straight from.
    Friend Class JetCol
        Public Name As String, Type As String = "", Sql As String, Base As String, BaseCol As String
        Public Src As String, TokS As Integer = -1, TokE As Integer = -1
    End Class

    ' A table or saved query in a FROM clause. Subst: references are replaced by the query's own expressions
    ' (a saved query that is the target of INSERT, UPDATE or DELETE).
    Friend Class JetSource
        Public Name As String, Cols As List(Of JetCol), Subst As Boolean, IsQuery As Boolean

        Public Function Find(n As String) As JetCol
            Return Cols.Find(Function(c) String.Equals(c.Name, n, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Friend Class JetScope
        Public Parent As JetScope, Srcs As New List(Of JetSource), Aliases As List(Of JetCol)

        Public Sub New(p As JetScope)
            Parent = p
        End Sub
    End Class

    ' One SELECT of a UNION, or the row source of an INSERT/UPDATE/DELETE.
    Friend Class JetArm
        Public Scope As JetScope, Cols As New List(Of JetCol), Sql As String
        Public Tables As New List(Of String), Conds As New List(Of String), Updatable As Boolean = True, Unnamed As Integer
    End Class

    Friend Class JetResult
        Public Names As String() = {}, Types As Type() = {}, Rows As New List(Of Object()), Affected As Integer = -1

        Public Sub Load(c As SqliteCommand)
            Using r = c.ExecuteReader()
                Dim n = r.FieldCount, jt(n - 1) As String
                ReDim Names(n - 1)
                ReDim Types(n - 1)
                For i = 0 To n - 1
                    Names(i) = r.GetName(i)
                    jt(i) = JetSql.JetType(r.GetDataTypeName(i))
                Next
                While r.Read()
                    Dim row(n - 1) As Object
                    For i = 0 To n - 1
                        row(i) = JetSql.Value(r, i, jt(i))
                    Next
                    Rows.Add(row)
                End While
                For i = 0 To n - 1
                    Types(i) = JetSql.ClrType(jt(i))
                    If Types(i) Is Nothing Then
                        Dim k = i, v = Rows.Select(Function(x) x(k)).FirstOrDefault(Function(x) Not TypeOf x Is DBNull)
                        Types(i) = If(v Is Nothing, GetType(String), v.GetType())
                    End If
                Next
            End Using
        End Sub
    End Class

    Friend Class JetSql
        Const Catalog As String = "jet_queries"
        ''' <summary>
        ''' Some Jet words are not in this set and are no column, so they take other paths here than
        ''' in Jet. BETWEEN, TOP and DISTINCTROW become parameters, and EXISTS ( ... ) is treated as
        ''' an undefined function, while Jet reads all four as SQL.
        ''' </summary>
        Shared ReadOnly Keywords As New HashSet(Of String)(Split("SELECT DISTINCT ALL FROM WHERE GROUP BY HAVING ORDER ASC DESC " &
            "UNION AS ON INNER LEFT RIGHT OUTER JOIN AND OR NOT IS NULL IN LIKE TRUE FALSE INSERT " &
            "INTO VALUES UPDATE SET DELETE CONSTRAINT PRIMARY KEY FOREIGN REFERENCES UNIQUE DEFAULT"), StringComparer.OrdinalIgnoreCase)
        Shared ReadOnly CanonRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")

        ReadOnly Db As SqliteConnection, Tx As SqliteTransaction
        ReadOnly Prm As New List(Of String())          ' per SQLite parameter @pN: {Jet name or Nothing for ?, type hint}
        ReadOnly Ctes As New List(Of String)
        ReadOnly QCols As New Dictionary(Of String, List(Of JetCol))(StringComparer.OrdinalIgnoreCase)
        ReadOnly TCols As New Dictionary(Of String, List(Of JetCol))(StringComparer.OrdinalIgnoreCase)
        ReadOnly Busy As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim HasCatalog As Boolean?

        Sub New(db As SqliteConnection, tx As SqliteTransaction)
            Me.Db = db
            Me.Tx = tx
        End Sub

        Friend Shared Function Execute(cn As OleDbConnection, text As String, values As IList(Of OleDbParameter)) As JetResult
            Return New JetSql(cn.Db, cn.Tx).Statement(Tokenize(text), text, values)
        End Function

#Region "Statements"

        Function Statement(t As List(Of JetTok), text As String, values As IList(Of OleDbParameter)) As JetResult
            If t.Count > 0 Then
                Select Case t(0).Text.ToUpperInvariant
                    Case "SELECT" : Return Run(SelectSql(t, 0, t.Count, Nothing, New List(Of JetCol)), values, True)
                    Case "INSERT" : Return Run(InsertSql(t), values, False)
                    Case "UPDATE" : Return Run(UpdateSql(t), values, False)
                    Case "DELETE" : Return Run(DeleteSql(t), values, False)
                    Case "EXEC"
                        Dim body = QueryText(t(1).Text)
                        If body Is Nothing Then Throw NotFound(t(1).Text)
                        Return Statement(Tokenize(body), body, values)
                    Case "CREATE", "DROP", "ALTER"
                        Exec("SAVEPOINT jet")
                        Try
                            Ddl(t, text)
                        Catch
                            Try
                                Exec("ROLLBACK TO jet")
                            Catch
                            End Try
                            Throw
                        Finally
                            Try
                                Exec("RELEASE jet")
                            Catch
                            End Try
                        End Try
                        Return New JetResult
                End Select
            End If
            Throw Err("Invalid SQL statement; expected 'DELETE', 'INSERT', 'PROCEDURE', 'SELECT', or 'UPDATE'.")
        End Function

        Function Run(sql As String, values As IList(Of OleDbParameter), rows As Boolean) As JetResult
            If Ctes.Count > 0 Then sql = "WITH " & String.Join(", ", Ctes) & " " & sql
            Using c = Cmd(sql)
                For k = 0 To Prm.Count - 1
                    If k >= values.Count Then Throw Err("No value given for one or more required parameters.")
                    c.Parameters.AddWithValue("@p" & k, BindValue(values(k), Prm(k)(1)))
                Next
                Dim r As New JetResult
                If rows Then r.Load(c) Else r.Affected = c.ExecuteNonQuery()
                Return r
            End Using
        End Function

        Function InsertSql(t As List(Of JetTok)) As String
            Dim i = 3, cols = TableCols(t(2).Text)
            If cols Is Nothing Then cols = Target(t, 2, 3).Scope.Srcs(0).Cols
            Dim tgt As New List(Of JetCol), table As String = Nothing
            Dim names = cols.Select(Function(c) c.Name).ToList()
            If t(i).W("(") Then
                Dim j = Match(t, i)
                names = Parts(t, i + 1, j).Select(Function(r) t(r(0)).Text).ToList()
                i = j + 1
            End If
            For Each n In names
                Dim c = cols.Find(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
                If c Is Nothing OrElse c.Base Is Nothing OrElse (table IsNot Nothing AndAlso Not Same(table, c.Base)) Then
                    Throw Err("Cannot update '" & n & "'; field not updateable.")
                End If
                table = c.Base
                tgt.Add(c)
            Next
            Dim head = "INSERT INTO " & Br(table) & " (" & String.Join(", ", tgt.Select(Function(c) Br(c.BaseCol))) & ") "
            If t(i).W("VALUES") Then
                Dim vals = Parts(t, i + 2, Match(t, i + 1)), sc As New JetScope(Nothing)
                If vals.Count <> tgt.Count Then Throw Err("Number of query values and destination fields are not the same.")
                Return head & "VALUES (" & String.Join(", ", vals.Select(Function(r, k) Store(tgt(k).Type, Expr(t, r(0), r(1), sc), t, r(0), r(1)))) & ")"
            End If
            Return head & SelectSql(t, i, t.Count, Nothing, New List(Of JetCol),
                                    Function(k, c) If(k < tgt.Count, Store(tgt(k).Type, c.Sql, t, c.TokS, c.TokE), c.Sql))
        End Function

        Function UpdateSql(t As List(Of JetTok)) As String
            Dim s = Find(t, 1, t.Count, "SET"), w = Find(t, s, t.Count, "WHERE")
            Dim r = Target(t, 1, s), table As String = Nothing, sets As New List(Of String)
            For Each a In Parts(t, s + 1, w)
                Dim eq = Find(t, a(0), a(1), "=")
                Dim c = ColRef(t, a(0), eq, r.Scope)
                ' Here only one base table can take the SET assignments, and a second table is
                ' rejected as not updateable. Jet can set columns of several tables joined in one
                ' UPDATE.
                If c Is Nothing OrElse c.Base Is Nothing OrElse (table IsNot Nothing AndAlso Not Same(table, c.Base)) Then
                    Throw Err("Operation must use an updateable query.")
                End If
                table = c.Base
                sets.Add(Br(c.BaseCol) & " = " & Store(c.Type, Expr(t, eq + 1, a(1), r.Scope), t, eq + 1, a(1)))
            Next
            If w < t.Count Then r.Conds.Add(Expr(t, w + 1, t.Count, r.Scope))
            Dim others = r.Tables.Where(Function(x) Not Same(x, table)).Select(AddressOf Br).ToList()
            Return "UPDATE " & Br(table) & " SET " & String.Join(", ", sets) &
                If(others.Count > 0, " FROM " & String.Join(", ", others), "") & Where(r.Conds)
        End Function

        Function DeleteSql(t As List(Of JetTok)) As String
            Dim f = Find(t, 1, t.Count, "FROM"), w = Find(t, f, t.Count, "WHERE")
            Dim r = Target(t, f + 1, w)
            If r.Tables.Count <> 1 Then Throw Err("Could not delete from specified tables.")
            If w < t.Count Then r.Conds.Add(Expr(t, w + 1, t.Count, r.Scope))
            Return "DELETE FROM " & Br(r.Tables(0)) & Where(r.Conds)
        End Function

        ' The rows an INSERT, UPDATE or DELETE works on: a table, a join of tables, or a saved query over those
        ' (whose columns then stand for its expressions and whose joins and WHERE join the statement's WHERE).
        Function Target(t As List(Of JetTok), a As Integer, b As Integer) As JetArm
            Dim r As New JetArm With {.Scope = New JetScope(Nothing)}
            If b - a = 1 AndAlso TableCols(t(a).Text) Is Nothing Then
                Dim body = QueryText(t(a).Text)
                If body Is Nothing Then Throw NotFound(t(a).Text)
                Dim bt = Tokenize(body), q = Arm(bt, 0, Find(bt, 0, bt.Count, "ORDER"), Nothing)
                r.Updatable = q.Updatable AndAlso Find(bt, 0, bt.Count, "UNION") = bt.Count
                r.Scope.Srcs.Add(New JetSource With {.Name = t(a).Text, .Cols = q.Cols, .Subst = True, .IsQuery = True})
                r.Tables.AddRange(q.Tables)
                r.Conds.AddRange(q.Conds)
            Else
                FromSql(t, a, b, r, False)
                FromSql(t, a, b, r, True)
            End If
            If Not r.Updatable Then Throw Err("Operation must use an updateable query.")
            Return r
        End Function

#End Region

#Region "SELECT"

        ' A SELECT: arms joined by UNION and a closing ORDER BY. cols receives the output columns. wrap, if
        ' given, rewrites each output expression (an INSERT ... SELECT storing into typed columns).
        Function SelectSql(t As List(Of JetTok), a As Integer, b As Integer, parent As JetScope, cols As List(Of JetCol),
                           Optional wrap As Func(Of Integer, JetCol, String) = Nothing) As String
            Dim cuts As New List(Of Integer), ord = -1, d = 0
            For j = a To b - 1
                If t(j).W("(") Then
                    d += 1
                ElseIf t(j).W(")") Then
                    d -= 1
                ElseIf d = 0 AndAlso t(j).W("UNION") Then
                    cuts.Add(j)
                ElseIf d = 0 AndAlso t(j).W("ORDER") AndAlso j + 1 < b AndAlso t(j + 1).W("BY") Then
                    ord = j
                End If
            Next
            cuts.Add(If(ord >= 0, ord, b))
            Dim sb As New StringBuilder, s = a, first As JetArm = Nothing
            For Each u In cuts
                Dim r = Arm(t, s, u, parent, wrap)
                If first Is Nothing Then
                    first = r
                    cols.AddRange(r.Cols)
                End If
                sb.Append(r.Sql)
                If u < b AndAlso t(u).W("UNION") Then sb.Append(" UNION ")
                s = u + 1
            Next
            If ord >= 0 Then
                ' Jet sorts text ignoring case; an output alias may be named here.
                first.Scope.Aliases = first.Cols
                sb.Append(" ORDER BY ").Append(String.Join(", ", Parts(t, ord + 2, b).Select(
                    Function(p)
                        Dim e = p(1), dir = ""
                        If t(e - 1).W("ASC", "DESC") Then
                            e -= 1
                            dir = " " & t(e).Text.ToUpperInvariant
                        End If
                        Return Expr(t, p(0), e, first.Scope) & " COLLATE NOCASE" & dir
                    End Function)))
                first.Scope.Aliases = Nothing
            End If
            Return sb.ToString
        End Function

        Function Arm(t As List(Of JetTok), a As Integer, b As Integer, parent As JetScope, Optional wrap As Func(Of Integer, JetCol, String) = Nothing) As JetArm
            If a >= b OrElse Not t(a).W("SELECT") Then Throw Err("Syntax error in query.")
            Dim r As New JetArm With {.Scope = New JetScope(parent)}, i = a + 1, sb As New StringBuilder("SELECT ")
            If t(i).W("DISTINCT") Then
                sb.Append("DISTINCT ")
                r.Updatable = False
                i += 1
            ElseIf t(i).W("ALL") Then
                i += 1
            End If
            Dim at As New Dictionary(Of String, Integer), d = 0
            For j = i To b - 1
                If t(j).W("(") Then
                    d += 1
                ElseIf t(j).W(")") Then
                    d -= 1
                ElseIf d = 0 AndAlso t(j).W("FROM", "WHERE", "GROUP") AndAlso Not at.ContainsKey(t(j).Text.ToUpperInvariant) Then
                    at(t(j).Text.ToUpperInvariant) = j
                End If
            Next
            Dim upto = Function(s As Integer) at.Values.Where(Function(x) x > s).DefaultIfEmpty(b).Min()
            If at.ContainsKey("FROM") Then FromSql(t, at("FROM") + 1, upto(at("FROM")), r, False)
            sb.Append(Items(t, i, upto(i - 1), r, wrap))
            If at.ContainsKey("FROM") Then sb.Append(" FROM ").Append(FromSql(t, at("FROM") + 1, upto(at("FROM")), r, True))
            If at.ContainsKey("WHERE") Then
                Dim w = Expr(t, at("WHERE") + 1, upto(at("WHERE")), r.Scope)
                r.Conds.Add(w)
                sb.Append(" WHERE ").Append(w)
            End If
            If at.ContainsKey("GROUP") Then
                r.Updatable = False
                sb.Append(" GROUP BY ").Append(Expr(t, at("GROUP") + 2, upto(at("GROUP")), r.Scope))
            End If
            r.Sql = sb.ToString
            Return r
        End Function

        ' Walks a FROM clause of tables, saved queries, nested joins and ON conditions. The first pass
        ' (emit False) registers the sources; the second returns the SQLite text.
        Function FromSql(t As List(Of JetTok), a As Integer, b As Integer, r As JetArm, emit As Boolean) As String
            Dim sb As New StringBuilder, want = True, i = a
            While i < b
                Dim k = t(i)
                If want AndAlso k.W("(") Then
                    sb.Append("(")
                    i += 1
                ElseIf want Then
                    If Not IsIdent(k) Then Throw Err("Syntax error in FROM clause.")
                    Dim al = k.Text
                    i += 1
                    If i + 1 < b AndAlso t(i).W("AS") Then
                        al = t(i + 1).Text
                        i += 2
                    ElseIf i < b AndAlso IsIdent(t(i)) Then
                        al = t(i).Text
                        i += 1
                    End If
                    If Not emit Then AddSource(r, k.Text, al)
                    sb.Append(Br(k.Text)).Append(If(al = k.Text, "", " AS " & Br(al)))
                    want = False
                ElseIf k.W("INNER", "LEFT", "RIGHT", "OUTER", "JOIN", ",", ")") Then
                    If k.W("LEFT", "RIGHT") Then r.Updatable = False
                    want = k.W("JOIN", ",")
                    sb.Append(" ").Append(k.Text.ToUpperInvariant)
                    i += 1
                ElseIf k.W("ON") Then
                    Dim j = i + 1, d = 0
                    While j < b AndAlso Not (d = 0 AndAlso t(j).W("INNER", "LEFT", "RIGHT", "JOIN", ",", ")"))
                        If t(j).W("(") Then d += 1 Else If t(j).W(")") Then d -= 1
                        j += 1
                    End While
                    If emit Then
                        Dim c = Expr(t, i + 1, j, r.Scope)
                        r.Conds.Add(c)
                        sb.Append(" ON ").Append(c)
                    End If
                    i = j
                Else
                    Throw Err("Syntax error in FROM clause.")
                End If
            End While
            Return sb.ToString
        End Function

        Sub AddSource(r As JetArm, name As String, al As String)
            Dim cols = TableCols(name), query = cols Is Nothing
            If query Then
                cols = QueryCols(name)
                If cols Is Nothing Then Throw NotFound(name)
                r.Updatable = False
            Else
                r.Tables.Add(cols(0).Base)
            End If
            r.Scope.Srcs.Add(New JetSource With {.Name = al, .Cols = cols, .IsQuery = query})
        End Sub

        ' The select list; every output gets an explicit name as Jet names it.
        Function Items(t As List(Of JetTok), a As Integer, b As Integer, r As JetArm, wrap As Func(Of Integer, JetCol, String)) As String
            Dim out As New List(Of String)
            For Each p In Parts(t, a, b)
                Dim s = p(0), e = p(1)
                If e - s = 1 AndAlso t(s).W("*") Then
                    For Each src In r.Scope.Srcs
                        Star(src, r, out)
                    Next
                ElseIf e - s = 3 AndAlso t(s + 1).W(".") AndAlso t(s + 2).W("*") Then
                    Dim src = r.Scope.Srcs.Find(Function(x) Same(x.Name, t(s).Text))
                    If src Is Nothing Then Throw NotFound(t(s).Text)
                    Star(src, r, out)
                Else
                    Dim al As String = Nothing
                    If e - s >= 3 AndAlso t(e - 2).W("AS") Then
                        al = t(e - 1).Text
                        e -= 2
                    End If
                    Dim c = ColRef(t, s, e, r.Scope)
                    If c Is Nothing Then
                        c = New JetCol With {.Sql = Expr(t, s, e, r.Scope), .Name = "Expr" & (1000 + r.Unnamed)}
                        If al Is Nothing Then r.Unnamed += 1
                        Dim inner = If(e - s > 3 AndAlso t(s).W("MAX") AndAlso t(s + 1).W("("), ColRef(t, s + 2, e - 1, r.Scope), Nothing)
                        If inner IsNot Nothing Then c.Type = inner.Type
                    End If
                    If al IsNot Nothing Then
                        c.Name = al
                        c.Src = Nothing
                    End If
                    c.TokS = s
                    c.TokE = e
                    AddCol(r, c, out, wrap)
                End If
            Next
            Return String.Join(", ", out)
        End Function

        Sub Star(src As JetSource, r As JetArm, out As List(Of String))
            For Each c In src.Cols
                AddCol(r, New JetCol With {.Name = c.Name, .Type = c.Type, .Base = c.Base, .BaseCol = c.BaseCol, .Sql = Ref(src, c), .Src = src.Name}, out, Nothing)
            Next
        End Sub

        Sub AddCol(r As JetArm, c As JetCol, out As List(Of String), wrap As Func(Of Integer, JetCol, String))
            If c.Src IsNot Nothing AndAlso r.Cols.Exists(Function(x) Same(x.Name, c.Name)) Then c.Name = c.Src & "." & c.Name
            r.Cols.Add(c)
            out.Add(If(wrap Is Nothing, c.Sql, wrap(r.Cols.Count - 1, c)) & " AS " & Br(c.Name))
        End Sub

#End Region

#Region "Expressions"

        Function Expr(t As List(Of JetTok), a As Integer, b As Integer, sc As JetScope) As String
            Dim sb As New StringBuilder, i = a, prev = "", cmp = ""
            While i < b
                Dim k = t(i), typ = ""
                Dim dat = (k.Kind = TK.Str OrElse k.Kind = TK.Param) AndAlso (cmp = "D" OrElse PeekDate(t, i + 1, b, sc))
                Select Case k.Kind
                    Case TK.Str
                        sb.Append(Quote(If(dat, DateText(k.Text), k.Text)))
                    Case TK.DateLit
                        ' Jet reads #...# date literals in US month/day order whatever the locale.
                        ' Here DateText tries the current culture before the invariant one, so
                        ' #01/02/2020# gives 1 February under a day-first culture.
                        sb.Append(Quote(DateText(k.Text)))
                    Case TK.Num
                        sb.Append(k.Text)
                    Case TK.Param
                        sb.Append(NewParam(Nothing, If(dat, "D", "")))
                    Case TK.Op
                        If k.W("+") Then
                            ' "+" always becomes SQLite "||" concatenation, so 1 + 2 gives '12'
                            ' here. Jet adds when both operands are numbers and concatenates only
                            ' text.
                            sb.Append("||")
                        ElseIf k.W("(") AndAlso i + 1 < b AndAlso t(i + 1).W("SELECT") Then
                            Dim j = Match(t, i)
                            sb.Append("(").Append(SelectSql(t, i + 1, j, sc, New List(Of JetCol))).Append(")")
                            i = j
                        ElseIf k.W("=", "<>", "<", ">", "<=", ">=") Then
                            sb.Append(k.Text).Append(" ")
                            cmp = prev
                            prev = ""
                            i += 1
                            Continue While
                        Else
                            sb.Append(k.Text)
                        End If
                    Case Else
                        If k.Kind = TK.Word AndAlso i + 1 < b AndAlso t(i + 1).W("(") AndAlso Not Keywords.Contains(k.Text) Then
                            Dim j = Match(t, i + 1)
                            sb.Append(Func(k.Text, Parts(t, i + 2, j).Select(Function(p) Expr(t, p(0), p(1), sc)).ToList()))
                            i = j
                        ElseIf k.Kind = TK.Word AndAlso Keywords.Contains(k.Text) Then
                            sb.Append(If(k.W("TRUE"), "-1", If(k.W("FALSE"), "0", k.Text.ToUpperInvariant)))
                        ElseIf k.W("@@IDENTITY") Then
                            sb.Append("last_insert_rowid()")
                        Else
                            Dim e = RefEnd(t, i, b), c = ColRef(t, i, e, sc)
                            If c IsNot Nothing Then
                                sb.Append(c.Sql)
                                typ = c.Type
                            Else
                                ' A name that is no column is a parameter, as in Jet.
                                sb.Append(NewParam(String.Join(".", t.Skip(i).Take(e - i).Where(Function(x) Not x.W(".")).Select(Function(x) x.Text)), ""))
                            End If
                            i = e - 1
                        End If
                End Select
                sb.Append(" ")
                prev = typ
                cmp = ""
                i += 1
            End While
            Return sb.ToString.TrimEnd()
        End Function

        ' True when tokens from i are a comparison with a Date column: 'text' = in_Date.
        Function PeekDate(t As List(Of JetTok), i As Integer, b As Integer, sc As JetScope) As Boolean
            If i + 1 >= b OrElse Not t(i).W("=", "<>", "<", ">", "<=", ">=") OrElse Not IsIdent(t(i + 1)) Then Return False
            Dim c = ColRef(t, i + 1, RefEnd(t, i + 1, b), sc)
            Return c IsNot Nothing AndAlso c.Type = "D"
        End Function

        Function RefEnd(t As List(Of JetTok), i As Integer, b As Integer) As Integer
            Return If(i + 2 < b AndAlso t(i + 1).W(".") AndAlso IsIdent(t(i + 2)), i + 3, i + 1)
        End Function

        Function Func(name As String, x As List(Of String)) As String
            Dim n = x.Count
            Select Case name.ToUpperInvariant
                Case "IIF" : If n = 3 Then Return "(CASE WHEN " & x(0) & " THEN " & x(1) & " ELSE " & x(2) & " END)"
                Case "FORMAT"
                    ' With one argument, FORMAT and CSTR of a date column give the stored text
                    ' here, such as '2020-01-02 00:00:00', where Jet gives the locale's date form.
                    ' With two arguments, the mask counts only for its length, so Format(5,
                    ' "#,##0") gives '00005' here and '5' in Jet.
                    If n = 1 Then Return "CAST(" & x(0) & " AS TEXT)"
                    ' The masks used are all zeros: "00000" or String(n, "0").
                    If n = 2 Then Return "(CASE WHEN " & x(0) & " IS NULL THEN NULL ELSE printf('%0*d', length(" & x(1) & "), " & x(0) & ") END)"
                ' Jet's String(n, c) repeats only the first character of c. Here the whole text is
                ' repeated: String(2, "ab") makes hex(zeroblob(2)) = '0000', and replacing each
                ' '00' gives 'abab' instead of 'aa'.
                Case "STRING" : If n = 2 Then Return "replace(hex(zeroblob(" & x(0) & ")), '00', " & x(1) & ")"
                Case "TRIM" : If n = 1 Then Return "trim(" & x(0) & ")"
                Case "CSTR" : If n = 1 Then Return "CAST(" & x(0) & " AS TEXT)"
                Case "NOW" : If n = 0 Then Return "strftime('%Y-%m-%d %H:%M:%S', 'now', 'localtime')"
                Case "COUNT", "MAX" : If n = 1 Then Return name.ToUpperInvariant & "(" & x(0) & ")"
                ' Only these functions are known here. Jet also has Sum, Min, Avg, Left, Mid, Len
                ' and many more, which this stub rejects with the undefined-function error.
                Case Else : Throw Err("Undefined function '" & name & "' in expression.")
            End Select
            Throw Err("Wrong number of arguments used with function in query expression '" & name & "'.")
        End Function

        ' The column that tokens a..b (name or qualifier.name) refer to in scope, or Nothing.
        Function ColRef(t As List(Of JetTok), a As Integer, b As Integer, sc As JetScope) As JetCol
            Dim q As String = Nothing, n As String
            If b - a = 1 AndAlso IsIdent(t(a)) Then
                n = t(a).Text
            ElseIf b - a = 3 AndAlso IsIdent(t(a)) AndAlso t(a + 1).W(".") AndAlso IsIdent(t(a + 2)) Then
                q = t(a).Text
                n = t(a + 2).Text
            Else
                Return Nothing
            End If
            Dim s = sc
            While s IsNot Nothing
                If q IsNot Nothing Then
                    Dim src = s.Srcs.Find(Function(x) Same(x.Name, q))
                    If src IsNot Nothing Then Return Copy(src, src.Find(n))
                Else
                    Dim hits = s.Srcs.Where(Function(x) x.Find(n) IsNot Nothing).ToList()
                    If hits.Count > 1 Then Throw Err("The specified field '" & n & "' could refer to more than one table listed in the FROM clause of your SQL statement.")
                    If hits.Count = 1 Then Return Copy(hits(0), hits(0).Find(n))
                    If s.Aliases IsNot Nothing AndAlso s.Aliases.Exists(Function(x) Same(x.Name, n)) Then Return New JetCol With {.Name = n, .Sql = Br(n)}
                End If
                s = s.Parent
            End While
            ' table.column with the table not in the FROM clause: Jet finds it through a saved query there
            ' that selects that column (tblGenera.ge_GenusName through v_List_Genera).
            s = sc
            While q IsNot Nothing AndAlso s IsNot Nothing
                Dim src = s.Srcs.Find(Function(x) x.IsQuery AndAlso x.Find(n) IsNot Nothing)
                If src IsNot Nothing Then Return Copy(src, src.Find(n))
                s = s.Parent
            End While
            Return Nothing
        End Function

        Function Copy(src As JetSource, c As JetCol) As JetCol
            If c Is Nothing Then Return Nothing
            Return New JetCol With {.Name = c.Name, .Type = c.Type, .Base = c.Base, .BaseCol = c.BaseCol, .Sql = Ref(src, c), .Src = src.Name}
        End Function

        Shared Function Ref(src As JetSource, c As JetCol) As String
            Return If(src.Subst, "(" & c.Sql & ")", Br(src.Name) & "." & Br(c.Name))
        End Function

        Function NewParam(name As String, hint As String) As String
            Dim k = If(name Is Nothing, -1, Prm.FindIndex(Function(p) p(0) IsNot Nothing AndAlso Same(p(0), name)))
            If k < 0 Then
                Prm.Add({name, hint})
                k = Prm.Count - 1
            ElseIf hint <> "" Then
                Prm(k)(1) = hint
            End If
            Return "@p" & k
        End Function

        ' A value stored into a column of Jet type typ: date text in canonical form, Yes/No as -1 or 0.
        Function Store(typ As String, v As String, t As List(Of JetTok), s As Integer, e As Integer) As String
            Dim one = s >= 0 AndAlso e - s = 1
            If typ = "D" AndAlso one AndAlso t(s).Kind = TK.Str Then Return Quote(DateText(t(s).Text))
            If one AndAlso v.StartsWith("@p") AndAlso (typ = "D" OrElse typ = "B") Then Prm(CInt(v.Substring(2)))(1) = typ
            If typ = "B" Then Return "(CASE WHEN CAST(" & v & " AS REAL) <> 0 THEN -1 ELSE 0 END)"
            Return v
        End Function

#End Region

#Region "Catalog and DDL"

        Function TableCols(name As String) As List(Of JetCol)
            Dim r As List(Of JetCol) = Nothing
            If TCols.TryGetValue(name, r) Then Return r
            Dim real = TryCast(Scalar("SELECT name FROM sqlite_master WHERE type = 'table' AND name = @a0 COLLATE NOCASE", name), String)
            If real IsNot Nothing Then
                r = New List(Of JetCol)
                Using c = Cmd("PRAGMA table_info(" & Br(real) & ")"), rd = c.ExecuteReader()
                    While rd.Read()
                        r.Add(New JetCol With {.Name = rd.GetString(1), .Type = JetType(rd.GetString(2)), .Base = real, .BaseCol = rd.GetString(1)})
                    End While
                End Using
            End If
            TCols(name) = r
            Return r
        End Function

        Function QueryText(name As String) As String
            If Not HasCatalog.HasValue Then HasCatalog = Scalar("SELECT name FROM sqlite_master WHERE name = '" & Catalog & "'") IsNot Nothing
            If Not HasCatalog.Value Then Return Nothing
            Return TryCast(Scalar("SELECT sql FROM " & Catalog & " WHERE name = @a0", name), String)
        End Function

        ' A saved query used as a table: its Jet text is translated once per statement into a WITH table.
        Function QueryCols(name As String) As List(Of JetCol)
            Dim r As List(Of JetCol) = Nothing
            If QCols.TryGetValue(name, r) Then Return r
            Dim body = QueryText(name)
            If body Is Nothing Then Return Nothing
            If Not Busy.Add(name) Then Throw Err("Circular reference caused by '" & name & "'.")
            Dim t = Tokenize(body)
            r = New List(Of JetCol)
            Ctes.Add(Br(name) & " AS (" & SelectSql(t, 0, t.Count, Nothing, r) & ")")
            Busy.Remove(name)
            QCols(name) = r
            Return r
        End Function

        Sub Ddl(t As List(Of JetTok), text As String)
            Dim w = t(0).Text.ToUpperInvariant & " " & t(1).Text.ToUpperInvariant, name = t(2).Text
            Select Case w
                Case "CREATE PROCEDURE"
                    If Not t(3).W("AS") Then Throw Err("Syntax error in CREATE statement.")
                    If TableCols(name) IsNot Nothing OrElse QueryText(name) IsNot Nothing Then Throw Err("Object '" & name & "' already exists.")
                    Exec("CREATE TABLE IF NOT EXISTS " & Catalog & " (name TEXT PRIMARY KEY COLLATE NOCASE, sql LONGTEXT NOT NULL)")
                    Exec("INSERT INTO " & Catalog & " (name, sql) VALUES (@a0, @a1)", name, text.Substring(t(3).Finish).Trim().TrimEnd(";"c).Trim())
                Case "CREATE TABLE"
                    If TableCols(name) IsNot Nothing OrElse QueryText(name) IsNot Nothing Then Throw Err("Table '" & name & "' already exists.")
                    Exec("CREATE TABLE " & Br(name) & " (" & String.Join(", ", Parts(t, 4, Match(t, 3)).Select(Function(p) Def(t, p(0), p(1)))) & ")")
                Case "CREATE INDEX"
                    Exec("CREATE INDEX " & Br(name) & " ON " & Br(t(4).Text) & " " & Plain(t, 5, Match(t, 5) + 1))
                Case "DROP TABLE"
                    ' Jet drops a saved query this way too.
                    If QueryText(name) IsNot Nothing Then
                        Exec("DELETE FROM " & Catalog & " WHERE name = @a0", name)
                    ElseIf TableCols(name) IsNot Nothing Then
                        Exec("DROP TABLE " & Br(name))
                    Else
                        Throw Err("Table '" & name & "' does not exist.")
                    End If
                Case "DROP INDEX"
                    Dim tbl = t(4).Text
                    Dim idx = TryCast(Scalar("SELECT name FROM sqlite_master WHERE type = 'index' AND name = @a0 COLLATE NOCASE AND tbl_name = @a1 COLLATE NOCASE", name, tbl), String)
                    If idx IsNot Nothing Then
                        Exec("DROP INDEX " & Br(idx))
                    Else
                        Dim d = TableDef(tbl)
                        DropConstraint(d.Value, name)
                        Rebuild(d.Key, d.Value)
                    End If
                Case "ALTER TABLE"
                    Dim d = TableDef(name), i = 4
                    If t(3).W("DROP") AndAlso t(i).W("CONSTRAINT") Then
                        DropConstraint(d.Value, t(i + 1).Text)
                        Rebuild(d.Key, d.Value)
                        Return
                    End If
                    If t(i).W("COLUMN") Then i += 1
                    Dim k = d.Value.FindIndex(Function(x) Not IsConstraint(x) AndAlso Same(ItemName(x), t(i).Text))
                    Select Case t(3).Text.ToUpperInvariant
                        Case "ADD"
                            Dim cd = Def(t, i, t.Count)
                            If cd.Contains("PRIMARY KEY") Then
                                d.Value.Add(cd)
                                Rebuild(d.Key, d.Value)
                            Else
                                Exec("ALTER TABLE " & Br(d.Key) & " ADD COLUMN " & cd)
                            End If
                        Case "DROP", "ALTER"
                            If k < 0 Then Throw Err("Field '" & t(i).Text & "' does not exist in table '" & d.Key & "'.")
                            If t(3).W("DROP") Then
                                d.Value.RemoveAt(k)
                            Else
                                d.Value(k) = Br(ItemName(d.Value(k))) & Def(t, i, t.Count).Substring(Br(t(i).Text).Length)
                            End If
                            Rebuild(d.Key, d.Value)
                        Case Else
                            Throw Err("Syntax error in ALTER TABLE statement.")
                    End Select
                Case Else
                    Throw Err("Syntax error in " & t(0).Text.ToUpperInvariant & " statement.")
            End Select
        End Sub

        ' A Jet column definition in the storage form described at the top of this file.
        Function Def(t As List(Of JetTok), s As Integer, e As Integer) As String
            If t(s).W("CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE") Then Return Plain(t, s, e)
            Dim i = s + 2, size = "255"
            If i < e AndAlso t(i).W("(") Then
                size = t(i + 1).Text
                i = Match(t, i) + 1
            End If
            Dim rest = Plain(t, i, e), name = Br(t(s).Text), named = Regex.Match(rest, "CONSTRAINT \S+ ", RegexOptions.IgnoreCase).Value
            Dim decl As String
            Select Case t(s + 1).Text.ToUpperInvariant
                ' SQLite does not enforce the size in TEXT(n), so text longer than the declared
                ' size is stored whole. Jet refuses it as too large for the field.
                Case "TEXT" : decl = "TEXT(" & size & ") COLLATE NOCASE"
                Case "MEMO" : decl = "LONGTEXT COLLATE NOCASE"
                Case "DATE", "DATETIME" : decl = "DATETIME"
                Case "INTEGER", "LONG" : decl = "INTEGER"
                Case "YESNO" : Return name & " YESNO NOT NULL DEFAULT 0"
                Case "COUNTER" : Return name & " INTEGER " & named & "PRIMARY KEY AUTOINCREMENT"
                Case "CURRENCY" : decl = "CURRENCY"
                Case Else : Throw Err("Syntax error in field definition.")
            End Select
            Return (name & " " & decl & " " & Regex.Replace(rest, "(?<!NOT )\bNULL\b", "", RegexOptions.IgnoreCase)).Trim()
        End Function

        ' The table's real name and its column definitions and constraints, as stored.
        Function TableDef(name As String) As KeyValuePair(Of String, List(Of String))
            Dim real = TryCast(Scalar("SELECT name FROM sqlite_master WHERE type = 'table' AND name = @a0 COLLATE NOCASE", name), String)
            If real Is Nothing Then Throw Err("Table '" & name & "' does not exist.")
            Dim sql = CStr(Scalar("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @a0", real))
            sql = sql.Substring(sql.IndexOf("("c) + 1)
            sql = sql.Substring(0, sql.LastIndexOf(")"c))
            Dim items As New List(Of String), d = 0, q As Char = Nothing, s = 0
            For i = 0 To sql.Length - 1
                Dim c = sql(i)
                If q <> Nothing Then
                    If c = q Then q = Nothing
                ElseIf c = "'"c OrElse c = """"c OrElse c = "`"c Then
                    q = c
                ElseIf c = "["c Then
                    q = "]"c
                ElseIf c = "("c Then
                    d += 1
                ElseIf c = ")"c Then
                    d -= 1
                ElseIf c = ","c AndAlso d = 0 Then
                    items.Add(sql.Substring(s, i - s).Trim())
                    s = i + 1
                End If
            Next
            items.Add(sql.Substring(s).Trim())
            Return New KeyValuePair(Of String, List(Of String))(real, items)
        End Function

        Shared Function IsConstraint(item As String) As Boolean
            Return Regex.IsMatch(item, "^(CONSTRAINT|PRIMARY|FOREIGN|UNIQUE|CHECK)\b", RegexOptions.IgnoreCase)
        End Function

        Shared Function ItemName(item As String) As String
            Return Regex.Match(item, "^(\[[^\]]*\]|""[^""]*""|`[^`]*`|\S+)").Value.Trim("["c, "]"c, """"c, "`"c)
        End Function

        ' Removes a named key or relationship; "PrimaryKey" also names an unnamed primary key.
        Shared Sub DropConstraint(items As List(Of String), name As String)
            Dim n = "(\[" & Regex.Escape(name) & "\]|""" & Regex.Escape(name) & """|" & Regex.Escape(name) & ")"
            Dim tail = "(PRIMARY\s+KEY(\s+(ASC|DESC))?(\s+AUTOINCREMENT)?|UNIQUE|REFERENCES\s+\S+(\s*\([^)]*\))?)"
            For Each rx In {"^CONSTRAINT\s+" & n & "\s.*$", "\s+CONSTRAINT\s+" & n & "\s+" & tail,
                            If(Same(name, "PrimaryKey"), "^PRIMARY\s+KEY\b.*$|\s+PRIMARY\s+KEY(\s+(ASC|DESC))?(\s+AUTOINCREMENT)?", "$^")}
                For k = 0 To items.Count - 1
                    Dim m = Regex.Match(items(k), rx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    If m.Success Then
                        Dim rest = items(k).Remove(m.Index, m.Length).Trim()
                        If rest = "" Then items.RemoveAt(k) Else items(k) = rest
                        Return
                    End If
                Next
            Next
            Throw Err("Cannot find index or relationship '" & name & "'.")
        End Sub

        ' Jet can drop, add or change any column and key; SQLite cannot, so the table is built again from
        ' its new definition, keeping its rows in order (a new COUNTER numbers them 1, 2, ...) and indexes.
        Sub Rebuild(table As String, items As List(Of String))
            Dim had = TableCols(table).Select(Function(c) c.Name).ToList()
            Dim keep = String.Join(", ", items.Where(Function(x) Not IsConstraint(x)).Select(AddressOf ItemName).
                                   Where(Function(c) had.Exists(Function(h) Same(h, c))).Select(AddressOf Br))
            Dim idx As New List(Of String)
            Using c = Cmd("SELECT sql FROM sqlite_master WHERE type = 'index' AND tbl_name = @a0 AND sql IS NOT NULL"), rd = Bind(c, table).ExecuteReader()
                While rd.Read()
                    idx.Add(rd.GetString(0))
                End While
            End Using
            Exec("CREATE TABLE jet_rebuild (" & String.Join(", ", items) & ")")
            Exec("INSERT INTO jet_rebuild (" & keep & ") SELECT " & keep & " FROM " & Br(table) & " ORDER BY rowid")
            Exec("DROP TABLE " & Br(table))
            Exec("ALTER TABLE jet_rebuild RENAME TO " & Br(table))
            For Each s In idx
                Exec(s)
            Next
            TCols.Clear()
        End Sub

        ' Constraint and index text as written, names bracketed.
        Shared Function Plain(t As List(Of JetTok), a As Integer, b As Integer) As String
            Return String.Join(" ", t.Skip(a).Take(b - a).Select(Function(k) If(k.Kind = TK.Str, Quote(k.Text), If(IsIdent(k), Br(k.Text), k.Text))))
        End Function

#End Region

#Region "Helpers"

        Function Cmd(sql As String) As SqliteCommand
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            c.Transaction = Tx
            Return c
        End Function

        Shared Function Bind(c As SqliteCommand, ParamArray args() As Object) As SqliteCommand
            For k = 0 To args.Length - 1
                c.Parameters.AddWithValue("@a" & k, args(k))
            Next
            Return c
        End Function

        Sub Exec(sql As String, ParamArray args() As Object)
            Using c = Bind(Cmd(sql), args)
                c.ExecuteNonQuery()
            End Using
        End Sub

        Function Scalar(sql As String, ParamArray args() As Object) As Object
            Using c = Bind(Cmd(sql), args)
                Dim v = c.ExecuteScalar()
                Return If(TypeOf v Is DBNull, Nothing, v)
            End Using
        End Function

        Friend Shared Function Tokenize(sql As String) As List(Of JetTok)
            Dim r As New List(Of JetTok), i = 0, n = sql.Length
            While i < n
                Dim c = sql(i), s = i, k As TK, txt As String = Nothing
                If Char.IsWhiteSpace(c) Then
                    i += 1
                    Continue While
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder
                    i += 1
                    Do
                        If i >= n Then Throw Err("Syntax error in string in query expression '" & sql & "'.")
                        If sql(i) = c AndAlso i + 1 < n AndAlso sql(i + 1) = c Then
                            sb.Append(c)
                            i += 2
                        ElseIf sql(i) = c Then
                            i += 1
                            Exit Do
                        Else
                            sb.Append(sql(i))
                            i += 1
                        End If
                    Loop
                    k = TK.Str
                    txt = sb.ToString
                ElseIf c = "["c OrElse c = "#"c OrElse c = "`"c Then
                    i = sql.IndexOf(If(c = "["c, "]"c, c), i + 1) + 1
                    If i = 0 Then Throw Err("Syntax error in query expression '" & sql & "'.")
                    k = If(c = "#"c, TK.DateLit, TK.Name)
                    txt = sql.Substring(s + 1, i - s - 2)
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim m = Regex.Match(sql.Substring(i), "^\d*\.?\d*([eE][+-]?\d+)?")
                    i += m.Length
                    k = TK.Num
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "$"c)
                        i += 1
                    End While
                    k = TK.Word
                ElseIf c = "?"c Then
                    i += 1
                    k = TK.Param
                Else
                    i += If(i + 1 < n AndAlso {"<>", "<=", ">=", "!="}.Contains(sql.Substring(i, 2)), 2, 1)
                    k = TK.Op
                End If
                r.Add(New JetTok With {.Kind = k, .Text = If(txt, sql.Substring(s, i - s)), .Finish = i})
            End While
            While r.Count > 0 AndAlso r(r.Count - 1).W(";")
                r.RemoveAt(r.Count - 1)
            End While
            Return r
        End Function

        Shared Function IsIdent(k As JetTok) As Boolean
            Return k.Kind = TK.Name OrElse (k.Kind = TK.Word AndAlso Not Keywords.Contains(k.Text))
        End Function

        ' Index of the ")" matching the "(" at i.
        Shared Function Match(t As List(Of JetTok), i As Integer) As Integer
            Dim d = 0
            For j = i To t.Count - 1
                If t(j).W("(") Then d += 1
                If t(j).W(")") Then d -= 1
                If d = 0 Then Return j
            Next
            Throw Err("Syntax error: missing ')'.")
        End Function

        ' The first word at bracket depth 0 in a..b, or b.
        Shared Function Find(t As List(Of JetTok), a As Integer, b As Integer, word As String) As Integer
            Dim d = 0
            For j = a To b - 1
                If t(j).W("(") Then d += 1
                If t(j).W(")") Then d -= 1
                If d = 0 AndAlso t(j).W(word) Then Return j
            Next
            Return b
        End Function

        ' The comma-separated parts of a..b at bracket depth 0, as {start, end}.
        Shared Function Parts(t As List(Of JetTok), a As Integer, b As Integer) As List(Of Integer())
            Dim r As New List(Of Integer()), d = 0, s = a
            For j = a To b - 1
                If t(j).W("(") Then d += 1
                If t(j).W(")") Then d -= 1
                If d = 0 AndAlso t(j).W(",") Then
                    r.Add({s, j})
                    s = j + 1
                End If
            Next
            If b > a Then r.Add({s, b})
            Return r
        End Function

        Shared Function Where(conds As List(Of String)) As String
            Return If(conds.Count = 0, "", " WHERE " & String.Join(" AND ", conds.Select(Function(c) "(" & c & ")")))
        End Function

        Shared Function Same(a As String, b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        Shared Function Br(name As String) As String
            Return "[" & name & "]"
        End Function

        Shared Function Quote(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Friend Shared Function Err(message As String) As OleDbException
            Return New OleDbException(message)
        End Function

        Shared Function NotFound(name As String) As OleDbException
            Return Err("The Microsoft Jet database engine cannot find the input table or query '" & name & "'.  Make sure it exists and that its name is spelled correctly.")
        End Function

#End Region

#Region "Values"

        Friend Shared Function JetType(decl As String) As String
            decl = If(decl, "").ToUpperInvariant
            For Each p In {"DATE:D", "TIME:D", "YESNO:B", "BIT:B", "BOOL:B", "INT:L", "CURRENCY:C", "MONEY:C", "DEC:C", "NUM:C", "DOUB:F", "FLOA:F", "REAL:F", "TEXT:T", "CHAR:T", "MEMO:T"}
                If decl.Contains(p.Split(":"c)(0)) Then Return p.Split(":"c)(1)
            Next
            Return ""
        End Function

        Friend Shared Function ClrType(jt As String) As Type
            Select Case jt
                Case "D" : Return GetType(DateTime)
                Case "B" : Return GetType(Boolean)
                Case "L" : Return GetType(Integer)
                Case "C" : Return GetType(Decimal)
                Case "F" : Return GetType(Double)
                Case "T" : Return GetType(String)
            End Select
            Return Nothing
        End Function

        ' A value read from SQLite as Jet returns it.
        Friend Shared Function Value(r As SqliteDataReader, i As Integer, jt As String) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim v As Object
            Try
                v = r.GetValue(i)
            Catch ex As FormatException
                v = r.GetString(i)
            End Try
            Dim d As DateTime
            Select Case jt
                Case "D" : Return If(TypeOf v Is String AndAlso TryDate(CStr(v), d), d, v)
                Case "B" : Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
                Case "L" : Return Convert.ToInt32(v, CultureInfo.InvariantCulture)
                Case "C" : Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                Case "F" : Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                Case "T" : Return Convert.ToString(v, CultureInfo.InvariantCulture)
            End Select
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            If TypeOf v Is String AndAlso CanonRx.IsMatch(CStr(v)) AndAlso TryDate(CStr(v), d) Then Return d
            Return v
        End Function

        ' A parameter value as SQLite stores it; hint is the Jet type of the column it meets.
        Shared Function BindValue(p As OleDbParameter, hint As String) As Object
            Dim v = p.Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If hint = "" AndAlso p.OleDbType = OleDbType.Date Then hint = "D"
            If TypeOf v Is String Then
                Dim s = CStr(v), n As Integer, b As Boolean, x As Double
                If p.Size > 0 AndAlso s.Length > p.Size AndAlso (p.OleDbType = OleDbType.VarChar OrElse p.OleDbType = OleDbType.VarWChar) Then s = s.Substring(0, p.Size)
                If hint = "D" Then Return DateText(s)
                If hint = "B" AndAlso Boolean.TryParse(s, b) Then Return If(b, -1, 0)
                If hint = "B" AndAlso Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, x) Then Return If(x <> 0, -1, 0)
                If p.OleDbType = OleDbType.Integer AndAlso Integer.TryParse(s, n) Then Return n
                Return s
            End If
            If TypeOf v Is DateTime Then Return Canon(CDate(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If hint = "B" Then Return If(Convert.ToDouble(v) <> 0, -1, 0)
            ' Jet keeps Currency as an exact fixed-point number with four decimal places. Here a
            ' Decimal parameter is stored as a Double, so values with more than about 15
            ' significant digits lose precision.
            If TypeOf v Is Decimal Then Return Convert.ToDouble(v)
            Return If(TypeOf v Is IConvertible, v, v.ToString)
        End Function

        Shared Function TryDate(s As String, ByRef d As DateTime) As Boolean
            s = s.Trim()
            Return DateTime.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        ' Dates are stored as 'yyyy-MM-dd HH:mm:ss' text, so they compare and MAX as dates.
        Shared Function DateText(s As String) As String
            Dim d As DateTime
            If Not TryDate(s, d) Then Throw Err("Data type mismatch in criteria expression.")
            Return Canon(d)
        End Function

        Friend Shared Function Canon(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

#End Region

    End Class

End Namespace
