' Shows HTML passed in by the caller in an embedded web browser for preview and printing, and lets
' the user save it. ShowMe writes the HTML to a fixed file under My Documents, clears the ready
' flag and opens the dialog modally. The Load handler then waits for a blank page to finish
' loading before navigating to that file.
Imports System.IO

Public Class dlgPrint
    ''' <summary>
    ''' _html keeps the original markup so a save writes it directly, while _file is the copy on
    ''' disk that the browser displays.
    ''' </summary>
    Private _html As String
    Private _file As String
    Private mblnInitialized As Boolean

    '''============================================================================
    ''' <summary>
    ''' Call the form to show it
    ''' </summary>
    '''============================================================================
    Friend Sub ShowMe(ByVal html As String)
        Try
            _html = html

            _file = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\ArboretumDB.html"
            My.Computer.FileSystem.WriteAllText(_file, _html, False)

            mblnInitialized = False
            Me.ShowDialog()
        Catch ex As System.Exception
            ProcessError(ex, Me.Name, "ShowMe")
        End Try
    End Sub

    Private Sub dlgPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'wait until the file is navigated

        web.Navigate("about:blank")

        ' Pumps messages until DocumentCompleted sets the flag, so the browser is ready before the
        ' real file is loaded.
        While Not mblnInitialized
            My.Application.DoEvents()
        End While

        web.Navigate(_file)
    End Sub

    Private Sub web_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles web.DocumentCompleted
        mblnInitialized = True
    End Sub


    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        web.ShowPrintPreviewDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim strfile As String = ""

        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.FileName = "Plants.html"

        ' Any result other than Cancel is treated as the user confirming the save.
        If Not SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            strfile = SaveFileDialog.FileName

            If My.Computer.FileSystem.FileExists(strfile) Then
                My.Computer.FileSystem.DeleteFile(strfile)
            End If

            My.Computer.FileSystem.WriteAllText(strfile, _html, False)

        End If

    End Sub
End Class
