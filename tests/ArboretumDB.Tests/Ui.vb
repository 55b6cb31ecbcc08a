Imports System.Threading

''' <summary>
''' Runs test bodies on one UI thread and answers the program's message boxes, so that a test can
''' drive the forms as a user would and read what they said.
''' </summary>
Public Module Ui

    Private _thread As Thread
    Private _queue As New System.Collections.Concurrent.BlockingCollection(Of Action)

    ''' <summary>Texts of the message boxes shown while the last Run was going on.</summary>
    Public Messages As New List(Of String)

    ''' <summary>The answer given to the next message boxes (OK/Yes by default).</summary>
    Public Answers As New Queue(Of DialogResult)

    ''' <summary>The paths typed into the next open/save file dialogs (or chosen in a folder browser).</summary>
    Public FileAnswers As New Queue(Of String)

    ''' <summary>Actions waiting for a form of their type to open (see OnShown).</summary>
    Private _shown As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private _shownFailure As Exception

    ''' <summary>
    ''' Runs the action on the next form of type T to open (a modal dialog opened by a click), from
    ''' the message loop, so that the action can click its buttons and answer the boxes they show.
    ''' A failure closes the form and fails the Run.
    ''' </summary>
    Public Sub OnShown(Of T As Form)(ByVal action As Action(Of T))
        _shown.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(frm) action(CType(frm, T))))
    End Sub

    Public Sub Run(ByVal body As Action)
        If _thread Is Nothing Then
            Dim queue As System.Collections.Concurrent.BlockingCollection(Of Action) = _queue
            _thread = New Thread(Sub() Pump(queue))
            _thread.IsBackground = True
            _thread.SetApartmentState(ApartmentState.STA)
            _thread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim(False)
        _queue.Add(Sub()
                       Messages.Clear()
                       Dim answerer As New System.Windows.Forms.Timer With {.Interval = 200}
                       AddHandler answerer.Tick, AddressOf AnswerDialogs
                       answerer.Start()
                       Try
                           body()
                       Catch ex As Exception
                           failure = ex
                       Finally
                           If failure Is Nothing Then failure = _shownFailure
                           _shownFailure = Nothing
                           _shown.Clear()
                           answerer.Stop()
                           answerer.Dispose()
                           Answers.Clear()
                           FileAnswers.Clear()
                           done.Set()
                       End Try
                   End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then
            ' the stuck thread is left behind; the next test gets a UI thread of its own
            _thread = Nothing
            _queue = New System.Collections.Concurrent.BlockingCollection(Of Action)
            Throw New TimeoutException("UI test did not finish (messages: " & String.Join(" | ", Messages) & ")")
        End If
        If failure IsNot Nothing Then Throw New Exception(failure.Message & " (messages: " & String.Join(" | ", Messages) & ")", failure)
    End Sub

    ''' <summary>Lets the forms handle their messages for a while.</summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Pump(ByVal queue As System.Collections.Concurrent.BlockingCollection(Of Action))
        For Each work As Action In queue.GetConsumingEnumerable()
            work()
        Next
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each waiting As KeyValuePair(Of Type, Action(Of Form)) In _shown.ToList
            Dim shown As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) waiting.Key.IsInstanceOfType(f) AndAlso f.Visible)
            If shown IsNot Nothing Then
                _shown.Remove(waiting)
                ' posted, not run here: this timer does not tick again until its handler returns
                shown.BeginInvoke(Sub()
                                      Try
                                          waiting.Value.Invoke(shown)
                                      Catch ex As Exception
                                          _shownFailure = ex
                                          shown.Close()
                                      End Try
                                  End Sub)
            End If
        Next
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            If frm.Modal AndAlso frm.GetType.Name.Contains("MessageBox") Then
                ' Mono's message box keeps its text in a field of its own
                Dim textField As Reflection.FieldInfo = frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Messages.Add(If(textField Is Nothing, frm.Text, CStr(textField.GetValue(frm))))
                Dim answer As DialogResult = If(Answers.Count > 0, Answers.Dequeue, DialogResult.OK)
                ' its buttons are known by their text (Yes, No, OK, Cancel)
                Dim button As Button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer.ToString)
                If button Is Nothing Then button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                If button IsNot Nothing Then button.PerformClick() Else frm.Close()
            ElseIf frm.Modal AndAlso frm.GetType.FullName = "System.Windows.Forms.CommonDialog+DialogForm" AndAlso FileAnswers.Count > 0 Then
                If frm.Controls.OfType(Of ComboBox).Any Then
                    ' Mono's file dialog: the second combo box holds the file name
                    frm.Controls.OfType(Of ComboBox).ElementAt(1).Text = FileAnswers.Dequeue
                    frm.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                Else
                    ' Mono's folder browser: the dialog it belongs to takes the folder, then OK
                    Dim owner As Object = frm.GetType.GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)
                    CType(owner, FolderBrowserDialog).SelectedPath = FileAnswers.Dequeue
                    frm.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                End If
            End If
        Next
    End Sub

End Module
