''' <summary>
''' A user control that wraps the syntax editor `syntaxedit` and exposes bookmark, clipboard, undo,
''' search and split-view commands to toolbar buttons and callers. Each state change in the editor
''' refreshes a caret status label, and raises TextModifiedEvent while the source is marked
''' modified. The edit functions return True only when the editor allowed and performed the action.
''' The split handlers keep the isSplitV and isSplitH flags in step with the editor, so one button
''' alternately splits and unsplits.
''' </summary>
Public Class Control_SourceCode

    Public AllSelected As Boolean = False ' Check to see if the All Review has been selected.
    Public Event TextModifiedEvent()

    ''' <summary>
    ''' Each flag is flipped only after the matching editor split or unsplit call returns without
    ''' throwing.
    ''' </summary>
    Public isSplitV As Boolean = False
    Public isSplitH As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ' Location Changed
    Private Sub _locationchanged(ByVal sender As Object, ByVal e As EventArgs) Handles syntaxedit.SourceStateChanged
        ' Modified Delegates
        If syntaxedit.Source.Modified Then
            ' While the source is marked modified, the event is raised as well; the status label
            ' follows the caret either way.
            RaiseEvent TextModifiedEvent()
        End If
        ' Changes
        Dim position As Point = syntaxedit.Source.Position
        Dim t As String = "Line # of $,  Character %"
        t = t.Replace("#", (position.Y + 1).ToString)
        t = t.Replace("$", syntaxedit.Lines.Count.ToString)
        t = t.Replace("%", (position.X + 1).ToString)
        ToolStripStatusLabel1.Text = t
    End Sub

#Region "Bookmark"

    ' On Bookmark
    Private Sub _togglebookmark(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbToggleBookmark.ItemClick
        ' Bookmark failures are swallowed, so a failed toggle or jump leaves the caret and
        ' bookmarks as they were and reports nothing.
        Try
            syntaxedit.Source.BookMarks.ToggleBookMark()
        Catch ex As Exception
        End Try
    End Sub

    ' Go To Previous Bookmark
    Private Sub bbPreviousBookmark_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbPreviousBookmark.ItemClick
        Try
            syntaxedit.Source.BookMarks.GotoPrevBookMark()
        Catch ex As Exception
        End Try
    End Sub

    ' Go To Next Bookmark
    Private Sub bbNextBookmark_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbNextBookmark.ItemClick
        Try
            syntaxedit.Source.BookMarks.GotoNextBookMark()
        Catch ex As Exception
        End Try
    End Sub

    ' Clear All Bookmarks
    Private Sub bbClearBookmarks_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbClearBookmarks.ItemClick
        Try
            syntaxedit.Source.BookMarks.ClearAllBookMarks()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Edit Toolbar"
    ' Select All
    Public Sub SelectAll()
        Try
            syntaxedit.Source.ActiveEdit.Selection.SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    ' Cut 
    Public Function CutSelection() As Boolean
        ' Returns False both when there is nothing to cut and when the cut throws, so callers
        ' cannot tell these cases apart.
        Try
            If syntaxedit.Source.ActiveEdit.Selection.CanCut Then
                syntaxedit.Source.ActiveEdit.Selection.Cut()
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ' Copy 
    Public Function CopySelection() As Boolean
        Try
            If syntaxedit.Source.ActiveEdit.Selection.CanCopy Then
                syntaxedit.Source.ActiveEdit.Selection.Copy()
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ' Paste
    Public Function PasteSelection() As Boolean
        ' Unlike cut and copy, paste has no handler here, so an editor exception reaches the
        ' caller.
        If syntaxedit.Source.ActiveEdit.Selection.CanPaste Then
            syntaxedit.Source.ActiveEdit.Selection.Paste()
            Return True
        End If
        Return False
    End Function

    ' Delete
    Public Function DeleteSelection() As Boolean
        ' Delete is allowed under the same CanCut test as cut, so it only removes a selection that
        ' could also have been cut.
        If syntaxedit.Source.ActiveEdit.Selection.CanCut Then
            syntaxedit.Source.ActiveEdit.Selection.Delete()
            Return True
        End If
        Return False
    End Function

    ' Undo
    Public Sub Undo()
        syntaxedit.Source.Undo()
    End Sub

    ' Redo
    Public Sub Redo()
        syntaxedit.Source.Redo()
    End Sub

    ' Find 
    Public Sub Find()
        ' Find and Replace both open the combined replace dialog.
        syntaxedit.DisplayReplaceDialog()
    End Sub

    ' Replace
    Public Sub Replace()
        syntaxedit.DisplayReplaceDialog()
    End Sub

#End Region

#Region "Split View"

    ' Vertical Split
    Private Sub splitv_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbSplitV.ItemClick
        Try
            ' The branch is chosen from the flag rather than from the editor, so the flag must
            ' match the real split state.
            If isSplitV Then
                syntaxedit.UnsplitViewVert()
                isSplitV = False
            Else
                syntaxedit.SplitViewVert()
                ' The divider sits at half the control width less 12, e.g. a width of 800 gives
                ' 388.
                syntaxedit.VertSplitter.SplitPosition = CInt(Me.Width / 2 - 12)
                isSplitV = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Horizontal Split
    Private Sub splith_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbSplitH.ItemClick
        Try
            If isSplitH Then
                syntaxedit.UnsplitViewHorz()
                isSplitH = False
            Else
                syntaxedit.SplitViewHorz()
                syntaxedit.HorzSplitter.SplitPosition = CInt(Me.Height / 2 - 12)
                isSplitH = True
            End If
        Catch ex As Exception
            ' Any failure in the horizontal toggle falls back to an unsplit view; isSplitH keeps
            ' the value it had before the click.
            syntaxedit.UnsplitViewHorz()
        End Try

    End Sub

#End Region

End Class
