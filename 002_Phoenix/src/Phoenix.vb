' Drives the main form's tool gallery and solution tree. A right-click opens the tools dialog on
' the clicked tool, and a left-click launches it. Dragging moves items between gallery groups:
' mouse-down stores the hit item and a cursor made from its image in the shared fields
' dragItemHitInfo and DragDropCursor, and mouse-move starts the drag that drop then completes. The
' gallery is rebuilt from Globals.Tools.ToolBox, and the tree lists project files. A module shows
' message boxes whose default caption and icon depend on a message type.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.ViewInfo

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Tool Gallery Events"

    ''' <summary>
    ''' Only a right-button release over an item acts. Once the modal dialog returns,
    ''' ToolGalleryLoad rebuilds the gallery from the tool list.
    ''' </summary>
    Private Sub _toolbox_itemclicked(sender As Object, e As MouseEventArgs) Handles GalleryControl_Toolbox.MouseUp
        Select Case e.Button
            Case MouseButtons.Right
                Dim item As GalleryItem
                Dim hitInfo As RibbonHitInfo = GalleryControl_Toolbox.CalcHitInfo(e.Location)
                If hitInfo.InGalleryItem Then
                    item = hitInfo.GalleryItem
                    ' The caption is the tool's Nickname, as set in ToolGalleryLoad, so it
                    ' identifies the tool to the dialog.
                    My.Forms.Dialog_Tools.InitialTool = item.Caption
                    ' ShowDialog throws if the form is already visible, so it is hidden first.
                    My.Forms.Dialog_Tools.Hide()
                    My.Forms.Dialog_Tools.ShowDialog()
                    ToolGalleryLoad()
                End If
        End Select
    End Sub

    Private Sub GalleryControlGallery1_ItemClick(sender As Object, e As GalleryItemClickEventArgs) Handles GalleryControl_Toolbox.Gallery.ItemClick
        Beep()
        Try
            Dim item As GalleryItem = e.Item
            ' Any exception from LaunchTool is reduced to one generic message, and its details are
            ' not shown.
            LaunchTool(item.Caption, "")
        Catch ex As Exception
            MsgBox("There was a problem with launching a tool", MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

#Region "Drag and Drop"

    Private Sub GalleryControl_Toolbox_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles GalleryControl_Toolbox.GiveFeedback
        ' Default cursors are turned off so the item-image cursor built on mouse-down is shown
        ' throughout the drag.
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
            Cursor.Current = DragDropCursor
        Else
            Cursor.Current = DragDropCursor
        End If
    End Sub

    ''' <summary>
    ''' If the item image is not a Bitmap, or is Nothing (as for tools whose icon could not be
    ''' read), the cast or GetHicon throws. The catch then falls through to clearing
    ''' dragItemHitInfo, so such items cannot be dragged.
    ''' </summary>
    Private Sub galleryControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles GalleryControl_Toolbox.MouseDown
        Dim gallery As GalleryControl = CType(sender, GalleryControl)
        Dim hitInfo As RibbonHitInfo = gallery.CalcHitInfo(e.Location)
        If hitInfo.InGalleryItem Then
            dragItemHitInfo = hitInfo
            Try
                Dim itemImage As Bitmap = CType(hitInfo.GalleryItem.Image, Bitmap)
                ' The previous cursor is disposed before it is replaced, so a new one is not
                ' leaked on every press.
                If DragDropCursor IsNot Nothing Then DragDropCursor.Dispose()
                DragDropCursor = New Cursor(itemImage.GetHicon())
                Return
            Catch ex As Exception
            End Try
        End If
        dragItemHitInfo = Nothing
    End Sub

    Private Sub galleryControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles GalleryControl_Toolbox.MouseMove
        If e.Button = MouseButtons.Left Then
            ' A drag with any modifier key held is ignored.
            If Control.ModifierKeys <> Keys.None Then
                Return
            End If
            If dragItemHitInfo Is Nothing Then
                Return
            End If
            Dim dragRect As Rectangle
            Dim dragSize As Size = SystemInformation.DragSize
            Dim hitPoint As Point = dragItemHitInfo.HitPoint
            ' The rectangle is centred on the press point. With a DragSize of 4 by 4 and a press
            ' at (100,50), it spans 98 to 102 by 48 to 52, so the drag starts once the pointer
            ' reaches (103,50).
            dragRect = New Rectangle(hitPoint.X - dragSize.Width \ 2, dragItemHitInfo.HitPoint.Y - dragSize.Height \ 2, dragSize.Width, dragSize.Height)
            If Not dragRect.Contains(e.Location) Then
                GalleryControl_Toolbox.DoDragDrop(dragItemHitInfo.GalleryItem, DragDropEffects.Move)
            End If
        End If
    End Sub

    Private Sub galleryControl2_DragOver(sender As Object, e As DragEventArgs) Handles GalleryControl_Toolbox.DragOver
        ' Only GalleryItem data gets a Move effect, and any other data leaves the effect
        ' unchanged.
        If e.Data.GetDataPresent(GetType(GalleryItem)) Then
            e.Data.GetDataPresent(GetType(GalleryItem))
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub galleryControl2_DragDrop(sender As Object, e As DragEventArgs) Handles GalleryControl_Toolbox.DragDrop
        If Not e.Data.GetDataPresent(GetType(GalleryItem)) Then
            Return
        End If
        Dim sourceGroup As GalleryItemGroup
        Dim item As GalleryItem = TryCast(e.Data.GetData(GetType(GalleryItem)), GalleryItem)
        sourceGroup = item.GalleryGroup
        Dim gallery As GalleryControl = CType(sender, GalleryControl)
        Dim hitInfo As RibbonHitInfo
        Dim groupIndex As Integer
        ' DragEventArgs gives screen coordinates, so they are converted to client coordinates
        ' before hit-testing.
        hitInfo = gallery.CalcHitInfo(gallery.PointToClient(New Point(e.X, e.Y)))
        ' In multi-group mode, a drop on a group adds a clone there. A drop elsewhere creates a
        ' new group that takes the source group's caption. In both cases the original is then
        ' removed, so dropping on the item's own group moves it to the end.
        If My.Settings.MultiGroupGalleries Then
            If hitInfo.InGalleryGroup Then
                hitInfo.GalleryItemGroup.Items.Add(CType(item.Clone(), GalleryItem))
            Else
                groupIndex = gallery.Gallery.Groups.Add(New GalleryItemGroup())
                gallery.Gallery.Groups(groupIndex).Caption = item.GalleryGroup.Caption
                gallery.Gallery.Groups(groupIndex).Items.Add(CType(item.Clone(), GalleryItem))
            End If
            sourceGroup.Items.Remove(item)
            ' Disposing a group that has become empty is optional and wrapped so a failure cannot
            ' interrupt the drop.
            If My.Settings.RemoveEmptyGalleryGroups Then
                If sourceGroup.Items.Count = 0 Then
                    Try
                        sourceGroup.Dispose()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Else
            ' In single-group mode, every item lives in group 0, so the clone is appended there
            ' and the original removed.
            hitInfo.Gallery.Groups(0).Items.Add(CType(item.Clone(), GalleryItem))
            item.Gallery.Groups(0).Items.Remove(item)
        End If
        DragDropCursor = Nothing
    End Sub

#End Region

#Region "NavBar2"

#End Region

#Region "Gallery Control Built 2"


#End Region

#Region "NavBar1"
#End Region

#Region "Form Loaders"

    ''' <summary>
    ''' The root node shows the solutions path. The project nodes come from a recursive search of
    ''' Globals.ProjectsFolder, and each node's Tag holds the file's full path for later use.
    ''' </summary>
    Public Sub ShowSolutionTree()
        SolutionTree.Nodes.Clear()
        Dim projectFiles() As String
        Dim rootNode As TreeNode
        Dim solutionsPath As String = String.Empty
        solutionsPath = IO.Path.Combine(Globals.AppDataFolder, My.Settings.SolutionsFolder)
        rootNode = SolutionTree.Nodes.Add(solutionsPath)
        projectFiles = IO.Directory.GetFiles(Globals.ProjectsFolder, "*.phx", IO.SearchOption.AllDirectories)
        Dim projectNode As TreeNode
        For Each projectFile As String In projectFiles
            projectNode = SolutionTree.Nodes(0).Nodes.Add(IO.Path.GetFileNameWithoutExtension(projectFile))
            projectNode.Tag = projectFile
            projectNode.ForeColor = Color.DarkBlue
        Next
        SolutionTree.ExpandAll()
    End Sub

    ''' <summary>
    ''' One item is built per tool. A relative Pathname is resolved against Globals.ToolsFolder. If
    ''' icon extraction fails, the item is still added, just without an image. All items go into
    ''' group 0, which must already exist.
    ''' </summary>
    Private Sub ToolGalleryLoad()
        GalleryControl_Toolbox.Gallery.DestroyItems()
        Dim item As GalleryItem
        Dim toolIcon As Icon
        Dim toolPath As String
        For Each tool As class_Tool In Globals.Tools.ToolBox
            item = New GalleryItem()
            item.Caption = tool.Nickname
            Try
                toolPath = tool.Pathname
                If Not IO.Path.IsPathRooted(toolPath) Then
                    toolPath = IO.Path.Combine(Globals.ToolsFolder, toolPath)
                End If
                toolIcon = Globals.ReturnIcon(toolPath, 0, False)
                If toolIcon IsNot Nothing Then
                    item.Image = toolIcon.ToBitmap()
                End If
            Catch ex As Exception
            End Try
            GalleryControl_Toolbox.Gallery.Groups(0).Items.Add(item)
        Next
        GalleryControl_Toolbox.Refresh()
    End Sub

#End Region

End Class

''' <summary>
''' Module containing function(s) to allow more control of the showing of dialog boxes for errors/warnings etc.
''' </summary>
''' <remarks></remarks>
Module modErrorHandler

    ''' <summary>
    ''' Comparing a String to Nothing in VB is also true for an empty string, so an empty caption
    ''' gets the default too. The MessageBox result is discarded, so the caller cannot learn which
    ''' button was pressed.
    ''' </summary>
    Public Sub WriteError(ByVal msg As String, Optional ByVal ErrType As ErrorType = ErrorType.tError, Optional caption As String = Nothing, Optional buttons As MessageBoxButtons =
                          MessageBoxButtons.OK)
        ' determine caption and icon, based on message type
        Select Case ErrType
            Case ErrorType.tError ' if error
                If caption = Nothing Then caption = "Error"
                MessageBox.Show(msg, caption, buttons, MessageBoxIcon.Error)
            Case ErrorType.tWarning ' if warning
                If caption = Nothing Then caption = "Warning"
                MessageBox.Show(msg, caption, buttons, MessageBoxIcon.Warning)
            Case ErrorType.tInformation ' if just information
                If caption = Nothing Then caption = "Information"
                MessageBox.Show(msg, caption, buttons, MessageBoxIcon.Information)
        End Select


    End Sub

    ''' <summary>
    ''' tError is the first member and therefore the default value of WriteError's ErrType.
    ''' </summary>
    Public Enum ErrorType
        tError
        tWarning
        tInformation
    End Enum

End Module
