' Stand-in for the PT-MapLink mapping program that ArboretumDB's map-link buttons start. It shows
' no map: it reads the link named on its command line from MapLinks.xml and DataSources.xml in its
' own folder, as ArboretumDB writes them, and prints the map file, the data file the link points
' to and that file's rows. The same text goes to PT-MapLink.log beside the program, since
' ArboretumDB starts it without a console.
' "PT-MapLink.exe --install" records the program's folder (with a trailing separator, because
' ArboretumDB joins it straight to file names) as the value Path of the registry keys ArboretumDB
' reads.

Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports OfficeOpenXml

Module PTMapLink

    Private ReadOnly _output As New Text.StringBuilder

    Function Main(ByVal args() As String) As Integer
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        If Not folder.EndsWith(Path.DirectorySeparatorChar) Then folder &= Path.DirectorySeparatorChar

        If args.Length = 1 AndAlso args(0) = "--install" Then
            Return Install(folder)
        End If

        Dim result As Integer = 0
        Try
            If args.Length = 0 Then Throw New ArgumentException("Usage: PT-MapLink.exe ""<link name>"" | --install")
            ShowLink(folder, String.Join(" ", args))
        Catch ex As Exception
            Report("Error: " & ex.Message)
            result = 1
        End Try
        File.WriteAllText(folder & "PT-MapLink.log", _output.ToString)
        Return result
    End Function

    Private Sub Report(ByVal line As String)
        Console.WriteLine(line)
        _output.AppendLine(line)
    End Sub

    ''' <summary>
    ''' Finds MapLink[@Name] in MapLinks.xml, then each DataSource its DataSourceLinks name by Id in
    ''' DataSources.xml, and prints the worksheet TableName of the Excel file at SourcePath.
    ''' </summary>
    Private Sub ShowLink(ByVal folder As String, ByVal linkName As String)
        Report("PT-MapLink stand-in " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Report("Link: " & linkName)

        Dim mapLinks As New XmlDocument
        mapLinks.Load(folder & "MapLinks.xml")
        Dim dataSources As New XmlDocument
        dataSources.Load(folder & "DataSources.xml")

        Dim link As XmlElement = Nothing
        For Each node As XmlElement In mapLinks.DocumentElement.SelectNodes("MapLink")
            If node.GetAttribute("Name") = linkName Then link = node
        Next
        If link Is Nothing Then Throw New ApplicationException("No MapLink named """ & linkName & """ in " & folder & "MapLinks.xml")

        Report("Map file: " & NodeText(link, "MapFilePath"))
        Report("Coordinates: " & NodeText(link, "Coordinates"))

        For Each dsLink As XmlElement In link.SelectNodes("DataSourceLinks/DataSourceLink")
            Dim id As String = NodeText(dsLink, "DataSourceId")
            Dim source As XmlElement = Nothing
            For Each node As XmlElement In dataSources.DocumentElement.SelectNodes("DataSource")
                If node.GetAttribute("Id") = id Then source = node
            Next
            If source Is Nothing Then Throw New ApplicationException("No DataSource with Id " & id & " in " & folder & "DataSources.xml")

            Dim fields As New List(Of String)
            For Each field As XmlNode In dsLink.SelectNodes("PopupSettings/Fields/Field")
                fields.Add(field.InnerText)
            Next
            Report("Data source: " & source.GetAttribute("Name") & " (" & id & ")")
            Report("  Marker symbol " & NodeText(dsLink, "Symbol") & ", size " & NodeText(dsLink, "FontSize") &
                   ", colour " & NodeText(dsLink, "ColourArgb") & ", show ids " & NodeText(dsLink, "ShowIds"))
            Report("  Popup fields: " & String.Join(", ", fields))
            Report("  Id field: " & NodeText(source, "MapPrimaryIdField") & "; eastings: " & NodeText(source, "EastingsField") &
                   "; northings: " & NodeText(source, "NorthingsField"))
            Report("  " & NodeText(source, "SourceType") & " file: " & NodeText(source, "SourcePath"))
            Report("  Sheet: " & NodeText(source, "TableName"))
            PrintSheet(NodeText(source, "SourcePath"), NodeText(source, "TableName"))
        Next
    End Sub

    Private Function NodeText(ByVal parent As XmlNode, ByVal name As String) As String
        Dim node As XmlNode = parent.SelectSingleNode(name)
        If node Is Nothing Then Return ""
        Return node.InnerText
    End Function

    Private Sub PrintSheet(ByVal sourcePath As String, ByVal sheetName As String)
        ' The path is written with Windows separators (the temp folder & "\ArboretumDB...Link.xlsx");
        ' if it is not found as written, it is tried with forward slashes.
        Dim fileName As String = sourcePath
        If Not File.Exists(fileName) Then fileName = sourcePath.Replace("\", "/")
        If Not File.Exists(fileName) Then Throw New FileNotFoundException("Data file not found: " & sourcePath)

        Using package As New ExcelPackage(New FileInfo(fileName))
            Dim sheet As ExcelWorksheet = package.Workbook.Worksheets(sheetName)
            If sheet Is Nothing Then Throw New ApplicationException("No worksheet """ & sheetName & """ in " & fileName)
            If sheet.Dimension Is Nothing Then
                Report("  (no rows)")
                Return
            End If
            Report("  Rows (" & (sheet.Dimension.End.Row - 1).ToString & " after the header):")
            For row As Integer = 1 To sheet.Dimension.End.Row
                Dim cells As New List(Of String)
                For col As Integer = 1 To sheet.Dimension.End.Column
                    Dim value As Object = sheet.Cells(row, col).Value
                    cells.Add(If(value Is Nothing, "", value.ToString))
                Next
                Report("  " & String.Join(" | ", cells))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes Path = this folder under HKLM\SOFTWARE\BelleRen\PT-MapLink, where the program
    ''' looks for the mapping program, then reads it back.
    ''' </summary>
    Private Function Install(ByVal folder As String) As Integer
        For Each keyName As String In New String() {"SOFTWARE\BelleRen\PT-MapLink"}
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(keyName)
                key.SetValue("Path", folder)
                key.Flush()
            End Using
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(keyName, False)
                Console.WriteLine("HKLM\" & keyName & " Path = " & key.GetValue("Path").ToString)
            End Using
        Next
        Return 0
    End Function

End Module
