''' <summary>
''' Keeps a most-recent-first list of database paths in slots 1 to _Max of a fixed array, with slot
''' 0 unused. The list is mirrored to the application's settings under the "Recent" section, keyed
''' "1" to "_Max". Each change writes every slot back to settings and then reloads the array from
''' them, so the array matches what was saved.
''' </summary>
Public Class clsRecentFiles
    Private _RecentDatabases(16) As String

    Private _AppName As String

    Private _Max As Integer

    Friend Sub New(ByVal AppName As String, ByVal MaxFiles As Integer)
        Try
            _AppName = AppName
            ' Values above 16 are clamped before loading, so the list still loads; the exception
            ' raised afterwards is only passed to modGlobal.ProcessError.
            If MaxFiles > 16 Then
                _Max = 16
            Else
                _Max = MaxFiles
            End If

            Call LoadRecentDatabases()

            If MaxFiles > 16 Then Throw New Exception("Max Files Too Big")
        Catch ex As Exception
            Call modGlobal.ProcessError(ex, "clsRecentFiles", "New")
        End Try

    End Sub

    Friend Property Item(ByVal idx As Integer) As String
        Get
            ' This class never fills index 0, so callers use indexes 1 to _Max.
            Return _RecentDatabases(idx)
        End Get
        Set(ByVal Value As String)
            _RecentDatabases(idx) = Value
        End Set
    End Property

    Friend Sub LoadRecentDatabases()
        Dim i As Integer
        Try
            For i = 1 To _Max
                _RecentDatabases(i) = GetSetting(_AppName, "Recent", i.ToString, "")
            Next
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub RecentDBLoaded(ByVal FileName As String)


        Dim i As Integer
        Dim j As Integer
        Dim bolFound As Boolean = False

        For i = 1 To _Max
            ' The comparison ignores case. Example: with the list A, B, C, loading C moves B to
            ' slot 3 and A to slot 2, giving C, A, B.
            If _RecentDatabases(i).ToLower = FileName.ToLower Then 'found DB = move to top
                bolFound = True
                For j = i To 2 Step -1
                    _RecentDatabases(j) = _RecentDatabases(j - 1)
                Next
                _RecentDatabases(1) = FileName
                Exit For
            End If
        Next

        If Not bolFound Then 'not already there, move them down one and add new at top
            ' A new name pushes the entry in slot _Max off the list.
            For i = _Max To 2 Step -1
                _RecentDatabases(i) = _RecentDatabases(i - 1)
            Next
            _RecentDatabases(1) = FileName
        End If

        For i = 1 To _Max
            SaveSetting(_AppName, "Recent", i.ToString, _RecentDatabases(i))
        Next

        Call LoadRecentDatabases()

    End Sub

    Friend Sub RemoveRecentDB(ByVal FileName As String)
        Dim i As Integer
        Dim j As Integer

        For i = 1 To _Max
            ' This match is case-sensitive, unlike the one in RecentDBLoaded. Later entries move
            ' up one place and the last slot is blanked.
            If _RecentDatabases(i) = FileName Then
                For j = i To _Max - 1
                    _RecentDatabases(j) = _RecentDatabases(j + 1)
                Next
                _RecentDatabases(_Max) = ""
                Exit For
            End If
        Next

        For i = 1 To _Max
            SaveSetting(_AppName, "Recent", i.ToString, _RecentDatabases(i))
        Next

        Call LoadRecentDatabases()

    End Sub

    Friend Sub ClearAllRecentDB()
        Dim i As Integer

        For i = 1 To _Max
            SaveSetting(_AppName, "Recent", i.ToString, "")
        Next

        Call LoadRecentDatabases()

    End Sub

End Class
