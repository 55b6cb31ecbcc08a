Imports System.Reflection

''' <summary>
''' Starts ArboretumDB as its own start does (My.Application's OnCreateMainForm) and makes databases
''' through its File menu, as a user would.
''' </summary>
Public Module Program

    ''' <summary>Creates and shows the main window; answers the start-up message boxes.</summary>
    Public Function Start() As ArboretumDB.mdiMain
        Dim main As ArboretumDB.mdiMain = CType(CreateMainForm(New ArboretumDB.My.MyApplication), ArboretumDB.mdiMain)
        main.Show()
        Ui.Pump(1000)
        Return main
    End Function

    ''' <summary>The main form a program's My.Application creates in OnCreateMainForm.</summary>
    Public Function CreateMainForm(ByVal application As Object) As Form
        application.GetType.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(application, Nothing)
        Return CType(application.GetType.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(application), Form)
    End Function

    ''' <summary>A new file name in a folder of its own.</summary>
    Public Function NewPath(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, "arbo-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return IO.Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' File > New Database > Empty (or Sample) Database, saved as a new file; returns its path once
    ''' the Plants window shows it.
    ''' </summary>
    Public Function NewDatabase(ByVal main As ArboretumDB.mdiMain, Optional ByVal sample As Boolean = False) As String
        Dim path As String = NewPath(If(sample, "Sample.mdb", "Empty.mdb"))
        ' the empty database asks first (registration needed beyond 50 plants)
        If Not sample Then Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.FileAnswers.Enqueue(path)
        If sample Then main.mnuFile_SampleDatabase.PerformClick() Else main.mnuFile_EmptyDatabase.PerformClick()
        Ui.Pump(500)
        Return path
    End Function

    ''' <summary>Empties the general lookup lists a new database starts with, so that a test's own rows take their ids.</summary>
    Public Sub ClearLookups(ByVal path As String)
        For Each table As String In {"tblFamily", "tblGenera", "tblPlantStatus", "tblAgeClass", "tblCondition", "tblTimeframe", "tblRequiredWork"}
            Exec(path, "DELETE FROM " & table)
        Next
    End Sub

    ''' <summary>The open child window of the given type.</summary>
    Public Function Child(Of T As Form)(ByVal main As ArboretumDB.mdiMain) As T
        Return main.MdiChildren.OfType(Of T).FirstOrDefault
    End Function

    ''' <summary>Runs a statement on a database file through the Jet stand-in (test set-up), values as parameters.</summary>
    Public Sub Exec(ByVal path As String, ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path)
            cn.Open()
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", value)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The values of one column of a grid's rows, as text.</summary>
    Public Function Column(ByVal grid As DataGridView, ByVal name As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(name).Value.ToString).ToArray
    End Function

    ''' <summary>The first worksheet of an .xlsx file.</summary>
    Public Function Sheet(ByVal path As String) As OfficeOpenXml.ExcelWorksheet
        Return New OfficeOpenXml.ExcelPackage(New IO.FileInfo(path)).Workbook.Worksheets(1)
    End Function

    ''' <summary>
    ''' Runs a query on a database file through the Jet stand-in, values as parameters, and returns its
    ''' first row (Nothing when it reads none).
    ''' </summary>
    Public Function FirstRow(ByVal path As String, ByVal sql As String, ByVal ParamArray values() As Object) As Object()
        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path)
            cn.Open()
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", value)
                Next
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                If Not dr.Read Then Return Nothing
                Return Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr(i)).ToArray
            End Using
        End Using
    End Function

    ''' <summary>The first value a query reads (Nothing when it reads no row), values as parameters.</summary>
    Public Function Scalar(ByVal path As String, ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Return FirstRow(path, sql, values)?(0)
    End Function

End Module
