Imports System.IO
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports Mono.Data.Sqlite

''' <summary>
''' Makes a database template for File > New Database: runs Jet SQL scripts through the Jet
''' provider into a new .mdb and zips it, with the .mdb at the root of the zip.
''' Usage: DatabaseBuilder.exe ZipFile MdbName Script [Script ...]
''' e.g. DatabaseBuilder.exe bin/Sample.dat Sample.mdb Empty.sql Sample.sql bin/ArboretumDB.exe SampleRisk.sql
''' An .exe in place of a script is ArboretumDB itself: its upgrade steps (mdiMain.UpdateDB_*) are run,
''' oldest first, as when the program opens an older database.
''' </summary>
Module DatabaseBuilder

    Function Main(ByVal args() As String) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("Usage: DatabaseBuilder ZipFile MdbName Script [Script ...]")
            Return 2
        End If

        Dim strZip As String = Path.GetFullPath(args(0))
        Dim strMdbName As String = args(1)
        Dim strFolder As String = Path.Combine(Path.GetTempPath, "DatabaseBuilder_" & Guid.NewGuid.ToString("N"))
        Dim strMdb As String = Path.Combine(strFolder, strMdbName)
        Directory.CreateDirectory(strFolder)

        Try
            'the Jet stand-in opens an existing SQLite file; a new one starts empty
            SqliteConnection.CreateFile(strMdb)
            For i As Integer = 2 To args.Length - 1
                If args(i).EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
                    If Not Upgrade(args(i), strMdb) Then Return 1
                    Continue For
                End If
                Using cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strMdb)
                    cn.Open()
                    For Each strSQL As String In ReadStatements(args(i))
                        Try
                            Call New OleDbCommand(strSQL, cn).ExecuteNonQuery()
                        Catch ex As Exception
                            Console.Error.WriteLine(Path.GetFileName(args(i)) & ": " & ex.Message)
                            Console.Error.WriteLine(strSQL)
                            Return 1
                        End Try
                    Next
                End Using
            Next

            'the program extracts the zip and expects the .mdb at its root
            Using zip As New ZipOutputStream(File.Create(strZip))
                zip.PutNextEntry(New ZipEntry(strMdbName))
                Dim data() As Byte = File.ReadAllBytes(strMdb)
                zip.Write(data, 0, data.Length)
                zip.CloseEntry()
            End Using
            Console.WriteLine("DatabaseBuilder: " & strZip)
            Return 0
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Function

    ''' <summary>
    ''' Runs the program's own upgrade steps on the database, oldest first. The steps need no window,
    ''' so mdiMain is not constructed; each step opens its own connection and reports a failure by
    ''' returning False.
    ''' </summary>
    Private Function Upgrade(ByVal Program As String, ByVal Mdb As String) As Boolean
        Dim typMain As Type = Reflection.Assembly.LoadFrom(Program).GetType("ArboretumDB.mdiMain", True)
        Dim objMain As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(typMain)
        GC.SuppressFinalize(objMain)
        Dim steps = typMain.GetMethods.Where(Function(m) m.Name.StartsWith("UpdateDB_")).
            OrderBy(Function(m) New Version(m.Name.Substring(9).Replace("_", ".")))
        For Each mi As Reflection.MethodInfo In steps
            If Not CBool(mi.Invoke(objMain, New Object() {Mdb})) Then
                Console.Error.WriteLine(Path.GetFileName(Program) & ": " & mi.Name & " failed")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The statements of a script: a statement ends with ; at the end of a line (the ; is not
    ''' passed on), and lines starting with -- are comments.
    ''' </summary>
    Private Function ReadStatements(ByVal ScriptFile As String) As List(Of String)
        Dim lstStatements As New List(Of String)
        Dim strStatement As String = ""
        For Each strLine As String In File.ReadAllLines(ScriptFile)
            Dim strTrimmed As String = strLine.Trim
            If strTrimmed = "" OrElse strTrimmed.StartsWith("--") Then Continue For
            If strTrimmed.EndsWith(";") Then
                lstStatements.Add(strStatement & strTrimmed.Substring(0, strTrimmed.Length - 1))
                strStatement = ""
            Else
                strStatement &= strTrimmed & " "
            End If
        Next
        If strStatement.Trim <> "" Then lstStatements.Add(strStatement.Trim)
        Return lstStatements
    End Function

End Module
