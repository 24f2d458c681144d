Imports TALTAREN.TALTARENControls
#Region "Introduction"
'-------------------------------------------------------------------------------
' Cerberus Wireline Editor
'-------------------------------------------------------------------------------
#End Region
''' <summary>
''' A COM-visible Windows Forms editor for wireline and slickline records: the user picks, views,
''' creates, edits, saves, saves as and deletes them, while one WirelineClass object holds the
''' record that the text boxes read from and write to. A record is chosen through a tree selection
''' dialog or the recently used list. GetWLDetails loads it and locks the boxes, btnEdit_Click
''' unlocks them, TextChanged copies each edit into the object through the unit converter,
''' Validating checks ranges, and SaveChanges writes the object back and reloads it. Shared flags
''' set the order of this work: Loading mutes the change handlers while code fills the boxes,
''' mDataSaved drives the prompt in CheckForSave, mCancel carries a failed check to the save paths,
''' and mNoOnExit with nullifyWireline let a declined save skip validation and blank the editor. An
''' outside caller enters through ShowFromVB6 or ShowDialogFromVB6 and learns the outcome through
''' the WLUpdated and WLClosed events.
''' </summary>
<ComClass("b74e772d-efb2-4790-859e-58f1d18559ac", "7e539c60-5705-4e41-8402-4d41be6c4539", "4f5bc67c-d560-4442-806b-2999ec09289b"), _
 System.Runtime.InteropServices.ProgId("ZenneNex96.WirelineEditor")> _
Public Class WirelineEditor

#Region "COMClass"

    ' The ComClass ID's
    Friend Const ClassID As String = "b74e772d-efb2-4790-859e-58f1d18559ac"
    ''' <summary>
    ''' ClassID, InterfaceID and EventID hold the same three GUID strings, in the same order, as the
    ''' ComClass attribute on the class.
    ''' </summary>
    Friend Const InterfaceID As String = "7e539c60-5705-4e41-8402-4d41be6c4539"
    Friend Const EventID As String = "4f5bc67c-d560-4442-806b-2999ec09289b"

#End Region


#Region "Declarations"

#Region "Events"
    ''' <summary>
    ''' Raised with the current wireline object from FormClosed, and raised directly by
    ''' ShowDialogFromVB6 in select-only mode, where the form is never shown.
    ''' </summary>
    Public Event WLClosed(ByVal Wireline As CerbObjs.WirelineClass)
    ''' <summary>
    ''' Raised by GetWLDetails only after wlc.Load returns a record whose name matches the one
    ''' requested; a missing name or a load that throws does not raise it.
    ''' </summary>
    Public Event WLUpdated(ByVal Wireline As CerbObjs.WirelineClass)

#End Region

#Region " Classes"
    ''' <summary>
    ''' The single record the form edits; UpdateForm and GetWLDetails read it into the boxes, and
    ''' TextBox_TextChanged writes edits into it, so it holds unsaved changes until SaveChanges
    ''' writes it out. A negative numeric value shows as a blank box, and -1 is what the code stores
    ''' for no value.
    ''' </summary>
    Private wlc As CerbObjs.WirelineClass
    ''' <summary>
    ''' Supplies DataPath, copied into wlc before each load and save, and ExePath for the help file;
    ''' it is created once in InitializeMembers.
    ''' </summary>
    Private mEnv As CerbObjs.CerberusEnvironment
#End Region

#Region " DAO Object Declarations"
    ''' <summary>
    ''' One DAO engine for the life of the form; NameExists opens a database through it on each
    ''' call.
    ''' </summary>
    Private DAODBEngine_definst As New DAO.DBEngine
#End Region

#Region " Program Variables"
    ''' <summary>
    ''' The read-only back colour, captured from txtMaxTempRating in Load before edit mode turns any
    ''' box white; DisableControls paints it back.
    ''' </summary>
    Private colorControl As Color
    ''' <summary>
    ''' Name of the wireline in the editor; "&lt;not set&gt;" and "" both mean none is chosen, which
    ''' the entry points, Load and CheckForSave test for.
    ''' </summary>
    Private mWirelineName As String
    Private mCableType As String
    ''' <summary>
    ''' False from the first unsaved edit until a load, a save or a No answer in CheckForSave;
    ''' CheckForSave prompts only while it is False.
    ''' </summary>
    Private mDataSaved As Boolean = True
    ''' <summary>
    ''' Declared WithEvents so that picking an entry raises OpenFile, which m_MruList_OpenFile
    ''' handles.
    ''' </summary>
    Private WithEvents m_MruList As MRUList
    Private mUnits As CerbObjs.UnitList
    ''' <summary>
    ''' Set by the Exit command after it has already run CheckForSave, so FormClosing does not
    ''' prompt a second time; closing by the window's close box leaves it False.
    ''' </summary>
    Private skipSaveOnFormClosing As Boolean
    Private LoadedConductors As Int16
    ''' <summary>
    ''' True while the New command runs; a No answer in CheckForSave during that time sets
    ''' nullifyWireline.
    ''' </summary>
    Private newWireline As Boolean = False
    ''' <summary>
    ''' Request from CheckForSave to blank the editor; FormClosing or the New command consumes it,
    ''' clears it and calls nullifyEditorFields.
    ''' </summary>
    Private nullifyWireline As Boolean = False
    Private saveClicked As Boolean
    ''' <summary>
    ''' Set by the Exit command around its CheckForSave call so a No answer blanks the editor, as
    ''' newWireline does for New; it is cleared only if that prompt is canceled.
    ''' </summary>
    Private exitingForm As Boolean
    ''' <summary>
    ''' Set by TextBox_Validating when a box fails; the save paths and CheckForSave read and clear
    ''' it, and TextBox_TextChanged clears it on the next edit.
    ''' </summary>
    Private mCancel As Boolean
    ''' <summary>
    ''' Set when the user answers No to the save prompt; the next TextBox_Validating call clears it
    ''' and skips its checks, so a failing box cannot block discarding the changes.
    ''' </summary>
    Private mNoOnExit As Boolean
    ''' <summary>
    ''' True while code fills the controls, so the TextChanged, CheckedChanged and
    ''' SelectedIndexChanged handlers ignore those changes instead of copying them into wlc and
    ''' marking the data unsaved; UpdateForm also adds to the MRU list only while it is True.
    ''' </summary>
    Private Loading As Boolean
    ''' <summary>
    ''' When True, the entry points only let the user pick a wireline and do not display the editor.
    ''' </summary>
    Private mSelectWLOnly As Boolean = False
    ''' <summary>
    ''' Used here only to log exceptions through ErrNotice.
    ''' </summary>
    Private mController As New WirelineController
#End Region

#End Region

