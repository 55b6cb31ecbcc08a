''' <summary>
''' Both programs start as My.Application starts them: the main form named in
''' OnCreateMainForm is created and shown.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ArboretumDB_StartsWithNoDatabaseSelected()
        ' no database registered yet
        SaveSetting("ArboretumDB", "Settings", "Database", "")
        ' The database setting is emptied before the form is created, so start-up finds no
        ' database to open.
        Ui.Run(Sub()
                   ' CreateMainForm invokes the non-public OnCreateMainForm by reflection, just as
                   ' the program's own start would.
                   Dim frm As Form = Program.CreateMainForm(New ArboretumDB.My.MyApplication)
                   Assert.IsType(Of ArboretumDB.mdiMain)(frm)
                   frm.Show()
                   Ui.Pump(1500)
                   Assert.True(frm.Visible)
                   ' With no database registered, start-up reports that none has been selected.
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("No database has been selected"))
                   ' The first MenuStrip's first item is taken to be the File menu.
                   Dim menu As MenuStrip = frm.Controls.OfType(Of MenuStrip).First
                   Dim fileMenu As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem).First
                   Dim items As String() = fileMenu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray
                   ' The expected texts include the & mnemonic marker and a single ellipsis
                   ' character, exactly as the menu defines them.
                   Assert.Contains("&New Database", items)
                   Assert.Contains("&Select Database …", items)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ArboretumDBSupport_StartsWithItsButtons()
        Ui.Run(Sub()
                   Dim frm As Form = Program.CreateMainForm(New ArboretumDB_Support.My.MyApplication)
                   Assert.IsType(Of ArboretumDB_Support.frmSupport)(frm)
                   frm.Show()
                   Ui.Pump(500)
                   Assert.True(frm.Visible)
                   ' Controls lists only direct children, so a button placed inside a panel or
                   ' group box would not be found here.
                   Dim buttons As String() = frm.Controls.OfType(Of Button).Select(Function(b) b.Text).ToArray
                   Assert.Contains("View Errors", buttons)
                   frm.Close()
               End Sub)
    End Sub

End Class
