Imports Xunit

'One test a job of the editor, started through the example as the host starts it
Public Class WirelineEditorTests
    Inherits HostRun

    Private Shared Function Editor(ByVal act As Action(Of Form)) As Answer
        Return Upon("Wireline Editor", act)
    End Function

    ''' <summary>
    ''' Shared answer that ends a run through the editor's Exit menu item. Its action captures
    ''' nothing, so one instance can serve every test.
    ''' </summary>
    Private Shared ReadOnly ExitEditor As Answer = Editor(Sub(f) Item(f, "ExitToolStripMenuItem").PerformClick())

    <Fact>
    Public Sub StartOnNamedWirelineShowsItsValuesInDisplayUnits()
        ' The command line names the wireline to start on. The printed lines the run returns are
        ' checked at the end of the test.
        Dim printed As String() = Run("Default",
            Editor(Sub(f)
                       Assert.Equal("Wireline Editor - Default", f.Text)
                       ' The expected texts follow the order of the name list. Dimensions show
                       ' three decimals and drum crush values show whole numbers. Empty strings
                       ' are fields the Default record leaves blank, such as weight in water.
                       Assert.Equal({"Wireline", "0.322", "0.188", "", "1.200", "11000.000", "2", "3", ""},
                                    {"txtCableType", "txtNomDia", "txtWeightInAir", "txtWeightInWater", "txtStretchCoeff", "txtBreakingStrength",
                                     "txtDrumCrushCaution", "txtDrumCrushWarning", "txtMaxTempRating"}.Select(Function(n) Text(f, n)))
                       Assert.Equal({"in", "lb/ft", "Kpsi", "lb", "° F"},
                                    {"lblNomDiaUnit", "lblWeightInAirUnit", "lblStretchCoeffUnit", "lblBreakingStrengthUnit", "lblMaxTempRatingUnit"}.Select(Function(n) Text(f, n)))
                   End Sub),
            ExitEditor)
        ' The test expects one update line when Default loads and one close line naming it on
        ' exit.
        Assert.Equal({"WLUpdated: Default", "WLClosed: Default"}, printed)
    End Sub

    <Fact>
    Public Sub StartOnUnknownNameSaysNotFound()
        ' The first window expected is the Wireline Select message, not the editor, because the
        ' named record does not exist.
        Dim printed As String() = Run("Nowhere --modeless",
            Upon("Wireline Select", Sub(f)
                                        Assert.Equal("Nowhere not found.  Select another wireline.", Message(f))
                                        f.DialogResult = DialogResult.OK
                                    End Sub),
            ExitEditor)
        ' No update line appears, and the close line has nothing after the colon, since no
        ' wireline was ever loaded.
        Assert.Equal({"WLClosed: "}, printed)
    End Sub

    <Fact>
    Public Sub StartWithNoNameSelectsFirstCancelShowsNothingSelectOnlyHandsBackTheChoice()
        AddWireline("Other")
        ' With an empty command line the Open Wireline dialog comes first. One pick of Other is
        ' expected to print its update line twice before the close.
        Assert.Equal({"WLUpdated: Other", "WLUpdated: Other", "WLClosed: Other"},
                     Run("", Choose("Open Wireline", "Other"), Editor(Sub(f) Assert.Equal("0.500", Text(f, "txtWeightInAir"))), ExitEditor))
        ' Cancelling that first dialog prints nothing and shows no editor, since no editor answer
        ' is supplied.
        Assert.Empty(Run("", Reply("Open Wireline", DialogResult.Cancel)))
        ' With --select-only the dialog answer alone is enough. The choice still prints an update
        ' and a close, without any editor answer.
        Assert.Equal({"WLUpdated: Other", "WLClosed: Other"}, Run("--select-only", Choose("Open Wireline", "Other")))
    End Sub

    <Fact>
    Public Sub OpenLoadsAnotherWirelineFromEachEntryAndRecordsIt()
        AddWireline("Other")
        ' Reaches Open four ways: menu item, Ctrl+O, toolbar button and the select button. The
        ' first and last pick a wireline and the middle two cancel.
        Dim printed As String() = Run("Default",
            Editor(Sub(f) Item(f, "OpenToolStripMenuItem").PerformClick()),
            Upon("Open Wireline", Sub(f)
                                      ' The dialog opens with the current wireline selected. It
                                      ' lists every record as a child of a single root node.
                                      Assert.Equal("Default", Find(Of TreeView)(f, "tvwFiles").SelectedNode.Text)
                                      Assert.Equal({"Default", "Other"}, Find(Of TreeView)(f, "tvwFiles").Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                                      ' Runs the Choose answer's action directly on this dialog,
                                      ' which is already open.
                                      Choose("", "Other").Act(f)
                                  End Sub),
            Editor(Sub(f)
                       Assert.Equal("Other", Text(f, "txtWirelineName"))
                       Assert.Equal("0.500", Text(f, "txtWeightInAir"))
                       Press(f, Keys.Control Or Keys.O)
                   End Sub),
            Reply("Open Wireline", DialogResult.Cancel),
            Editor(Sub(f) Item(f, "ToolStripBtnOpen").PerformClick()),
            Reply("Open Wireline", DialogResult.Cancel),
            Editor(Sub(f) Click(f, "btnSelectWireline")),
            Choose("Open Wireline", "Default"),
            ExitEditor)
        ' Only the two real picks and the initial load print updates. The cancels add no lines.
        Assert.Equal({"WLUpdated: Default", "WLUpdated: Other", "WLUpdated: Default", "WLClosed: Default"}, printed)
        ' The last choice is written to the ini file as the selected wireline.
        Assert.Contains("Selected Wireline=Default", IO.File.ReadAllLines(IniPath))
    End Sub

    <Fact>
    Public Sub EditAndSaveComesBackOnTheNextLoad()
        Run("Default",
            Editor(Sub(f)
                       Click(f, "btnEdit")
                       Assert.False(Find(Of TextBox)(f, "txtWeightInAir").ReadOnly)
                       SetText(f, "txtWeightInAir", "0.25")
                       SetText(f, "txtDrumCrushCaution", "5")
                       ' Use Defaults overrides the 5 just typed: the caution reads 2 again on
                       ' reload, as in the Default record.
                       Click(f, "btnUseDefaults")
                       Find(Of CheckBox)(f, "chkMaxTempRating").Checked = True
                       SetText(f, "txtMaxTempRating", "212")
                       ' Typing ".5" is accepted by the key filter. It is saved as 0.5 and shown
                       ' as 0.500.
                       TypeInto(f, "txtWeightInWater", ".5")
                       Press(f, Keys.Control Or Keys.S)
                   End Sub),
            ExitEditor)
        ' Only one row exists, so the edit changed Default in place rather than adding a record.
        Dim saved As DataRow = Rows().Single()
        Assert.Equal(0.25F, saved("Weight"))
        Assert.Equal(0.5F, saved("WeightInWater"))
        Assert.Equal(100.0F, CSng(saved("MaxTemperatureRating")), 3)
        Run("Default",
            Editor(Sub(f)
                       ' On reload the temperature is converted back and shown with one decimal.
                       ' Weights show three decimals and the drum crush value shows a whole
                       ' number.
                       Assert.Equal({"0.250", "0.500", "2", "212.0"}, {"txtWeightInAir", "txtWeightInWater", "txtDrumCrushCaution", "txtMaxTempRating"}.Select(Function(n) Text(f, n)))
                       Assert.True(Find(Of CheckBox)(f, "chkMaxTempRating").Checked)
                       Click(f, "btnEdit")
                       SetText(f, "txtNomDia", "")
                       ' Two decimal points get through key by key. Only moving focus with Tab
                       ' lets validation see the whole text.
                       TypeInto(f, "txtNomDia", "1.2.")
                       f.SelectNextControl(f.ActiveControl, True, True, True, True) 'Tab
                   End Sub),
            Editor(Sub(f)
                       ' The field carries the formatting message, and the log records a
                       ' Validating entry.
                       Assert.Equal("There may be a formatting error.  Please check.  ", Flag(f, "txtNomDia"))
                       Assert.Contains("[Validating]", IO.File.ReadAllText(LogPath))
                       ' Restores a valid value. The exit then asks "Save Changes?" and No keeps
                       ' the file as the first run saved it.
                       SetText(f, "txtNomDia", "0.322")
                   End Sub),
            ExitEditor, Reply("Save Changes?", DialogResult.No))
    End Sub

    <Fact>
    Public Sub SlicklineHidesTheDrumCrushPanelAndIsSavedAsSuch()
        Run("Default",
            Editor(Sub(f)
                       Click(f, "btnEdit")
                       ' Index 1 of the cable type list is Slickline. The drum crush panel is
                       ' hidden as soon as it is selected.
                       Find(Of ComboBox)(f, "cmbCableType").SelectedIndex = 1
                       Assert.False(Find(Of Panel)(f, "pnlDrumCrush").Visible)
                       Item(f, "ToolStripBtnSave").PerformClick()
                       Assert.Equal("Slickline", Text(f, "txtCableType"))
                   End Sub),
            ExitEditor)
        ' The saved Slickline record has zero conductors.
        Assert.Equal(0S, Rows().Single()("Conductors"))
    End Sub

    <Fact>
    Public Sub ValidatorsRefuseBlankZeroAndTooLargeValuesAndKeyFiltersKeepLettersOut()
        Dim answers As New List(Of Answer) From {
            Editor(Sub(f)
                       Click(f, "btnEdit")
                       ' Letters are refused in a decimal field and digits are accepted. A decimal
                       ' point is refused in the drum crush field, which takes whole numbers.
                       Assert.False(Typed(Find(Of TextBox)(f, "txtNomDia"), "a"c))
                       Assert.True(Typed(Find(Of TextBox)(f, "txtNomDia"), "5"c))
                       Assert.False(Typed(Find(Of TextBox)(f, "txtDrumCrushCaution"), "."c))
                   End Sub)}
        ' Each pair is the value to enter and the message expected. Each round sets the value,
        ' saves with Ctrl+S, dismisses the "Invalid Data" box, then checks the field's flag. "3"
        ' exceeds the maximum, reported as 2.000.
        For Each refused As String() In {({"", "Weight in Air cannot be left blank!"}), ({"0", "Weight in Air must be greater than zero!"}), ({"3", "Maximum value allowed: 2.000"})}
            ' Each lambda captures this local, so it sees its own round's pair when the run later
            ' invokes it.
            Dim value As String() = refused
            answers.Add(Editor(Sub(f)
                                   SetText(f, "txtWeightInAir", value(0))
                                   Press(f, Keys.Control Or Keys.S)
                               End Sub))
            answers.Add(Reply("Invalid Data", DialogResult.OK))
            answers.Add(Editor(Sub(f) Assert.Equal(value(1), Flag(f, "txtWeightInAir"))))
        Next
        ' A valid value clears the last refusal. Exit then drops it with No, so the stored weight
        ' stays 0.188.
        answers.Add(Editor(Sub(f) SetText(f, "txtWeightInAir", "0.3")))
        answers.Add(ExitEditor)
        answers.Add(Reply("Save Changes?", DialogResult.No))
        Run("Default", answers.ToArray())
        Assert.Equal(0.188F, Rows().Single()("Weight"))
    End Sub
    <Fact>
    Public Sub SaveAsWritesACopyUnderAnotherNameAndRefusesATooLongOne()
        ' A 33-character name is refused with a message titled like the dialog. The second try,
        ' "Copy", is accepted and becomes the window title.
        Run("Default",
            Editor(Sub(f) Item(f, "SaveAsToolStripMenuItem").PerformClick()),
            Choose("Save Wireline As", New String("x"c, 33)),
            Reply("Save Wireline As", DialogResult.OK),
            Choose("Save Wireline As", "Copy"),
            Editor(Sub(f) Assert.Equal("Wireline Editor - Copy", f.Text)),
            ExitEditor)
        ' The original record remains beside the copy.
        Assert.Equal({"Copy", "Default"}, Rows().Select(Function(r) r("wlName")))
    End Sub

    <Fact>
    Public Sub NewRefusesAnExistingNameThenOpensTheDefaultsForEditingAndSaves()
        ' "default" is refused although the record is "Default", so the comparison ignores case.
        ' The message repeats the name as typed.
        Run("Default",
            Editor(Sub(f) Item(f, "NewToolStripMenuItem").PerformClick()),
            Choose("New Wireline", "default"),
            Upon("New Wireline", Sub(f)
                                     Assert.Equal("The wireline default already exists.", Message(f))
                                     f.DialogResult = DialogResult.OK
                                 End Sub),
            Choose("New Wireline", "Fresh"),
            Editor(Sub(f)
                       ' A new record opens filled with the default values and already editable,
                       ' with no press of Edit.
                       Assert.Equal({"Fresh", "0.322", "0.188"}, {"txtWirelineName", "txtNomDia", "txtWeightInAir"}.Select(Function(n) Text(f, n)))
                       Assert.False(Find(Of TextBox)(f, "txtNomDia").ReadOnly)
                       SetText(f, "txtNomDia", "0.5")
                       Item(f, "ToolStripBtnSave").PerformClick()
                   End Sub),
            ExitEditor)
        Assert.Equal(0.5F, Rows().Single(Function(r) r("wlName") = "Fresh")("OD"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCurrentWirelineAndShowsTheNextOne()
        AddWireline("Other")
        ' Deleting needs the OK of the confirmation dialog. The editor then shows the remaining
        ' record, Other.
        Dim printed As String() = Run("Default",
            Editor(Sub(f) Item(f, "DeleteToolStripMenuItem").PerformClick()),
            Upon("Delete Wireline", Sub(f) Click(f, "btnOK")),
            Editor(Sub(f) Assert.Equal({"Other", "0.500"}, {"txtWirelineName", "txtWeightInAir"}.Select(Function(n) Text(f, n)))),
            ExitEditor)
        Assert.Equal({"Other"}, Rows().Select(Function(r) r("wlName")))
        ' The second printed line is the update for Other, following the first line for Default.
        Assert.Equal("WLUpdated: Other", printed(1))
    End Sub

    'The names that the "..." button lists below "Recently Used Cables:"
    Private Shared Function Recent(ByVal f As Form) As IEnumerable(Of String)
        ' Skips the menu's first item, which is not one of the names.
        Return Find(Of Button)(f, "btnRecentlyUsed").ContextMenuStrip.Items.Cast(Of ToolStripItem)().Skip(1).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub RecentlyUsedListsFourNewestFirstPicksAndClears()
        Dim answers As New List(Of Answer)
        ' Opens A, B, C, D, then A again. The expected list is A, D, C, B: newest first, reopened
        ' A moved to the top rather than repeated, and four entries at most.
        For Each name As String In {"A", "B", "C", "D", "A"}
            AddWireline(name)
            answers.Add(Editor(Sub(f) Item(f, "OpenToolStripMenuItem").PerformClick()))
            answers.Add(Choose("Open Wireline", name))
        Next
        answers.Add(Editor(Sub(f)
                               Assert.Equal({"A", "D", "C", "B"}, Recent(f))
                               ' Picking C from the menu loads it, as the title check shows.
                               Find(Of Button)(f, "btnRecentlyUsed").ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "C").PerformClick()
                           End Sub))
        answers.Add(Editor(Sub(f)
                               Assert.Equal("Wireline Editor - C", f.Text)
                               ' Removes B from the data file behind the open editor, writing the
                               ' schema too so the file still reads back.
                               Dim ds As New DataSet 'B is deleted by another user
                               ds.ReadXml(DataPath)
                               ds.Tables("wireline").Select("wlName = 'B'").Single().Delete()
                               ds.WriteXml(DataPath, XmlWriteMode.WriteSchema)
                               ' Choosing the vanished B raises a Wireline Select message. After
                               ' OK the editor stays on C.
                               Find(Of Button)(f, "btnRecentlyUsed").ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "B").PerformClick()
                           End Sub))
        answers.Add(Reply("Wireline Select", DialogResult.OK))
        answers.Add(Editor(Sub(f)
                               Assert.Equal("C", Text(f, "txtWirelineName"))
                               Click(f, "btnEdit")
                               SetText(f, "txtWeightInAir", "0.3")
                               Press(f, Keys.Control Or Keys.S)
                               ' Ctrl+Shift+F7 asks "Clear MRU". Yes empties the list.
                               Press(f, Keys.Control Or Keys.Shift Or Keys.F7)
                           End Sub))
        answers.Add(Reply("Clear MRU", DialogResult.Yes))
        answers.Add(Editor(Sub(f) Assert.Empty(Recent(f))))
        answers.Add(ExitEditor)
        Run("Default", answers.ToArray())
        ' B is gone and C, second in this order, holds the saved 0.3.
        Assert.Equal({"A", "C", "D", "Default"}, Rows().Select(Function(r) r("wlName")))
        Assert.Equal(0.3F, Rows()(1)("Weight"))
    End Sub

    <Fact>
    Public Sub ExitWithUnsavedChangesAsksCancelStaysNoDropsYesSaves()
        ' The btnOK click is followed by "Save Changes?" because the weight changed. Both runs
        ' reuse this answer.
        Dim change As Answer = Editor(Sub(f)
                                          Click(f, "btnEdit")
                                          SetText(f, "txtWeightInAir", "0.3")
                                          Click(f, "btnOK")
                                      End Sub)
        ' Cancel keeps the editor open. The toolbar exit asks again, and No leaves the stored
        ' weight at 0.188.
        Run("Default", change, Reply("Save Changes?", DialogResult.Cancel),
            Editor(Sub(f) Item(f, "ToolStripBtnExit").PerformClick()), Reply("Save Changes?", DialogResult.No))
        Assert.Equal(0.188F, Rows().Single()("Weight"))
        ' Yes saves 0.3 and ends the run, with no separate exit.
        Run("Default", change, Reply("Save Changes?", DialogResult.Yes))
        Assert.Equal(0.3F, Rows().Single()("Weight"))
    End Sub

    <Fact>
    Public Sub AWirelineThatIsNotEditableSaysSoAndIsSavedAsACopy()
        ' Edit on a non-editable record only shows a "Wireline Edit" message. Ctrl+Shift+F8
        ' reports the status. Ctrl+S goes through Save Wireline As, and the copy "Mine" is
        ' editable.
        AddWireline("Fixed", editable:=False)
        Run("Fixed",
            Editor(Sub(f) Click(f, "btnEdit")),
            Reply("Wireline Edit", DialogResult.OK),
            Editor(Sub(f) Press(f, Keys.Control Or Keys.Shift Or Keys.F8)),
            Upon("Editable Status...", Sub(f)
                                           Assert.Equal("Wireline Fixed is not editable!  ", Message(f))
                                           f.DialogResult = DialogResult.OK
                                       End Sub),
            Editor(Sub(f) Press(f, Keys.Control Or Keys.S)),
            Choose("Save Wireline As", "Mine"),
            Editor(Sub(f) Press(f, Keys.Control Or Keys.Shift Or Keys.F8)),
            Upon("Editable Status...", Sub(f)
                                           Assert.Equal("Wireline Mine is editable.  ", Message(f))
                                           f.DialogResult = DialogResult.OK
                                       End Sub),
            ExitEditor)
        ' The original stays not editable and its copy is editable.
        Assert.Equal({False, True}, Rows().Where(Function(r) r("wlName") <> "Default").Select(Function(r) CBool(r("Editable"))))
    End Sub

    <Fact>
    Public Sub UsersGuideThatIsMissingSaysItCannotBeFound()
        ' A missing guide only shows "File Not Found". The editor stays usable and exits normally.
        Run("Default",
            Editor(Sub(f) Item(f, "UserToolStripMenuItem").PerformClick()),
            Reply("File Not Found", DialogResult.OK),
            ExitEditor)
    End Sub

    <Fact>
    Public Sub NameExistsFindsANameInTheTableAlsoWithAnApostrophe()
        AddWireline("O'Neil")
        ' Calls NameExists directly on a new editor, with no host run. An apostrophe in the name
        ' must still match exactly, and a different name with one must not.
        Dim editor As New ZenneNex.WirelineEditor
        Assert.True(editor.NameExists(DataPath, "wireline", "wlName", "Default"))
        Assert.True(editor.NameExists(DataPath, "wireline", "wlName", "O'Neil"))
        Assert.False(editor.NameExists(DataPath, "wireline", "wlName", "O'Brien"))
    End Sub

    <Fact>
    Public Sub AnErrorInALoadReachesTheLog()
        AddWireline("Other")
        ' Keeps the readable text so the file can be restored after the failed load.
        Dim good As String = IO.File.ReadAllText(DataPath)
        Run("Default",
            Editor(Sub(f) Item(f, "OpenToolStripMenuItem").PerformClick()),
            Upon("Open Wireline", Sub(f)
                                      ' Breaks the data file while the dialog is open, so loading
                                      ' Other fails and the editor stays on Default.
                                      IO.File.WriteAllText(DataPath, "unreadable")
                                      Choose("", "Other").Act(f)
                                  End Sub),
            Editor(Sub(f)
                       IO.File.WriteAllText(DataPath, good)
                       Assert.Equal("Default", Text(f, "txtWirelineName"))
                       Click(f, "btnEdit")
                       SetText(f, "txtWeightInAir", "0.3")
                       Press(f, Keys.Control Or Keys.S)
                   End Sub),
            ExitEditor)
        ' With the file restored, only Default took the new weight. Other keeps 0.5.
        Assert.Equal({0.3F, 0.5F}, Rows().Select(Function(r) r("Weight")))
        IO.File.Delete(DataPath)
        ' Starting with no data file at all is the second failed load. The log must hold the
        ' loading error tag.
        Run("Default", ExitEditor)
        Assert.Contains("[Error loading Wireline data]", IO.File.ReadAllText(LogPath))
    End Sub
End Class