#Region "Accessors"
    ''' <summary>
    ''' Setting a name before the form loads makes Load fetch that wireline directly instead of
    ''' opening the selection dialog.
    ''' </summary>
    Public Property WirelineName() As String
        Get
            WirelineName = mWirelineName
        End Get
        Set(ByVal Value As String)
            mWirelineName = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by both entry points to decide whether the form is displayed once a wireline is picked.
    ''' </summary>
    Public Property SelectWLOnly() As Boolean
        Get
            SelectWLOnly = mSelectWLOnly
        End Get
        Set(ByVal Value As Boolean)
            mSelectWLOnly = Value
        End Set
    End Property
#End Region

#Region "Routines"
    ''' <summary>
    ''' Opens the editor modeless. With no name set, the form's Load has not run yet, so the members
    ''' it would create are made here and the selection dialog comes first; if the user still picks
    ''' nothing, the form is closed without being shown.
    ''' </summary>
    Public Sub ShowFromVB6()
        If mWirelineName = "<not set>" Or mWirelineName = "" Then
            Call InitializeMembers() 'Splash screen has not completed so initialize members that where to be initialized in form load
            Call Me.OpenWL()
            ' OpenWL leaves the name empty when the user cancels the dialog.
            If mWirelineName = "<not set>" Or mWirelineName = "" Then
                Me.Close()
                Exit Sub
            End If
        End If
        ' In select-only mode the choice stays in wlc and mWirelineName for the caller and nothing
        ' is displayed.
        If Not mSelectWLOnly Then Me.Show()
    End Sub

    ''' <summary>
    ''' Modal counterpart of ShowFromVB6: ShowDialog blocks until the editor closes, so WLClosed
    ''' reaches the caller after the user is done.
    ''' </summary>
    Public Sub ShowDialogFromVB6()

        If mWirelineName = "<not set>" Or mWirelineName = "" Then
            Call InitializeMembers() 'Splash screen has not completed so initialize members that where to be initialized in form load
            Call Me.OpenWL()
            If mWirelineName = "<not set>" Or mWirelineName = "" Then
                Me.Close()
                Exit Sub
            End If
        End If
        ' The wrapper is passed as the owner window through the ShowDialog overload that takes an
        ' IWin32Window.
        If Not mSelectWLOnly Then Me.ShowDialog(New CerbObjs.ProcessWindowWrapper)

        If mSelectWLOnly Then RaiseEvent WLClosed(wlc) 'else FormClosed has raised it
    End Sub

    ''' <summary>
    ''' Creates each shared member only if it is still Nothing, so the entry points and Load can
    ''' both call it and a second call creates nothing new.
    ''' </summary>
    Private Sub InitializeMembers()
        If mEnv Is Nothing Then
            mEnv = New CerbObjs.CerberusEnvironment
            mEnv.Initialize(0, CerbObjs.GL.GetInstallVersion) 'Use version of EXE that was launched
        End If
        If mUnits Is Nothing Then
            mUnits = New CerbObjs.UnitList
            mUnits.Initialize()
        End If
        If wlc Is Nothing Then
            wlc = New CerbObjs.WirelineClass
        End If
        If m_MruList Is Nothing Then
            ' The MRU list fills ContextMenuStrip1, the menu that btnRecentlyUsed pops up at the
            ' cursor.
            m_MruList = New MRUList(4, Nothing, ContextMenuStrip1)
        End If
    End Sub

    ''' <summary>
    ''' Builds the form state in order: the members, the read-only colour, the wireline and its
    ''' cable type, then the unit labels. A wireline named beforehand is loaded directly; otherwise
    ''' OpenWL asks for one, and the form closes if none is chosen.
    ''' </summary>
    Private Sub frmWirelineEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loading = True
        'add any initialization after the InitializeComponent() call
        Call InitializeMembers() 'Don't show form unless we have something to edit so do this here
        ' Read before anything switches a box to white, because this colour is what
        ' DisableControls restores.
        colorControl = txtMaxTempRating.BackColor
        If mWirelineName = "<not set>" Or mWirelineName = "" Then
            Call OpenWL() 'calls GetWlDetails
            If mWirelineName = "<not set>" Or mWirelineName = "" Then
                Me.Close()
                Exit Sub
            End If
            ' GetWLDetails ends by setting Loading to False, so it is set back to True here; the
            ' combo and UpdateForm calls below must not trigger the change handlers, and
            ' UpdateForm adds the name to the MRU list only while Loading is True.
            Loading = True
        Else
            Call GetWLDetails(mWirelineName)
            Loading = True
        End If

        ' The order matters: index 0 is Wireline and index 1 is Slickline in UpdateForm,
        ' btnEdit_Click and cmbCableType_SelectedIndexChanged.
        cmbCableType.Items.Add("Wireline")
        cmbCableType.Items.Add("Slickline")
        LoadedConductors = wlc.Conductors
        ' WLType 1 always gives Wireline; any other WLType gives Wireline only when there are
        ' conductors. Example: WLType 0 with 3 conductors is Wireline, and WLType 0 with 0
        ' conductors is Slickline.
        Try
            'If conductors greater than one then wireline,  if conductors equal 1 then ask what is it, if zero then slick.  That's the theory
            If (wlc.WLType <> 1 And wlc.Conductors > 0) OrElse wlc.WLType = 1 Then
                mCableType = "Wireline"
            Else
                mCableType = "Slickline" 'WLType has precedence
            End If
        Catch ex As Exception 'Needs updating. Check the value of conductors to know if it is slickline or wireline
            ' If reading WLType or Conductors throws, the record is treated as a wireline and its
            ' type in wlc is set to 1.
            wlc.WLType = 1   'if bad value set to wireline
            mCableType = "Wireline"
        End Try
        ' UpdateForm runs after mCableType is decided because it uses that value to pick the combo
        ' index, to clamp or zero Conductors and to show or hide the drum crush panel.
        Call UpdateForm()
        ' Each label uses the same UnitList entry that fmt and unfmt use for its box, so labels
        ' and values agree.
        lblWeightInAirUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).ShortName
        lblWeightInWaterUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).ShortName
        lblBreakingStrengthUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).ShortName
        lblStretchCoeffUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kStretch).ShortName
        lblNomDiaUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).ShortName
        lblMaxTempRatingUnit.Text = mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).ShortName

        ' From here on, user edits reach wlc through the change handlers.
        Loading = False

    End Sub

    ''' <summary>
    ''' Runs for every close, including the window's close box. Unless the Exit command has already
    ''' asked, the save prompt appears here, and a Cancel answer keeps the form open.
    ''' </summary>
    Private Sub WirelineEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Canceled As Boolean
        If Not skipSaveOnFormClosing Then
            Call CheckForSave(Canceled)
            If Canceled Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If mNoOnExit Then
            e.Cancel = False    'not certain why we need this doesn't always close otherwise?
        End If
        ' Blanking happens here when the user declined to save during Exit or New, so the wlc
        ' passed to WLClosed then holds -1 values instead of the discarded edits.
        If nullifyWireline Then
            nullifyWireline = False
            Call nullifyEditorFields()
        End If
    End Sub

    ''' <summary>
    ''' Raises WLClosed once the form has closed, whether it was shown modeless or modal.
    ''' </summary>
    Private Sub WirelineEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent WLClosed(wlc)
    End Sub


    ''' <summary>
    ''' Shared exit path for the menu item, the toolbar Exit button and btnOK. exitingForm is set
    ''' before asking so that a No answer marks the editor for blanking, and skipSaveOnFormClosing
    ''' then stops FormClosing from asking again.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim Canceled As Boolean
        exitingForm = True
        Call CheckForSave(Canceled)
        If Canceled Then
            exitingForm = False
            Exit Sub
        End If
        skipSaveOnFormClosing = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enters edit mode for an editable wireline. The read-only cable text is swapped for the combo
    ''' box, the numeric boxes become white and writable, and Edit is disabled, which other handlers
    ''' read as the sign that edit mode is on.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not wlc.Editable Then
            Call MessageBox.Show("The current Wireline is not editable.  Select another wireline.", "Wireline Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Loading mutes cmbCableType_SelectedIndexChanged while the index is set from
            ' mCableType, so entering edit mode neither resets WLType and Conductors nor marks the
            ' data unsaved.
            Loading = True
            'provide cable type drop box to select wire or slickline
            cmbCableType.Visible = True
            If mCableType = "Wireline" Then cmbCableType.SelectedIndex = 0 Else cmbCableType.SelectedIndex = 1
            txtCableType.Visible = False

            'enable all text boxes for writing
            txtNomDia.BackColor = Color.White
            txtNomDia.Cursor = Cursors.IBeam
            txtNomDia.ReadOnly = False


            txtWeightInAir.BackColor = Color.White
            txtWeightInAir.Cursor = Cursors.IBeam
            txtWeightInAir.ReadOnly = False

            txtWeightInWater.BackColor = Color.White
            txtWeightInWater.Cursor = Cursors.IBeam
            txtWeightInWater.ReadOnly = False

            txtStretchCoeff.BackColor = Color.White
            txtStretchCoeff.Cursor = Cursors.IBeam
            txtStretchCoeff.ReadOnly = False

            txtBreakingStrength.BackColor = Color.White
            txtBreakingStrength.Cursor = Cursors.IBeam
            txtBreakingStrength.ReadOnly = False

            txtDrumCrushCaution.BackColor = Color.White
            txtDrumCrushCaution.Cursor = Cursors.IBeam
            txtDrumCrushCaution.ReadOnly = False

            txtDrumCrushWarning.BackColor = Color.White
            txtDrumCrushWarning.Cursor = Cursors.IBeam
            txtDrumCrushWarning.ReadOnly = False

            'allow maxTempRating checkbox status change
            chkMaxTempRating.Enabled = True
            'Set maxtempRating according to checkstate
            If txtMaxTempRating.Text <> "" And chkMaxTempRating.CheckState = Windows.Forms.CheckState.Checked Then
                ' The temperature box opens only when it has a value and the box is checked;
                ' otherwise, checking the box later opens it through
                ' chkMaxTempRating_CheckedChanged.
                txtMaxTempRating.BackColor = Color.White
                txtMaxTempRating.ReadOnly = False
            End If

            ' Use Defaults is visible only in edit mode; DisableControls hides it again.
            btnUseDefaults.Visible = True
            btnEdit.Enabled = False
            ' Validating the visible boxes at once flags values that already break the rules, such
            ' as a blank drum crush value, and can set mCancel before any edit.
            Me.ValidateChildren(ValidationConstraints.Visible)
            Loading = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the box in edit mode opens the temperature box for typing; any other change clears
    ''' the rating to -1, the no-rating value, and marks the data unsaved. Changes made while
    ''' Loading is True are ignored.
    ''' </summary>
    Private Sub chkMaxTempRating_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxTempRating.CheckedChanged
        If Loading Then Exit Sub
        ' A disabled Edit button is the only edit-mode test, so outside edit mode any change made
        ' from code while Loading is False, whether to checked or unchecked, takes the clearing
        ' branch.
        If chkMaxTempRating.Checked And btnEdit.Enabled = False Then

            txtMaxTempRating.BackColor = Color.White
            txtMaxTempRating.Cursor = Cursors.IBeam
            txtMaxTempRating.ReadOnly = False
            txtMaxTempRating.Focus()
        Else
            txtMaxTempRating.BackColor = colorControl
            txtMaxTempRating.Cursor = Cursors.Default
            txtMaxTempRating.ReadOnly = True
            txtMaxTempRating.Text = ""
            wlc.MaxTemperatureRating = -1
            'try to save -1 to cerberus.wireline that will then represent (display) a blank field.  This would occur at PTD sometime so use might want to save it.
            mDataSaved = False
            ' Save is enabled even though no text box changed, because the rating itself changed.
            ToolStripBtnSave.Enabled = True
            SaveToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub btnUseDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseDefaults.Click
        ' Because Loading is False in edit mode, the TextChanged handler copies these into wlc as
        ' caution 2 and warning 3.
        txtDrumCrushCaution.Text = "2"
        txtDrumCrushWarning.Text = "3"
        ToolStripBtnSave.Enabled = True
        SaveToolStripMenuItem.Enabled = True
        mDataSaved = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' OK behaves exactly like the Exit command: it prompts to save and then closes.
        Call ExitToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Copies wlc into the controls, using mCableType to choose the cable layout and converting
    ''' each stored value to display units with fmt. It also enforces the conductor rules on wlc
    ''' itself, so showing a record can change it. Any negative stored value shows as an empty box,
    ''' so the -1 written by nullifyEditorFields and WirelineDefaultValues appears as a blank field.
    ''' </summary>
    Private Sub UpdateForm()
        'Cerberus program maintains a limit (7 (bug 3419)) regarding the number of conductors.
        'The limit is maintained from both the display(valid values) and the combo box (not allowing user to set value out of bounds)
        'If wirelines where created that exceed that limit then notifiy the user with a warning.

        txtWirelineName.Text = wlc.WLName
        txtCableType.Text = mCableType
        If mCableType = "Wireline" Then
            cmbCableType.SelectedIndex = 0
            ' Example: a stored record with 9 conductors is cut to 7 in wlc as soon as it is
            ' shown, before any save.
            If wlc.Conductors > 7 Then
                wlc.Conductors = 7  'per bug 3502
            End If
            pnlDrumCrush.Visible = True
        ElseIf mCableType = "Slickline" Then
            pnlDrumCrush.Visible = False
            cmbCableType.SelectedIndex = 1
            wlc.Conductors = 0
        Else ' Weeding quesitonable wirelines from the database using Stainless column
            ' Any other cable type, such as the empty one left by nullifyEditorFields, is shown
            ' like a slickline but as fixed read-only text with no combo box.
            cmbCableType.SelectedIndex = 1
            wlc.Conductors = 0
            pnlDrumCrush.Visible = False
            cmbCableType.Visible = False
            txtCableType.Visible = True
            txtCableType.ReadOnly = True
        End If

        If wlc.OD < 0 Then
            txtNomDia.Text = ""
        Else
            txtNomDia.Text = mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(wlc.OD)
        End If

        If wlc.Weight < 0 Then
            txtWeightInAir.Text = ""
        Else
            txtWeightInAir.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.Weight)
        End If

        If wlc.WeightInWater < 0 Then
            txtWeightInWater.Text = ""
        Else
            txtWeightInWater.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.WeightInWater)
        End If

        If wlc.Stretch < 0 Then
            txtStretchCoeff.Text = ""
        Else
            txtStretchCoeff.Text = mUnits(CerbObjs.UnitList.E_Units.kStretch).fmt(wlc.Stretch)
        End If

        If wlc.Strength < 0 Then
            txtBreakingStrength.Text = ""
        Else
            txtBreakingStrength.Text = mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).fmt(wlc.Strength)
        End If

        If wlc.DrumCrushCaution < 0 Then
            txtDrumCrushCaution.Text = ""
        Else
            ' Drum crush values go into Text by implicit conversion and not through a unit format.
            txtDrumCrushCaution.Text = wlc.DrumCrushCaution
        End If

        If wlc.DrumCrushWarning < 0 Then
            txtDrumCrushWarning.Text = ""
        Else
            txtDrumCrushWarning.Text = wlc.DrumCrushWarning
        End If

        If wlc.MaxTemperatureRating < 0 Then
            txtMaxTempRating.Text = ""
            chkMaxTempRating.Checked = False
        Else
            txtMaxTempRating.Text = mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).fmt(wlc.MaxTemperatureRating)
            chkMaxTempRating.Checked = True
        End If

        ' During the New command UpdateForm runs with Loading False, so a new wireline reaches the
        ' MRU list only when it is saved.
        If Loading And mWirelineName <> "" Then m_MruList.Add(txtWirelineName.Text)

    End Sub

    Private Sub btnSelectWireline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectWireline.Click
        ' Same action as the Open command, including its save prompt.
        Call OpenToolStripMenuItem_Click(sender, e)
    End Sub

    'Should be in a class.    Moved from Wirelineclass
    Private Sub GetWLDetails(ByVal wlname As String)
        ' Loads a wireline by name from the active database and shows it read-only. A name that
        ' comes back different from the one asked for counts as not found: the user is told, the
        ' name is dropped from the MRU list, and the form keeps the wireline it already held. On
        ' success the name is recorded as the selected wireline in the ini file and the save state
        ' is reset.
        Dim ConductorsSave As Short
        Dim ex As Exception
        ' Loading mutes the change handlers while the boxes are filled; each exit path sets it
        ' back to False.
        Loading = True
        ' Error marks from the previous wireline are cleared so they do not stay on the new one.
        ErrorProvider1.Clear()
        wlc.DataPath = mEnv.DataPath 'Write wireline to active database
        Try
            wlc.Load(wlname)
            If wlname <> wlc.WLName Then
                MessageBox.Show(wlname + " not found.  Select another wireline.", "Wireline Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
                m_MruList.Remove(wlname)
                If wlname <> "" Then mWirelineName = wlc.WLName 'the wireline still held keeps its name, so that a save doesn't write it under the missing one; "" is left after the last one is deleted
                txtWirelineName.Text = mWirelineName
                Loading = False
                Exit Sub
            End If
            ' WLUpdated is raised before the ini write and before the boxes are refreshed, so a
            ' listener sees the loaded object first.
            RaiseEvent WLUpdated(wlc)
        Catch ex
            ' A load that throws is only logged; the name and the name box are set back from wlc,
            ' and the rest of the form is left as it was.
            mController.ErrNotice(ex, TALTARENErrorInfo.E_Error_Level.kLog, "[Error loading Wireline data]")
            mWirelineName = wlc.WLName
            txtWirelineName.Text = mWirelineName
            Loading = False
            Exit Sub
        End Try
        ' The ini entry is written only after a successful load, so a missing or failing name
        ' never becomes the selected wireline.
        Call CerbObjs.Api.WriteIniString("Cerberus", "Selected Wireline", wlname, CerbObjs.GL.CerberusIniFile)
        ' A fresh load counts as saved, so the save commands stay disabled until the next edit.
        mDataSaved = True
        ToolStripBtnSave.Enabled = False
        SaveToolStripMenuItem.Enabled = False

        txtWirelineName.Text = wlname

        ' Unlike Load, this test uses only the conductor count, whatever WLType holds; for
        ' example, WLType 1 with 0 conductors shows here as Slickline. Load recomputes mCableType
        ' afterwards with its own rule.
        ConductorsSave = wlc.Conductors
        If ConductorsSave = 0 Then   'This is how to tell if this is a wireline or slickline.
            'This could be changed.  Either on the Database or program level 
            mCableType = "Slickline"
            txtCableType.Text = "Slickline"
            pnlDrumCrush.Visible = False
            wlc.Conductors = 0
        Else
            mCableType = "Wireline"
            txtCableType.Text = "Wireline"
            pnlDrumCrush.Visible = True
            LoadedConductors = wlc.Conductors
        End If
        ' Unlike UpdateForm, this method checks only weight in water and temperature for -1; the
        ' other values are formatted as stored.
        txtNomDia.Text = mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(wlc.OD)
        txtWeightInAir.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.Weight)
        If wlc.WeightInWater <> -1 Then
            txtWeightInWater.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.WeightInWater)
        Else
            txtWeightInWater.Text = ""
        End If
        txtStretchCoeff.Text = mUnits(CerbObjs.UnitList.E_Units.kStretch).fmt(wlc.Stretch)
        txtBreakingStrength.Text = mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).fmt(wlc.Strength)
        txtDrumCrushCaution.Text = wlc.DrumCrushCaution
        txtDrumCrushWarning.Text = wlc.DrumCrushWarning
        If wlc.MaxTemperatureRating <> -1 Then  'Defaults in table to -1
            txtMaxTempRating.Text = mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).fmt(wlc.MaxTemperatureRating)
            chkMaxTempRating.Checked = True
        Else
            txtMaxTempRating.Text = ""
            chkMaxTempRating.Checked = False
        End If

        ' The title carries the loaded name; DeleteToolStripMenuItem_Click resets it to the plain
        ' title.
        Me.Text = "Wireline Editor - " + wlname
        ' Every load leaves the form read-only, so Edit must be pressed before any change.
        DisableControls()
        SaveAsToolStripMenuItem.Enabled = True
        DeleteToolStripMenuItem.Enabled = True
        Loading = False
    End Sub

    ''' <summary>
    ''' Index 0 makes wlc a wireline with WLType 1 and one conductor, and index 1 makes it a
    ''' slickline with WLType 0 and no conductors. The drum crush panel shows only for a wireline,
    ''' and the change counts as an unsaved edit.
    ''' </summary>
    Private Sub cmbCableType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCableType.SelectedIndexChanged

        ' Index changes made while Loading is True, as in Load and btnEdit_Click, stop here.
        If Loading Then Exit Sub
        mDataSaved = False
        Select Case cmbCableType.SelectedIndex
            Case 0
                pnlDrumCrush.Visible = True
                wlc.WLType = 1
                wlc.Conductors = 1
            Case 1
                pnlDrumCrush.Visible = False
                wlc.WLType = 0
                wlc.Conductors = 0
        End Select
        ToolStripBtnSave.Enabled = True
        SaveToolStripMenuItem.Enabled = True

    End Sub

    Private Sub btnRecentlyUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecentlyUsed.Click
        ' Pops up the menu that the MRU list fills, at the mouse position.
        ContextMenuStrip1.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' An MRU pick goes through the same save prompt as Open, and a Cancel answer leaves the
    ''' current wireline in place.
    ''' </summary>
    Private Sub m_MruList_OpenFile(ByVal name As String) Handles m_MruList.OpenFile
        Dim Canceled As Boolean
        Call CheckForSave(Canceled)
        If Canceled Then
            Exit Sub
        End If
        mWirelineName = name
        Call GetWLDetails(mWirelineName)
    End Sub

    ''' <summary>
    ''' Asks whether to keep unsaved edits and reports a Cancel answer through Canceled. With no
    ''' wireline chosen, or nothing unsaved, it returns without a prompt and Canceled keeps the
    ''' caller's value, which is False at every call shown.
    ''' </summary>
    Private Sub CheckForSave(ByRef Canceled As Boolean)
        If mWirelineName = "<not set>" Or mWirelineName = "" Then Exit Sub
        Canceled = False
        Dim rtn As DialogResult
        If Not mDataSaved Then
            rtn = MessageBox.Show("Do you want to save the changes you made to the Wireline?   ", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            Me.BringToFront()
            If (rtn = DialogResult.Yes) Then
                ' Yes first validates the visible boxes; a failure sets mCancel, which turns the
                ' Yes into a cancel so the caller keeps the form and the flagged fields can be
                ' fixed.
                Me.ValidateChildren(ValidationConstraints.Visible)
                If mCancel Then
                    mCancel = False
                    Call InvalidDataMessage()
                    Canceled = True
                    Exit Sub
                End If
                ' Saving goes through the Save command, which validates again and, for a wireline
                ' that is not editable, opens Save As.
                Call SaveToolStripMenuItem_Click(Nothing, Nothing)
            ElseIf rtn = DialogResult.No Then
                ' No discards the edits: error marks are cleared, mNoOnExit lets the next
                ' validation pass unchecked, and the data is marked saved so no second prompt
                ' follows. During New or Exit, the editor is also marked for blanking.
                ErrorProvider1.Clear()

                mNoOnExit = True
                If newWireline Or exitingForm Then nullifyWireline = True
                mDataSaved = True
                Exit Sub
            ElseIf rtn = DialogResult.Cancel Then
                Canceled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes wlc under mWirelineName to the active database, then reloads it by name, so the form
    ''' shows what was stored and returns to read-only mode. mDataSaved is set first, and a
    ''' successful reload sets it again.
    ''' </summary>
    Private Sub SaveChanges()
        mDataSaved = True
        If mWirelineName <> "" Then
            wlc.DataPath = mEnv.DataPath 'Write wireline to active database
            wlc.WLName = mWirelineName   'Load expects a font name. kludge to get save to ini file
            wlc.Save("", 0)
            ' The reload runs GetWLDetails with the saved name, which rereads the record and locks
            ' the boxes again.
            Call GetWLDetails(mWirelineName)
            If mWirelineName <> "" Then
                ' The name is checked again because GetWLDetails can change mWirelineName when the
                ' reload does not find it.
                m_MruList.Add(mWirelineName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Limits the six unit boxes to digits, point and comma separators and backspace, and stops
    ''' typing at 32 characters. Example: a minus sign or a letter is dropped, so negative values
    ''' cannot be typed, and once a box holds 32 characters only backspace still works.
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStretchCoeff.KeyPress, txtBreakingStrength.KeyPress, txtMaxTempRating.KeyPress, txtWeightInWater.KeyPress, txtWeightInAir.KeyPress, txtNomDia.KeyPress
        'Last letters used to determine where this routine applies
        Dim validChars As String
        Dim tb As TextBox
        validChars = "0123456789.," & ChrW(Keys.Back)    'Keys.Back acts as the BACKSPACE key
        '",", is for international support
        tb = CType(sender, TextBox)
        If validChars.IndexOf(e.KeyChar) = -1 Then
            'invalid character, so cancel key press.
            e.Handled = True
            Exit Sub
        ElseIf e.KeyChar <> ChrW(Keys.Back) AndAlso Len(tb.Text) >= 32 Then   'Length restriction at 32 due to database field width
            ' At the limit the key is swallowed even when text is selected, so the selection must
            ' be deleted before typing over it.
            e.Handled = True
            tb.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' With no point or comma allowed, drum crush values can only be whole numbers typed as digits;
    ''' the same 32-character limit applies.
    ''' </summary>
    Private Sub DrumCrush_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrumCrushCaution.KeyPress, txtDrumCrushWarning.KeyPress
        'Allow only numbers in drum crush fields
        'Note Keys.Back is for the back button, not international support
        Dim validChars As String = "0123456789" & ChrW(Keys.Back)
        Dim tb As TextBox
        tb = CType(sender, TextBox)
        If validChars.IndexOf(e.KeyChar) = -1 Then
            'invalid character, so cancel key press.
            e.Handled = True
            Exit Sub
        ElseIf e.KeyChar <> ChrW(Keys.Back) AndAlso Len(tb.Text) >= 32 Then   'Length restriction at 32 due to database field width
            e.Handled = True
            tb.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Copies each user edit straight into wlc, converting display units back with unfmt, so wlc
    ''' follows the boxes as the user types and saving needs no separate read of them.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumCrushCaution.TextChanged, txtDrumCrushWarning.TextChanged, txtMaxTempRating.TextChanged, txtNomDia.TextChanged, txtBreakingStrength.TextChanged, txtStretchCoeff.TextChanged, txtWeightInWater.TextChanged, txtWeightInAir.TextChanged
        If Loading Then Exit Sub
        Dim tb As TextBox
        tb = CType(sender, TextBox)
        ' Empty text and the exact text "-1.000" leave wlc unchanged; TextBox_Validating handles
        ' blanks, storing -1 or 0 where a blank is allowed.
        If tb.Text = "" Or tb.Text = "-1.000" Then Exit Sub
        'Add value to wireline class only when a change was made
        'We don't want to show a min value of 0 for fields that where blank in the database.  Our validation routines don't allow a zero for some fields like stretch.
        mCancel = False
        ' A failed check is forgotten after the next edit of any box, until validation runs again,
        ' and the data is marked unsaved even before the ReadOnly test below.
        mDataSaved = False
        Select Case tb.Name
            Case txtNomDia.Name
                wlc.OD = mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).unfmt(txtNomDia.Text)
            Case txtWeightInAir.Name
                wlc.Weight = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).unfmt(txtWeightInAir.Text)
            Case txtWeightInWater.Name
                wlc.WeightInWater = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).unfmt(txtWeightInWater.Text)
            Case txtStretchCoeff.Name
                wlc.Stretch = mUnits(CerbObjs.UnitList.E_Units.kStretch).unfmt(txtStretchCoeff.Text)
            Case txtBreakingStrength.Name
                wlc.Strength = mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).unfmt(txtBreakingStrength.Text)
            Case txtDrumCrushCaution.Name
                ' Drum crush values have no unit, so they are parsed with CSng and not with unfmt.
                wlc.DrumCrushCaution = CSng(txtDrumCrushCaution.Text)
            Case txtDrumCrushWarning.Name
                wlc.DrumCrushWarning = CSng(txtDrumCrushWarning.Text)
            Case txtMaxTempRating.Name
                wlc.MaxTemperatureRating = mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).unfmt(txtMaxTempRating.Text)
        End Select
        ' Save is enabled only for a writable box, so text that code changes in a read-only box
        ' does not enable the save commands.
        If tb.ReadOnly = False Then
            ToolStripBtnSave.Enabled = True
            SaveToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrumCrushCaution.KeyDown, txtDrumCrushWarning.KeyDown, txtMaxTempRating.KeyDown, txtNomDia.KeyDown, txtBreakingStrength.KeyDown, txtStretchCoeff.KeyDown, txtWeightInWater.KeyDown, txtWeightInAir.KeyDown
        ' force validation check when an enter is pressed during a data entry for a textbox.
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same checks as leaving the box but does not move focus; the result
            ' shows only through the error mark and mCancel, since the new CancelEventArgs is
            ' discarded.
            TextBox_Validating(sender, New System.ComponentModel.CancelEventArgs())
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks one box when focus leaves it, on Enter, or through ValidateChildren; read-only boxes
    ''' are not checked. Most limits come from formatting a fixed stored value into the current
    ''' display units, so they follow the unit setting, and the typed text is compared after CSng. A
    ''' failure marks the box, cancels the focus change and sets mCancel.
    ''' </summary>
    Private Sub TextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDrumCrushCaution.Validating, txtDrumCrushWarning.Validating, txtMaxTempRating.Validating, txtNomDia.Validating, txtBreakingStrength.Validating, txtStretchCoeff.Validating, txtWeightInWater.Validating, txtWeightInAir.Validating
        Dim tb As TextBox
        tb = CType(sender, TextBox)
        Dim MaxVal As Int32
        ' One-shot skip after a No answer to the save prompt: the first validation afterwards
        ' passes without checks and clears the flag.
        If mNoOnExit Then
            mNoOnExit = False
            Exit Sub
        End If
        ' Any earlier mark is cleared first, so a box shows only its current problem.
        ErrorProvider1.SetError(tb, "")
        Try
            If tb.ReadOnly = False Then
                Select Case tb.Name
                    Case txtNomDia.Name
                        If txtNomDia.Text = "" Then
                            ErrorProvider1.SetError(tb, "Nominal Diameter cannot be left blank!")
                            e.Cancel = True
                        Else
                            ' The usual pattern: fmt(2) gives the upper limit in display units,
                            ' the text must not exceed it after CSng, and a value equal to zero
                            ' fails separately.
                            If CSng(txtNomDia.Text) > CSng(mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(2)) Then
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(2))
                                e.Cancel = True
                            End If
                            If CSng(txtNomDia.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Nominal Diameter must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                    Case txtWeightInAir.Name
                        If txtWeightInAir.Text = "" Then
                            ErrorProvider1.SetError(tb, "Weight in Air cannot be left blank!")
                            e.Cancel = True
                        Else
                            If CSng(txtWeightInAir.Text) > CSng(mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(2)) Then
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(2))
                                e.Cancel = True
                            End If
                            If CSng(txtWeightInAir.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Weight in Air must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                    Case txtWeightInWater.Name
                        If txtWeightInWater.Text = "" Then
                            wlc.WeightInWater = -1 'this can be left blank so save a -1 to indicate this to user
                        Else
                            If CSng(txtWeightInWater.Text) > CSng(mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(2)) Then
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(2))
                                e.Cancel = True
                            End If
                        End If

                    Case txtStretchCoeff.Name


                        ' The stretch limit comes from formatting 100 in the stretch unit, read
                        ' with Val and rounded by CInt; when that gives 112, the limit becomes
                        ' 120. A blank stretch is allowed and stored as 0, and zero is not
                        ' rejected.
                        MaxVal = CInt(Val(mUnits(CerbObjs.UnitList.E_Units.kStretch).fmt(100)))
                        If MaxVal = 112 Then MaxVal = 120

                        If txtStretchCoeff.Text = "" Then
                            wlc.Stretch = 0
                        ElseIf CSng(txtStretchCoeff.Text) > MaxVal Then
                            ErrorProvider1.SetError(tb, "Maximum value allowed: " & MaxVal)
                            e.Cancel = True
                        End If
                    Case txtBreakingStrength.Name
                        If txtBreakingStrength.Text = "" Then
                            ErrorProvider1.SetError(tb, "Breaking Strength cannot be left blank!")
                            e.Cancel = True
                        Else
                            If CSng(txtBreakingStrength.Text) > CSng(mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).fmt(50000)) Then  'Arbitrary upper limit that should suffice for a number of years
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).fmt(50000))
                                e.Cancel = True
                            End If
                            If CSng(txtBreakingStrength.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Breaking Strength must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                    Case txtDrumCrushCaution.Name
                        If txtDrumCrushCaution.Text = "" Then
                            'Should we always require this to be filled in?
                            ErrorProvider1.SetError(tb, "Drum Crush Caution cannot be left blank!")
                            e.Cancel = True
                        Else
                            ' Drum crush values have no unit: each must be above zero and at most
                            ' 20, and a blank is rejected.
                            If CSng(txtDrumCrushCaution.Text) > 20 Then
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & 20)
                                e.Cancel = True
                            End If
                            If CSng(txtDrumCrushCaution.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Drum Crush Caution must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                    Case txtDrumCrushWarning.Name
                        If txtDrumCrushWarning.Text = "" Then
                            'Should we always require this to be filled in?
                            ErrorProvider1.SetError(tb, "Drum Crush Warning cannot be left blank!")
                            e.Cancel = True
                        Else
                            If CSng(txtDrumCrushWarning.Text) > 20 Then
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & 20)
                                e.Cancel = True
                            End If
                            If CSng(txtDrumCrushWarning.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Drum Crush Warning must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                    Case txtMaxTempRating.Name
                        If txtMaxTempRating.Text = "" Then
                            ' A blank temperature is allowed and stored as -1, the same no-rating
                            ' value that chkMaxTempRating_CheckedChanged writes.
                            wlc.MaxTemperatureRating = -1
                        Else
                            If CSng(txtMaxTempRating.Text) > CSng(mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).fmt(1093.333F)) Then    '2000 F
                                ErrorProvider1.SetError(tb, "Maximum value allowed: " & mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).fmt(1093.333F))
                                e.Cancel = True
                            End If
                            If CSng(txtMaxTempRating.Text) = 0 Then
                                ErrorProvider1.SetError(tb, "Max Temp Rating must be greater than zero!")
                                e.Cancel = True
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Any exception in the checks, such as CSng failing on text like 1.2.3, is logged and
            ' treated as a failed check.
            mController.ErrNotice(ex, TALTARENErrorInfo.E_Error_Level.kLog, "[Validating]")
            ErrorProvider1.SetError(tb, "There may be a formatting error.  Please check.  ")
            e.Cancel = True
        End Try
        ' The flag outlives this call; it stays set until an edit, a save path or CheckForSave
        ' clears it.
        If e.Cancel Then mCancel = True

    End Sub

    ''' <summary>
    ''' Runs after a box passes validation and rewrites its text from wlc, so the box shows the
    ''' stored value in the standard format. Text that sorts before "0" as a string, which includes
    ''' a formatted negative such as -1.000 because the minus sign sorts first, is blanked.
    ''' </summary>
    Private Sub TextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrumCrushCaution.Validated, txtDrumCrushWarning.Validated, txtMaxTempRating.Validated, txtNomDia.Validated, txtBreakingStrength.Validated, txtStretchCoeff.Validated, txtWeightInWater.Validated, txtWeightInAir.Validated
        Dim tb As TextBox
        tb = CType(sender, TextBox)
        Select Case tb.Name
            Case txtNomDia.Name
                txtNomDia.Text = mUnits(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(wlc.OD)
                If txtNomDia.Text < "0" Then txtNomDia.Text = ""
            Case txtWeightInAir.Name
                txtWeightInAir.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.Weight)
                If txtWeightInAir.Text < "0" Then txtWeightInAir.Text = ""
            Case txtWeightInWater.Name
                txtWeightInWater.Text = mUnits(CerbObjs.UnitList.E_Units.kWeightPerLength).fmt(wlc.WeightInWater)
                If txtWeightInWater.Text < "0" Then txtWeightInWater.Text = ""
            Case txtStretchCoeff.Name
                txtStretchCoeff.Text = mUnits(CerbObjs.UnitList.E_Units.kStretch).fmt(wlc.Stretch)
                If txtStretchCoeff.Text < "0" Then txtStretchCoeff.Text = ""
            Case txtBreakingStrength.Name
                txtBreakingStrength.Text = mUnits(CerbObjs.UnitList.E_Units.kWireLineStrength).fmt(wlc.Strength)
                If txtBreakingStrength.Text < "0" Then txtBreakingStrength.Text = ""
            Case txtDrumCrushCaution.Name
                txtDrumCrushCaution.Text = CStr(wlc.DrumCrushCaution)
                If txtDrumCrushCaution.Text < "0" Then txtDrumCrushCaution.Text = ""
            Case txtDrumCrushWarning.Name
                txtDrumCrushWarning.Text = CStr(wlc.DrumCrushWarning)

                If txtDrumCrushWarning.Text < "0" Then txtDrumCrushWarning.Text = ""
            Case txtMaxTempRating.Name
                ' The box is rewritten only for a real rating, so a blank the user typed stays
                ' blank instead of showing the formatted -1.
                If wlc.MaxTemperatureRating <> -1 Then
                    txtMaxTempRating.Text = mUnits(CerbObjs.UnitList.E_Units.kTemperatureAbsolute).fmt(wlc.MaxTemperatureRating)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Saves only after every visible box passes validation. An editable wireline is written in
    ''' place by SaveChanges. One that is not editable goes to Save As, which takes a new name,
    ''' marks wlc editable and calls back here, so the second pass reaches SaveChanges.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If Not Me.ValidateChildren(ValidationConstraints.Visible) Then mCancel = True ' This would indicate form has invalid data
        ' mCancel can also come from an earlier Enter-key check, so it is read even when
        ' ValidateChildren succeeded.
        If mCancel Then
            mCancel = False
            Call InvalidDataMessage()
            Exit Sub
        End If

        saveClicked = True
        If wlc.Editable Then
            SaveChanges()
        Else
            Call SaveAsToolStripMenuItem_Click(sender, e)
        End If
    End Sub


    Private Sub ZZSaveAsToolStripMenuItem_Click()

    End Sub
    ''' <summary>
    ''' Validates, lets the user choose a name in the tree dialog in save-as mode, then saves the
    ''' current values under that name as an editable wireline. A canceled dialog or an empty name
    ''' changes nothing.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If Not Me.ValidateChildren(ValidationConstraints.Visible) Then mCancel = True ' This would indicate form has invalid data
        If mCancel Then
            mCancel = False
            Call InvalidDataMessage()
            Exit Sub
        End If

        Dim mySelectTree As New SelectTreeDialog.frmSelectTreeDialog
        mySelectTree.FileFunction = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogFileFunctions.kWirelineDialogSaveFileAs
        mySelectTree.TreeViewComponentType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogComponentTypes.kWirelineType
        mySelectTree.ProjectType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogProjectTypes.kNotApplicable
        mySelectTree.OKText = "OK"
        mySelectTree.NewButton = False
        mySelectTree.NewText = ""
        mySelectTree.AllowCurrentFileDelete = False
        ' CurrentFile falls back to an empty string when there is no record object or it has no
        ' name.
        If IsNothing(wlc) Then
            mySelectTree.CurrentFile = ""
        ElseIf IsNothing(wlc.WLName) Then
            mySelectTree.CurrentFile = ""
        Else
            mySelectTree.CurrentFile = wlc.WLName
        End If

        mySelectTree.InvalidCharacters = ""
        mySelectTree.FilenameLength = 32
        mySelectTree.SaveAsBranchType = -99

        mySelectTree.ShowDialog()
        If mySelectTree.UserCanceled = False Then
            If mySelectTree.SelectedItem.Length < 1 Then Exit Sub
            mWirelineName = mySelectTree.SelectedItem
            ' Marking the copy editable makes the Save call below take the SaveChanges branch
            ' instead of coming back here.
            wlc.Editable = True
            ' The name is added before the save, and SaveChanges adds it again after the reload.
            m_MruList.Add(mWirelineName)
            Call SaveToolStripMenuItem_Click(sender, e)
        End If

    End Sub


    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        Call OpenWL()
    End Sub


    Private Sub ZZOpenWL()

    End Sub

    ''' <summary>
    ''' Runs the save prompt, shows the tree dialog in open mode with the current name preselected,
    ''' and loads the chosen wireline. A Cancel answer in the prompt or the dialog leaves the
    ''' current wireline in place.
    ''' </summary>
    Private Sub OpenWL()
        Dim Canceled As Boolean
        Call CheckForSave(Canceled)
        If Canceled Then
            Exit Sub
        End If

        Dim mySelectTree As New SelectTreeDialog.frmSelectTreeDialog
        mySelectTree.FileFunction = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogFileFunctions.kWirelineDialogOpenFile
        mySelectTree.TreeViewComponentType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogComponentTypes.kWirelineType
        mySelectTree.ProjectType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogProjectTypes.kNotApplicable

        mySelectTree.OKText = "OK"
        mySelectTree.NewButton = False
        mySelectTree.NewText = ""
        mySelectTree.AllowCurrentFileDelete = False             'set to true if file is deleted
        ' The preselected name is read from the name box here, while the other commands use
        ' wlc.WLName.
        mySelectTree.CurrentFile = txtWirelineName.Text
        mySelectTree.InvalidCharacters = ""
        mySelectTree.FilenameLength = 32
        mySelectTree.SaveAsBranchType = -99
        mySelectTree.ShowDialog()

        If mySelectTree.UserCanceled = True Then
            Exit Sub    'user does not want file returned.
        End If
        Try
            ' The chosen name is shown before the load, and GetWLDetails puts back the held
            ' wireline's name if the chosen one is not found.
            mWirelineName = mySelectTree.SelectedItem
            txtWirelineName.Text = mWirelineName
            Call GetWLDetails(mWirelineName)
        Catch ex As Exception
            mController.ErrNotice(ex, TALTARENErrorInfo.E_Error_Level.kLog, "[Error when selecting a Wireline]")
        End Try
        ' These run even when the load failed, so the MRU list receives mWirelineName as
        ' GetWLDetails left it, and the boxes are read-only again.
        m_MruList.Add(mWirelineName)
        DisableControls()
    End Sub

    Private Sub ZZWLSelClosed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Returns True when table tbl in the database at DBPath has a row whose fld column equals tmp
    ''' after TextToDataBase; for example, with fld wlName and a converted name A B, the criteria is
    ''' [wlName] = 'A B'. If FindFirst throws, the error is logged and False is returned. The
    ''' database and recordset are opened and closed on each call.
    ''' </summary>
    Function NameExists(ByVal DBPath As String, ByVal tbl As String, ByVal fld As String, ByVal tmp As String) As Boolean
        'Search for name in wlName column of FixedFacilities.wireline
        Dim db As DAO.Database
        Dim rst As DAO.Recordset
        db = DAODBEngine_definst.OpenDatabase(DBPath, False, False)
        rst = db.OpenRecordset(tbl, DAO.RecordsetTypeEnum.dbOpenDynaset)
        Try
            rst.FindFirst("[" & fld & "] = '" & CerbObjs.GL.TextToDataBase(tmp) & "'") 'Add single quotes in case of blank spaces or special characters
            NameExists = Not (rst.NoMatch)
        Catch ex As Exception
            mController.ErrNotice(ex, TALTARENErrorInfo.E_Error_Level.kLog, "[NameExists]")
        End Try
        rst.Close()
        db.Close()

    End Function

    Private Function ZZIsWirelineEditable(ByVal DBPath As String, ByVal tbl As String, ByVal wlName As String) As Boolean

    End Function
    ''' <summary>
    ''' Returns the form to read-only mode, the reverse of btnEdit_Click: boxes take the captured
    ''' colour and the default cursor, the cable text replaces the combo, Use Defaults is hidden,
    ''' and Edit is enabled again, which other handlers read as being out of edit mode.
    ''' </summary>
    Private Sub DisableControls()
        'provide cable type drop box to select wire or slickline
        cmbCableType.Visible = False
        txtCableType.Visible = True

        'disable all text boxes for reading
        txtNomDia.BackColor = colorControl
        txtNomDia.Cursor = Cursors.Default
        txtNomDia.ReadOnly = True


        txtWeightInAir.BackColor = colorControl
        txtWeightInAir.Cursor = Cursors.Default
        txtWeightInAir.ReadOnly = True

        txtWeightInWater.BackColor = colorControl
        txtWeightInWater.Cursor = Cursors.Default
        txtWeightInWater.ReadOnly = True

        txtStretchCoeff.BackColor = colorControl
        txtStretchCoeff.Cursor = Cursors.Default
        txtStretchCoeff.ReadOnly = True

        txtBreakingStrength.BackColor = colorControl
        txtBreakingStrength.Cursor = Cursors.Default
        txtBreakingStrength.ReadOnly = True

        txtDrumCrushCaution.BackColor = colorControl
        txtDrumCrushCaution.Cursor = Cursors.Default
        txtDrumCrushCaution.ReadOnly = True

        txtDrumCrushWarning.BackColor = colorControl
        txtDrumCrushWarning.Cursor = Cursors.Default
        txtDrumCrushWarning.ReadOnly = True

        txtMaxTempRating.BackColor = colorControl
        txtMaxTempRating.Cursor = Cursors.Default
        txtMaxTempRating.ReadOnly = True

        ' Unlike btnEdit_Click, this locks the temperature box and its check box regardless of
        ' their values.
        chkMaxTempRating.Enabled = False
        chkMaxTempRating.BackColor = colorControl

        btnUseDefaults.Visible = False
        btnEdit.Enabled = True
    End Sub


    Private Sub ToolStripBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnSave.Click
        ' Each toolbar button forwards to the matching menu handler, so each command has a single
        ' implementation.
        Call SaveToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ToolStripBtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnOpen.Click
        Call OpenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ToolStripBtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnExit.Click
        Call ExitToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ToolStripBtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnNew.Click
        Call NewToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ZZDeleteToolStripMenuItem_Click()

    End Sub
    ''' <summary>
    ''' Shows the tree dialog in delete mode for the current wireline. Only when the dialog reports
    ''' that the current file was deleted does the form drop it from the MRU list, load the dialog's
    ''' SelectedItem and show it read-only.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim mySelectTree As New SelectTreeDialog.frmSelectTreeDialog
        mySelectTree.FileFunction = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogFileFunctions.kWirelineDialogDeleteCurrentFile
        mySelectTree.TreeViewComponentType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogComponentTypes.kWirelineType
        mySelectTree.ProjectType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogProjectTypes.kNotApplicable
        mySelectTree.AllowCurrentFileDelete = True
        If IsNothing(wlc) Then
            mySelectTree.CurrentFile = ""
        ElseIf IsNothing(wlc.WLName) Then
            mySelectTree.CurrentFile = ""
        Else
            mySelectTree.CurrentFile = wlc.WLName
        End If
        mySelectTree.InvalidCharacters = ""
        mySelectTree.FilenameLength = 32
        mySelectTree.SaveAsBranchType = -99
        mySelectTree.ShowDialog()
        If mySelectTree.CurrentFileWasDeleted = False Then
            Exit Sub    'user does not want file deleted
        End If

        Try
            ' The deleted name leaves the MRU list before mWirelineName moves to the dialog's
            ' selection.
            m_MruList.Remove(wlc.WLName)
            mWirelineName = mySelectTree.SelectedItem
            txtWirelineName.Text = mWirelineName
            Call GetWLDetails(mWirelineName)
        Catch ex As Exception
            mController.ErrNotice(ex, TALTARENErrorInfo.E_Error_Level.kLog, "[Error when selecting a Wireline]")
        End Try
        m_MruList.Add(mWirelineName)
        Call DisableControls()
        ' This title replaces the one that GetWLDetails set during the load above.
        Me.Text = "Wireline Editor"

    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: Ctrl with N, O or S runs New, Open or Save, and since those tests check
    ''' only Control, holding Shift or Alt as well still runs the command. Ctrl+Shift+F7 and
    ''' Ctrl+Shift+F8, without Alt, clear the MRU list after confirmation and report whether the
    ''' current wireline is editable.
    ''' </summary>
    Private Sub WirelineEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Then
            If e.KeyCode = Keys.N Then
                NewToolStripMenuItem_Click(sender, e)
            End If
        End If
        If e.Control = True Then
            If e.KeyCode = Keys.O Then
                OpenToolStripMenuItem_Click(sender, e)
            End If
        End If
        If e.Control = True Then
            If e.KeyCode = Keys.S Then
                SaveToolStripMenuItem_Click(sender, e)
            End If
        End If

        'clear the MRU list
        If Not e.Alt AndAlso e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.F7 Then
            ' list deletion requires confirmation
            If MessageBox.Show("Do you want to clear the MRU List? ",
            "Clear MRU", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                m_MruList.RemoveAllFiles()
            End If
        End If

        'Check editable status of current wireline (primarily used to check pre-Cerberus data
        If Not e.Alt AndAlso e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.F8 Then
            If wlc.Editable Then
                MessageBox.Show("Wireline " & mWirelineName & " is editable.  ", "Editable Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Wireline " & mWirelineName & " is not editable!  ", "Editable Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    Private Sub ZZNewToolStripMenuItem_Click()

    End Sub

    ''' <summary>
    ''' Starts a new wireline: after the save prompt, it blanks the editor if the edits were
    ''' discarded, asks for a new name, fills wlc with starter values, shows them and enters edit
    ''' mode, with the data marked unsaved so that leaving prompts to save.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' Set before the prompt so a No answer marks the editor for blanking, as exitingForm does
        ' for Exit; it is cleared only when a name is chosen.
        newWireline = True
        Dim Canceled As Boolean
        Call CheckForSave(Canceled)
        If Canceled Then
            Exit Sub
        End If
        ' After blanking, UpdateForm shows empty boxes and, because mCableType is empty, the fixed
        ' cable text.
        If nullifyWireline Then
            nullifyWireline = False
            Call nullifyEditorFields()
            Call UpdateForm()
        End If
        Dim mySelectTree As New SelectTreeDialog.frmSelectTreeDialog
        mySelectTree.FileFunction = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogFileFunctions.kWirelineDialogSelectNewFile
        mySelectTree.TreeViewComponentType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogComponentTypes.kWirelineType
        mySelectTree.ProjectType = SelectTreeDialog.cSelectTreeRoutines.E_TreeDialogProjectTypes.kNotApplicable
        mySelectTree.OKText = "OK"
        mySelectTree.NewButton = False
        mySelectTree.NewText = ""
        mySelectTree.AllowCurrentFileDelete = False
        If IsNothing(wlc) Then
            mySelectTree.CurrentFile = ""
        ElseIf IsNothing(wlc.WLName) Then
            mySelectTree.CurrentFile = ""
        Else
            mySelectTree.CurrentFile = wlc.WLName
        End If
        mySelectTree.InvalidCharacters = ""
        mySelectTree.FilenameLength = 32
        mySelectTree.SaveAsBranchType = -99
        mySelectTree.ShowDialog()
        If mySelectTree.UserCanceled = False Then
            ' An empty name returns with the current or blanked values left in place and
            ' newWireline still True.
            If mySelectTree.SelectedItem.Length < 1 Then Exit Sub
            mWirelineName = mySelectTree.SelectedItem
            ' The defaults must be in wlc before UpdateForm reads them and before btnEdit_Click
            ' checks wlc.Editable, which the defaults set to True.
            Call WirelineDefaultValues()
            Call UpdateForm()
            ToolStripBtnSave.Enabled = True
            SaveToolStripMenuItem.Enabled = True
            Call btnEdit_Click(sender, e)

            ' Set after edit mode starts, so a new wireline counts as unsaved even though no box
            ' was edited.
            mDataSaved = False
            newWireline = False
        End If

    End Sub

    ''' <summary>
    ''' Starter values for a new record: a wireline of WLType 1 with one conductor, fixed diameter,
    ''' weight, stretch and strength, and drum crush levels 2 and 3. Weight in water and temperature
    ''' rating are -1, so they show blank. These are stored values, shown through fmt in the current
    ''' display units.
    ''' </summary>
    Private Sub WirelineDefaultValues()
        wlc.WLName = mWirelineName
        wlc.Manufacturer = ""
        wlc.Armor = "N"      'Default for Oilfield wirelines
        wlc.Strand = "P"     'Default for Oilfield wirelines
        wlc.Insulation = "P" 'Default for Oilfield wirelines
        wlc.Insulation2 = ""
        wlc.Stainless = "0" ' Now NULL or "0"         'Default for Oilfield wirelines
        ' Editable must be True for btnEdit_Click to enter edit mode afterwards.
        wlc.Editable = True
        mCableType = "Wireline"
        wlc.WLType = 1
        wlc.Conductors = 1
        LoadedConductors = wlc.Conductors
        wlc.OD = CSng(0.322)
        wlc.Weight = CSng(0.188)
        wlc.WeightInWater = -1
        wlc.Stretch = CSng(1.2)
        wlc.Strength = CSng(11000)
        wlc.DrumCrushCaution = CSng(2)
        wlc.DrumCrushWarning = CSng(3)
        wlc.MaxTemperatureRating = -1
    End Sub

    ''' <summary>
    ''' Resets the editor to the no-value state. Each numeric field becomes -1, so UpdateForm shows
    ''' blanks; mCableType becomes empty, so the cable type shows as fixed text; and mWirelineName
    ''' becomes empty, so CheckForSave and the entry points treat the editor as holding no wireline.
    ''' WLName in wlc is not changed, and Edit is disabled.
    ''' </summary>
    Private Sub nullifyEditorFields()
        btnEdit.Enabled = False
        mWirelineName = ""
        mCableType = ""
        wlc.Conductors = 1
        LoadedConductors = wlc.Conductors
        wlc.OD = -1
        wlc.Weight = -1
        wlc.WeightInWater = -1
        wlc.Stretch = -1
        wlc.Strength = -1
        wlc.DrumCrushCaution = -1
        wlc.DrumCrushWarning = -1
        wlc.MaxTemperatureRating = -1
    End Sub


    Private Sub UserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserToolStripMenuItem.Click
        Try
            ' Opens the PDF guide from the Help folder under ExePath with the program the shell
            ' associates with it; any failure, such as a missing file, shows a message instead.
            Process.Start(mEnv.ExePath & "\Help\Cerberus.pdf")
        Catch ex As Exception
            MessageBox.Show("The Cerberus User's Guide cannot be found.  ", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Shared message for a failed validation, shown by CheckForSave, Save and Save As once they
    ''' see mCancel.
    ''' </summary>
    Private Sub InvalidDataMessage()
        MessageBox.Show("There is a problem with the data.  Please review the flagged field(s) and correct. ", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)

    End Sub


#End Region


End Class
