'-------------------------------------------------------------------------------
' Most recently used names, newest first, each once, listed in menus;
' picking one raises OpenFile
'-------------------------------------------------------------------------------
Public Class MRUList
    Public Event OpenFile(ByVal name As String)

    Private ReadOnly mMaxFiles As Integer
    Private ReadOnly mMenuItem As ToolStripMenuItem
    Private ReadOnly mContextMenu As ContextMenuStrip
    Private ReadOnly mNames As New List(Of String)
    Private ReadOnly mShown As New List(Of ToolStripItem)

    'The names are listed in menuItem's drop-down and below the first item of contextMenu, where these are given
    Public Sub New(ByVal maxFiles As Integer, ByVal menuItem As ToolStripMenuItem, ByVal contextMenu As ContextMenuStrip)
        mMaxFiles = maxFiles
        mMenuItem = menuItem
        mContextMenu = contextMenu
    End Sub

    Public Sub Add(ByVal name As String)
        ' Removing first keeps each name once and moves a repeat to the front. With max 3 and A,
        ' B, C, adding B gives B, A, C; adding D next gives D, B, A.
        mNames.Remove(name)
        mNames.Insert(0, name)
        If mNames.Count > mMaxFiles Then mNames.RemoveRange(mMaxFiles, mNames.Count - mMaxFiles)
        ShowNames()
    End Sub

    Public Sub Remove(ByVal name As String)
        mNames.Remove(name)
        ShowNames()
    End Sub

    Public Sub RemoveAllFiles()
        mNames.Clear()
        ShowNames()
    End Sub

    Private Sub ShowNames()
        ' Only the items this list added are removed, each through its own Owner, so other menu
        ' entries stay; the names are then appended after them.
        For Each item As ToolStripItem In mShown
            item.Owner.Items.Remove(item)
        Next
        mShown.Clear()
        For Each name As String In mNames
            If mMenuItem IsNot Nothing Then ShowName(mMenuItem.DropDownItems, name)
            If mContextMenu IsNot Nothing Then ShowName(mContextMenu.Items, name)
        Next
    End Sub

    Private Sub ShowName(ByVal items As ToolStripItemCollection, ByVal name As String)
        ' The lambda captures this call's name, so each entry raises OpenFile with its own name.
        Dim item As New ToolStripMenuItem(name, Nothing, Sub() RaiseEvent OpenFile(name))
        items.Add(item)
        ' With both menus given, each name adds two entries here.
        mShown.Add(item)
    End Sub
End Class
