Imports Xunit

'One test a job of the editor, started through the example as the host starts it
Public Class WirelineEditorTests
    Inherits HostRun

    Private Shared Function Editor(ByVal act As Action(Of Form)) As Answer
        Return Upon("Wireline Editor", act)
    End Function

    Private Shared ReadOnly ExitEditor As Answer = Editor(Sub(f) Item(f, "ExitToolStripMenuItem").PerformClick())

    <Fact>
    Public Sub StartOnNamedWirelineShowsItsValuesInDisplayUnits()
        Dim printed As String() = Run("Default",
            Editor(Sub(f)
                       Assert.Equal("Wireline Editor - Default", f.Text)
                       Assert.Equal({"Wireline", "0.322", "0.188", "", "1.200", "11000.000", "2", "3", ""},
                                    {"txtCableType", "txtNomDia", "txtWeightInAir", "txtWeightInWater", "txtStretchCoeff", "txtBreakingStrength",
                                     "txtDrumCrushCaution", "txtDrumCrushWarning", "txtMaxTempRating"}.Select(Function(n) Text(f, n)))
                       Assert.Equal({"in", "lb/ft", "Kpsi", "lb", "° F"},
                                    {"lblNomDiaUnit", "lblWeightInAirUnit", "lblStretchCoeffUnit", "lblBreakingStrengthUnit", "lblMaxTempRatingUnit"}.Select(Function(n) Text(f, n)))
                   End Sub),
            ExitEditor)
        Assert.Equal({"WLUpdated: Default", "WLClosed: Default", "WLClosed: Default"}, printed)
    End Sub

    <Fact>
    Public Sub StartOnUnknownNameSaysNotFound()
        Dim printed As String() = Run("Nowhere --modeless",
            Upon("Wireline Select", Sub(f)
                                        Assert.Equal("Nowhere not found.  Select another wireline.", Message(f))
                                        f.DialogResult = DialogResult.OK
                                    End Sub),
            ExitEditor)
        Assert.Equal({"WLClosed: "}, printed)
    End Sub

    <Fact>
    Public Sub StartWithNoNameSelectsFirstCancelShowsNothingSelectOnlyHandsBackTheChoice()
        AddWireline("Other")
        Assert.Equal({"WLUpdated: Other", "WLUpdated: Other", "WLClosed: Other", "WLClosed: Other"},
                     Run("", Choose("Open Wireline", "Other"), Editor(Sub(f) Assert.Equal("0.500", Text(f, "txtWeightInAir"))), ExitEditor))
        Assert.Empty(Run("", Reply("Open Wireline", DialogResult.Cancel)))
        Assert.Equal({"WLUpdated: Other", "WLClosed: Other"}, Run("--select-only", Choose("Open Wireline", "Other")))
    End Sub

    <Fact>
    Public Sub OpenLoadsAnotherWirelineFromEachEntryAndRecordsIt()
        AddWireline("Other")
        Dim printed As String() = Run("Default",
            Editor(Sub(f) Item(f, "OpenToolStripMenuItem").PerformClick()),
            Upon("Open Wireline", Sub(f)
                                      Assert.Equal("Default", Find(Of TreeView)(f, "tvwFiles").SelectedNode.Text)
                                      Assert.Equal({"Default", "Other"}, Find(Of TreeView)(f, "tvwFiles").Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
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
        Assert.Equal({"WLUpdated: Default", "WLUpdated: Other", "WLUpdated: Default", "WLClosed: Default", "WLClosed: Default"}, printed)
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
                       Click(f, "btnUseDefaults")
                       Find(Of CheckBox)(f, "chkMaxTempRating").Checked = True
                       SetText(f, "txtMaxTempRating", "212")
                       Press(f, Keys.Control Or Keys.S)
                   End Sub),
            ExitEditor)
        Dim saved As DataRow = Rows().Single()
        Assert.Equal(0.25F, saved("Weight"))
        Assert.Equal(100.0F, CSng(saved("MaxTemperatureRating")), 3)
        Run("Default",
            Editor(Sub(f)
                       Assert.Equal({"0.250", "2", "212.000"}, {"txtWeightInAir", "txtDrumCrushCaution", "txtMaxTempRating"}.Select(Function(n) Text(f, n)))
                       Assert.True(Find(Of CheckBox)(f, "chkMaxTempRating").Checked)
                   End Sub),
            ExitEditor)
    End Sub

    <Fact>
    Public Sub SlicklineHidesTheDrumCrushPanelAndIsSavedAsSuch()
        Run("Default",
            Editor(Sub(f)
                       Click(f, "btnEdit")
                       Find(Of ComboBox)(f, "cmbCableType").SelectedIndex = 1
                       Assert.False(Find(Of Panel)(f, "pnlDrumCrush").Visible)
                       Item(f, "ToolStripBtnSave").PerformClick()
                       Assert.Equal("Slickline", Text(f, "txtCableType"))
                   End Sub),
            ExitEditor)
        Assert.Equal(0S, Rows().Single()("Conductors"))
    End Sub

    <Fact>
    Public Sub ValidatorsRefuseBlankZeroAndTooLargeValuesAndKeyFiltersKeepLettersOut()
        Dim answers As New List(Of Answer) From {
            Editor(Sub(f)
                       Click(f, "btnEdit")
                       Assert.False(Typed(Find(Of TextBox)(f, "txtNomDia"), "a"c))
                       Assert.True(Typed(Find(Of TextBox)(f, "txtNomDia"), "5"c))
                       Assert.False(Typed(Find(Of TextBox)(f, "txtDrumCrushCaution"), "."c))
                   End Sub)}
        For Each refused As String() In {({"", "Weight in Air cannot be left blank!"}), ({"0", "Weight in Air must be greater than zero!"}), ({"3", "Maximum value allowed: 2.000"})}
            Dim value As String() = refused
            answers.Add(Editor(Sub(f)
                                   SetText(f, "txtWeightInAir", value(0))
                                   Press(f, Keys.Control Or Keys.S)
                               End Sub))
            answers.Add(Reply("Invalid Data", DialogResult.OK))
            answers.Add(Editor(Sub(f) Assert.Equal(value(1), Flag(f, "txtWeightInAir"))))
        Next
        answers.Add(Editor(Sub(f) SetText(f, "txtWeightInAir", "0.3")))
        answers.Add(ExitEditor)
        answers.Add(Reply("Save Changes?", DialogResult.No))
        Run("Default", answers.ToArray())
        Assert.Equal(0.188F, Rows().Single()("Weight"))
    End Sub
End Class
