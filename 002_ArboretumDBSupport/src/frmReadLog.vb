''' <summary>
''' Reads the Windows Application event log, shows only entries from the three ArboretumDB sources
''' in a ListView, and lets the user view one entry or export them all to a text file. Loading the
''' form and the Find button both go through FindLogEntries, which clears the list before refilling
''' it so rows are not duplicated. The export and double-click handlers read the four subitems back
''' by position, so they rely on the time, source, type, message order that ListEventLog adds them
''' in.
''' </summary>
Public Class frmReadLog

    Sub ListEventLog()
        ' Get the logs on the machine
        Dim el() As EventLog
        ' Getting event logs
        el = EventLog.GetEventLogs
        Dim e As EventLog
        Dim i As Integer
        ' Look for the application log
        For i = 0 To el.Length - 1
            ' E when displayName = "Application"
            e = el(i)
            ' The log is matched by display name, and Exit For stops the scan after the first
            ' match.
            If e.LogDisplayName = "Application" Then
                'Iterate through the entries in the application log
                For Each EventLogEntry As EventLogEntry In e.Entries
                    ' Find only the entries for ArboretumDB
                    If EventLogEntry.Source.ToLower = "arboretumdb" Or EventLogEntry.Source.ToLower = "arboretumdb-workschedule" Or EventLogEntry.Source.ToLower = "arboretumdb-interface" Then
                        ' The item text becomes subitem 0, so the three added subitems sit at
                        ' positions 1 to 3.
                        Dim item As ListViewItem = ListView1.Items.Add(EventLogEntry.TimeGenerated.ToString)
                        item.SubItems.Add(EventLogEntry.Source)
                        item.SubItems.Add(EventLogEntry.EntryType.ToString)
                        item.SubItems.Add(EventLogEntry.Message)
                    End If
                    EventLogEntry = Nothing
                Next
                Exit For      'Break the loop
            End If
        Next
        ' Every log returned by GetEventLogs is disposed, not just the one that was read.
        For Each log As EventLog In el
            log.Dispose()
        Next
    End Sub

    Private Sub frmReadLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.arbosupporticon
        FindLogEntries()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        FindLogEntries()
    End Sub

    Private Sub FindLogEntries()
        ListView1.Items.Clear()
        ListEventLog()
        ' Column widths are set after filling so they fit the loaded text.
        ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        SaveFileDialog.FileName = "ArboretumDB_LOG.txt"
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' Any result other than Cancel goes ahead with the export.
        If SaveFileDialog.ShowDialog <> DialogResult.Cancel Then
            Dim objectcounter As Integer = 0
            Dim itemcounter As Integer = 0
            Dim builder As New System.Text.StringBuilder()


            Dim lvsi As ListViewItem
            For itemcounter = 0 To ListView1.Items.Count - 1
                lvsi = ListView1.Items(itemcounter)

                ' Each column value goes on its own line, so one entry gives four lines followed
                ' by a separator block; two entries give eight value lines and two separators.
                For objectcounter = 0 To ListView1.Columns.Count - 1
                    builder.Append(lvsi.SubItems(objectcounter).Text + vbNewLine)
                Next

                builder.Append(vbNewLine + vbNewLine + "+-+-+-+" + vbNewLine + vbNewLine)
            Next

            Dim aFile As System.IO.FileStream
            ' FileMode.Create overwrites a file that already exists at the chosen path.
            aFile = New System.IO.FileStream(SaveFileDialog.FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            ' Encoding.GetEncoding(0) uses the system's default code page, and closing the writer
            ' also closes the file stream.
            Dim objWriter As New System.IO.StreamWriter(aFile, System.Text.Encoding.GetEncoding(0))
            objWriter.Write(builder.ToString)
            objWriter.Close()
            MessageBox.Show("A file has been created called: " & My.Computer.FileSystem.GetFileInfo(SaveFileDialog.FileName).Name & vbCrLf & vbCrLf & _
                            "This will be in your Documents Folder (unless you chose an alternative location)" & vbCrLf & vbCrLf & "This contains important information to help resolve problems with the ArboretumDB suite of programs.", "ArboretumDB Error Log", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim lvi As ListViewItem = ListView1.SelectedItems(0)
        ' Time and source go on one line, then type and message each follow a blank line.
        MessageBox.Show(lvi.SubItems(0).Text & " " & lvi.SubItems(1).Text & vbCrLf & vbCrLf & lvi.SubItems(2).Text & vbCrLf & vbCrLf & lvi.SubItems(3).Text)
        lvi = Nothing
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
