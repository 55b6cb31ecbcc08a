' Handles input and reporting on the inspections form. The Validating handlers on four combo boxes
' discard typed text that matches no list item, and three of them also close their open dropdown
' when a key is pressed. Double-clicking a grid row opens that record through EditRecord, and a
' picture box toggles a side panel between collapsed and expanded widths. The required-work button
' turns every grid row into an HTML table row, looking up each row's work descriptions through one
' shared open connection. It then writes the page to the Documents folder and opens it. Failures
' go to ProcessError with the form and handler names.
Option Explicit On
Imports system.data.oledb

Partial Public Class frmInspections
    Inherits System.Windows.Forms.Form

    Private Sub cboCondition_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboCondition.Validating

        Try

            With Me.cboCondition

                ' FindStringExact returns -1 when no item's full text matches. For example, typing
                ' "Goo" when the list holds "Good" clears the combo. The event is not cancelled,
                ' so focus still moves on and the combo is simply left empty.
                If (.FindStringExact(.Text) = -1) Then
                    ' clear the text in the combo when the user enters a value not in the list
                    .Text = ""
                    .SelectedItem = Nothing
                End If

            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboCondition_Validating")
        End Try

    End Sub

    Private Sub cboDead_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboDead.KeyDown
        ' A key pressed while the list is open closes it first. e.Handled is not set, so the key
        ' still reaches the combo.
        If Me.cboDead.DroppedDown Then
            Me.cboDead.DroppedDown = False
        End If
    End Sub

    Private Sub cboDead_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboDead.Validating

        Try

            With Me.cboDead

                If (.FindStringExact(.Text) = -1) Then
                    ' clear the text in the combo when the user enters a value not in the list
                    .Text = ""
                    .SelectedItem = Nothing
                End If

            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboDead_Validating")
        End Try

    End Sub

    Private Sub cmdReqWork_Click(sender As System.Object, e As System.EventArgs) Handles cmdReqWork.Click


        ' The connection is created outside the Try so that Finally can always dispose it. It is
        ' opened once and reused for every row's query.
        Dim cn As New OleDbConnection(gstrConnectionString)
        Try

            cn.Open()

            Dim drr As OleDbDataReader
            Dim sSQL As String = ""

            Dim cntRows As Integer = 0
            Dim sb As New System.Text.StringBuilder
            With sb

                .Append(gobjSettings.html_top("Required Work"))

                .AppendLine("       <table>")
                .AppendLine("           <thead>")
                .AppendLine("               <tr>")
                .AppendLine("                   <th><b>Plant&nbsp;Ref&nbsp;/&nbsp;GPS</b></th>")
                .AppendLine("                   <th><b>Botanical&nbsp;Name&nbsp;/&nbsp;Common&nbsp;Name</b></th>")

                .AppendLine("                   <th><b>Work</b></th>")

                .AppendLine("                   <th><b>Timeframe&nbsp;/&nbsp;Comment</b></th>")
                .AppendLine("               </tr>")
                .AppendLine("           </thead>")

                Dim sCell As String = ""
                Dim InspectionID As Integer
                cntRows = 0

                ' Each grid row becomes one table row. An empty grid produces a page with only the
                ' header row.
                Do While cntRows <= Me.grdData.Rows.Count - 1

                    .AppendLine("           <tr>")

                    ' The first cell comes from column index 2 or 3, depending on the setting. The
                    ' other cells are read by column name.
                    If gobjSettings.ShowPlantNumberWithleadingZeroes = True Then
                        sCell = System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells(2).Value.ToString)  'Plant Number
                    Else
                        sCell = System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells(3).Value.ToString)  'PlantTypeGroupIndex
                    End If
                    ' The GPS text is encoded before its spaces become &nbsp;, so those entities
                    ' are not themselves escaped and the value stays on one line.
                    sCell = sCell & "&nbsp;<br/>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells("GPS").Value.ToString).Replace(" ", "&nbsp;") & "&nbsp;"
                    .AppendLine("               <td valign=""top"">" & sCell & "</td>")

                    sCell = System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells("BotanicalName").Value.ToString)
                    sCell = sCell & "&nbsp;<br/>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells("CommonName").Value.ToString) & "&nbsp;"
                    .AppendLine("               <td valign=""top"">" & sCell & "</td>")

                    ' The ID is parsed from its text form. An empty or non-numeric value throws,
                    ' which drops into the Catch and abandons the whole report.
                    InspectionID = CInt(Me.grdData.Rows(cntRows).Cells("ID").Value.ToString)
                    sSQL = "exec v_Get_RequiredWorkForPlant"
                    ' A new command is built for each row, and that row's inspection ID is passed
                    ' as a 4-byte integer parameter.
                    Dim cmd As New OleDbCommand(sSQL, cn)
                    Dim oParam As OleDbParameter

                    oParam = New OleDbParameter("INSPID", OleDbType.Integer, 4)
                    oParam.Value = InspectionID
                    cmd.Parameters.Add(oParam)

                    drr = cmd.ExecuteReader()

                    sCell = ""
                    Do While drr.Read
                        sCell = sCell & System.Net.WebUtility.HtmlEncode(drr.Item("rw_Description").ToString) & ", "
                    Loop
                    ' Removes the trailing separator. For example, "Prune, Mulch, " becomes
                    ' "Prune, Mulch". When no rows are returned, the cell stays empty.
                    If sCell.Length > 0 Then
                        sCell = sCell.Substring(0, sCell.Length - 2)
                    End If

                    ' The reader is closed before the next row runs another command on the same
                    ' connection.
                    drr.Close()
                    .AppendLine("               <td valign=""top"">" & sCell & "</td>")

                    sCell = System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells("Timeframe").Value.ToString)
                    sCell = sCell & "&nbsp;<br/>" & System.Net.WebUtility.HtmlEncode(Me.grdData.Rows(cntRows).Cells("WorkComment").Value.ToString) & "&nbsp;"
                    .AppendLine("               <td valign=""top"">" & sCell & "</td>")

                    .AppendLine("           </tr>")

                    cntRows += 1
                Loop

                .AppendLine("       </table>")

                ' The date uses the current culture's short date format.
                .AppendLine("       <p>Printed: " & Now.ToShortDateString & "</p>")
                .AppendLine("   </body>")
                .AppendLine("</html>")

            End With

            Dim page As String = ""
            With My.Computer.FileSystem
                ' The file name is fixed, so each run overwrites the previous report (append is
                ' False).
                page = .SpecialDirectories.MyDocuments & "\ArboretumDB.html"
                .WriteAllText(page, sb.ToString, False)
            End With

            ' Starting the .html path opens it in whatever program is associated with that file
            ' type.
            Process.Start(page)


        Catch ex As Exception
            ProcessError(ex, Me.Name, "cmdPrint_Click")
        Finally
            cn.Dispose()
        End Try


    End Sub

    Private Sub grdData_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdData.CellMouseDoubleClick

        Try

            ' A header double-click gives RowIndex -1 and is ignored. Otherwise the ID and
            ' in_PlantID come from the first selected row, not from e.RowIndex.
            If e.RowIndex > -1 Then
                EditRecord(CInt(Me.grdData.SelectedRows(0).Cells("ID").Value), CInt(Me.grdData.SelectedRows(0).Cells("in_PlantID").Value))
            End If

        Catch ex As Exception
            ProcessError(ex, Me.Name, "grdData_CellMouseDoubleClick")
        End Try

    End Sub


    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click


    End Sub

    Private Sub PictureBox1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' A width of exactly 6 counts as collapsed, and any other width is treated as expanded and
        ' collapses back to 6. The image is switched to match the new state.
        If Me.Panel1.Width = 6 Then
            Me.Panel1.Width = 282
            Me.PictureBox1.Image = My.Resources.Resources.contract
        Else
            Me.Panel1.Width = 6
            Me.PictureBox1.Image = My.Resources.Resources.expand
        End If
    End Sub

    Private Sub cboCategory_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        ' Behaves the same as the cboDead key handler, closing the open list before the key is
        ' processed.
        If Me.cboCategory.DroppedDown Then
            Me.cboCategory.DroppedDown = False
        End If
    End Sub

    Private Sub cboCategory_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboCategory.Validating

        Try

            With Me.cboCategory

                ' Same rule as the other combos: text matching no item is cleared and the
                ' selection is reset.
                If (.FindStringExact(.Text) = -1) Then
                    ' clear the text in the combo when the user enters a value not in the list
                    .Text = ""
                    .SelectedItem = Nothing
                End If

            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboCategory_Validating")
        End Try

    End Sub

    Private Sub cboInspections_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboInspections.KeyDown
        ' Closes the open list on any key press, as the other combo key handlers do.
        If Me.cboInspections.DroppedDown Then
            Me.cboInspections.DroppedDown = False
        End If
    End Sub

    Private Sub cboInspections_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cboInspections.Validating

        Try

            With Me.cboInspections

                ' An unmatched entry is cleared here too, so the combo only ever keeps a value
                ' that exists in its list.
                If (.FindStringExact(.Text) = -1) Then
                    ' clear the text in the combo when the user enters a value not in the list
                    .Text = ""
                    .SelectedItem = Nothing
                End If

            End With

        Catch ex As Exception
            ProcessError(ex, Me.Name, "cboInspections_Validating")
        End Try

    End Sub

End Class
