Imports SelectTreeDialog.cSelectTreeRoutines
'-------------------------------------------------------------------------------
' Wireline selection dialog: the wirelines of the active database as a tree,
' to open one, name a new one, save under a name or delete one
'-------------------------------------------------------------------------------
Public Class frmSelectTreeDialog

#Region "Set by the caller"
    ''' <summary>
    ''' Chooses the title, whether txtName is typed or filled from the tree, which checks
    ''' NameRefusal makes, and whether OK deletes.
    ''' </summary>
    Public FileFunction As E_TreeDialogFileFunctions
    Public TreeViewComponentType As E_TreeDialogComponentTypes
    Public ProjectType As E_TreeDialogProjectTypes
    Public OKText As String = "OK"
    Public NewButton As Boolean
    Public NewText As String = ""
    ''' <summary>
    ''' Only with this set can the delete mode remove the wireline named CurrentFile.
    ''' </summary>
    Public AllowCurrentFileDelete As Boolean
    ''' <summary>
    ''' The tree preselects this name, and the delete mode compares with it, both by exact,
    ''' case-sensitive match.
    ''' </summary>
    Public CurrentFile As String = ""
    ''' <summary>
    ''' Each character of this text is refused in a name typed for a new wireline or a save as.
    ''' </summary>
    Public InvalidCharacters As String = ""
    Public FilenameLength As Integer = 32
    Public SaveAsBranchType As Integer
#End Region

#Region "Read by the caller"
    ''' <summary>
    ''' Stays True unless OK passes every check, so closing the dialog any other way reads as a
    ''' cancel.
    ''' </summary>
    Public UserCanceled As Boolean = True
    Public SelectedItem As String = ""
    ''' <summary>
    ''' True only when the delete mode removed the wireline named CurrentFile.
    ''' </summary>
    Public CurrentFileWasDeleted As Boolean
#End Region

    Private mDataPath As String

    Private Sub frmSelectTreeDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim env As New CerbObjs.CerberusEnvironment
        ' DataPath is the Database value under [Cerberus] in Cerberus.ini beside the program,
        ' taken relative to the program's folder.
        env.Initialize(0, CerbObjs.GL.GetInstallVersion)
        mDataPath = env.DataPath
        btnOK.Text = OKText
        Select Case FileFunction
            Case E_TreeDialogFileFunctions.kWirelineDialogOpenFile
                Me.Text = "Open Wireline"
            Case E_TreeDialogFileFunctions.kWirelineDialogSaveFileAs
                Me.Text = "Save Wireline As"
            Case E_TreeDialogFileFunctions.kWirelineDialogSelectNewFile
                Me.Text = "New Wireline"
            Case E_TreeDialogFileFunctions.kWirelineDialogDeleteCurrentFile
                Me.Text = "Delete Wireline"
                btnOK.Text = "Delete"
        End Select
        'a name is typed only for a new wireline or a save as; otherwise it is picked in the tree
        txtName.ReadOnly = FileFunction = E_TreeDialogFileFunctions.kWirelineDialogOpenFile OrElse FileFunction = E_TreeDialogFileFunctions.kWirelineDialogDeleteCurrentFile
        If Not txtName.ReadOnly Then Me.ActiveControl = txtName

        ' The single root holds every wireline as a child; NameRefusal reads Nodes(0) as this
        ' root, and selecting the root empties the name.
        Dim root As TreeNode = tvwFiles.Nodes.Add("Wirelines")
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(mDataPath, False, True)
        Dim rst As DAO.Recordset = db.OpenRecordset("wireline", DAO.RecordsetTypeEnum.dbOpenDynaset)
        Do Until rst.EOF
            Dim node As TreeNode = root.Nodes.Add(rst.Fields("wlName").Value)
            If node.Text = CurrentFile Then tvwFiles.SelectedNode = node
            rst.MoveNext()
        Loop
        rst.Close()
        db.Close()
        root.Expand()
        ' Preselecting CurrentFile can fill txtName through AfterSelect; a new wireline starts
        ' from an empty name instead.
        If FileFunction = E_TreeDialogFileFunctions.kWirelineDialogSelectNewFile Then txtName.Text = ""
    End Sub

    Private Sub tvwFiles_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFiles.AfterSelect
        ' The root is no wireline, so picking it leaves an empty name that OK refuses.
        txtName.Text = If(e.Node.Parent Is Nothing, "", e.Node.Text)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim name As String = txtName.Text.Trim()
        Dim refusal As String = NameRefusal(name)
        If refusal <> "" Then
            MessageBox.Show(refusal, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If FileFunction = E_TreeDialogFileFunctions.kWirelineDialogDeleteCurrentFile Then
            Call DeleteWireline(name)
            CurrentFileWasDeleted = (name = CurrentFile)
            'the editor shows the wireline beside the deleted one next
            Dim nextNode As TreeNode = If(tvwFiles.SelectedNode.NextNode, tvwFiles.SelectedNode.PrevNode)
            If Not CurrentFileWasDeleted Then
                name = CurrentFile
            ElseIf nextNode Is Nothing Then
                name = ""
            Else
                name = nextNode.Text
            End If
        End If
        ' The name to open, save under or show next after a delete.
        SelectedItem = name
        UserCanceled = False
        Me.Close()
    End Sub

    'Why the name can't be taken, or "" where it can
    Private Function NameRefusal(ByVal name As String) As String
        ' Names arrive trimmed, so a name of spaces is refused as empty.
        If name = "" Then Return "Select or enter a wireline name."
        Select Case FileFunction
            Case E_TreeDialogFileFunctions.kWirelineDialogDeleteCurrentFile
                If name = CurrentFile And Not AllowCurrentFileDelete Then Return "The current wireline cannot be deleted."
            Case E_TreeDialogFileFunctions.kWirelineDialogSaveFileAs, E_TreeDialogFileFunctions.kWirelineDialogSelectNewFile
                If name.Length > FilenameLength Then Return "A wireline name can have at most " & FilenameLength & " characters."
                If name.IndexOfAny(InvalidCharacters.ToCharArray()) >= 0 Then Return "A wireline name cannot hold any of: " & InvalidCharacters
                ' Only a new wireline must not match an existing name, compared ignoring case; a
                ' save as may name an existing wireline.
                If FileFunction = E_TreeDialogFileFunctions.kWirelineDialogSelectNewFile AndAlso
                    tvwFiles.Nodes(0).Nodes.Cast(Of TreeNode)().Any(Function(n) String.Equals(n.Text, name, StringComparison.OrdinalIgnoreCase)) Then
                    Return "The wireline " & name & " already exists."
                End If
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Opens the database writable and removes the first row whose wlName equals name exactly; it
    ''' does nothing when there is no such row.
    ''' </summary>
    Private Sub DeleteWireline(ByVal name As String)
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(mDataPath, False, False)
        Dim rst As DAO.Recordset = db.OpenRecordset("wireline", DAO.RecordsetTypeEnum.dbOpenDynaset)
        Do Until rst.EOF
            If rst.Fields("wlName").Value = name Then
                rst.Delete()
                Exit Do
            End If
            rst.MoveNext()
        Loop
        rst.Close()
        db.Close()
    End Sub

End Class
