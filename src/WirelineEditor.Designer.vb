<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WirelineEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WirelineEditor))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWirelineName = New System.Windows.Forms.TextBox
        Me.txtCableType = New System.Windows.Forms.TextBox
        Me.txtNomDia = New System.Windows.Forms.TextBox
        Me.txtWeightInAir = New System.Windows.Forms.TextBox
        Me.txtWeightInWater = New System.Windows.Forms.TextBox
        Me.txtStretchCoeff = New System.Windows.Forms.TextBox
        Me.txtBreakingStrength = New System.Windows.Forms.TextBox
        Me.txtDrumCrushCaution = New System.Windows.Forms.TextBox
        Me.txtDrumCrushWarning = New System.Windows.Forms.TextBox
        Me.txtMaxTempRating = New System.Windows.Forms.TextBox
        Me.lblNomDiaUnit = New System.Windows.Forms.Label
        Me.lblWeightInAirUnit = New System.Windows.Forms.Label
        Me.lblWeightInWaterUnit = New System.Windows.Forms.Label
        Me.lblStretchCoeffUnit = New System.Windows.Forms.Label
        Me.lblBreakingStrengthUnit = New System.Windows.Forms.Label
        Me.lblMaxTempRatingUnit = New System.Windows.Forms.Label
        Me.chkMaxTempRating = New System.Windows.Forms.CheckBox
        Me.btnUseDefaults = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripBtnExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnSave = New System.Windows.Forms.ToolStripButton
        Me.btnRecentlyUsed = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RecentlyUsedCablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSelectWireline = New System.Windows.Forms.Button
        Me.cmbCableType = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblConductors = New System.Windows.Forms.Label
        Me.cmbConductors = New System.Windows.Forms.ComboBox
        Me.pnlDrumCrush = New System.Windows.Forms.Panel
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDrumCrush.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(139, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cable Type :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(84, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Nominal Diameter :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(107, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Weight in Air :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(90, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Weight in Water :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(80, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Stretch Coefficient :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(82, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Breaking Strength :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Drum Crush Caution :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(111, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Drum Crush Warning :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(50, 254)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Max Temperature Rating :"
        '
        'txtWirelineName
        '
        Me.txtWirelineName.BackColor = System.Drawing.SystemColors.Control
        Me.txtWirelineName.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtWirelineName.ForeColor = System.Drawing.Color.Red
        Me.txtWirelineName.Location = New System.Drawing.Point(185, 68)
        Me.txtWirelineName.Name = "txtWirelineName"
        Me.txtWirelineName.ReadOnly = True
        Me.txtWirelineName.Size = New System.Drawing.Size(263, 20)
        Me.txtWirelineName.TabIndex = 10
        '
        'txtCableType
        '
        Me.txtCableType.BackColor = System.Drawing.SystemColors.Control
        Me.txtCableType.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCableType.ForeColor = System.Drawing.Color.Blue
        Me.txtCableType.Location = New System.Drawing.Point(185, 94)
        Me.txtCableType.Name = "txtCableType"
        Me.txtCableType.ReadOnly = True
        Me.txtCableType.Size = New System.Drawing.Size(120, 20)
        Me.txtCableType.TabIndex = 11
        '
        'txtNomDia
        '
        Me.txtNomDia.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtNomDia.ForeColor = System.Drawing.Color.Blue
        Me.txtNomDia.Location = New System.Drawing.Point(185, 120)
        Me.txtNomDia.Name = "txtNomDia"
        Me.txtNomDia.ReadOnly = True
        Me.txtNomDia.Size = New System.Drawing.Size(61, 20)
        Me.txtNomDia.TabIndex = 12
        '
        'txtWeightInAir
        '
        Me.txtWeightInAir.BackColor = System.Drawing.SystemColors.Control
        Me.txtWeightInAir.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtWeightInAir.ForeColor = System.Drawing.Color.Blue
        Me.txtWeightInAir.Location = New System.Drawing.Point(185, 146)
        Me.txtWeightInAir.Name = "txtWeightInAir"
        Me.txtWeightInAir.ReadOnly = True
        Me.txtWeightInAir.Size = New System.Drawing.Size(61, 20)
        Me.txtWeightInAir.TabIndex = 13
        '
        'txtWeightInWater
        '
        Me.txtWeightInWater.BackColor = System.Drawing.SystemColors.Control
        Me.txtWeightInWater.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtWeightInWater.ForeColor = System.Drawing.Color.Blue
        Me.txtWeightInWater.Location = New System.Drawing.Point(185, 172)
        Me.txtWeightInWater.Name = "txtWeightInWater"
        Me.txtWeightInWater.ReadOnly = True
        Me.txtWeightInWater.Size = New System.Drawing.Size(61, 20)
        Me.txtWeightInWater.TabIndex = 14
        '
        'txtStretchCoeff
        '
        Me.txtStretchCoeff.BackColor = System.Drawing.SystemColors.Control
        Me.txtStretchCoeff.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtStretchCoeff.ForeColor = System.Drawing.Color.Blue
        Me.txtStretchCoeff.Location = New System.Drawing.Point(185, 198)
        Me.txtStretchCoeff.Name = "txtStretchCoeff"
        Me.txtStretchCoeff.ReadOnly = True
        Me.txtStretchCoeff.Size = New System.Drawing.Size(61, 20)
        Me.txtStretchCoeff.TabIndex = 15
        '
        'txtBreakingStrength
        '
        Me.txtBreakingStrength.BackColor = System.Drawing.SystemColors.Control
        Me.txtBreakingStrength.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtBreakingStrength.ForeColor = System.Drawing.Color.Blue
        Me.txtBreakingStrength.Location = New System.Drawing.Point(185, 224)
        Me.txtBreakingStrength.Name = "txtBreakingStrength"
        Me.txtBreakingStrength.ReadOnly = True
        Me.txtBreakingStrength.Size = New System.Drawing.Size(61, 20)
        Me.txtBreakingStrength.TabIndex = 16
        '
        'txtDrumCrushCaution
        '
        Me.txtDrumCrushCaution.BackColor = System.Drawing.SystemColors.Control
        Me.txtDrumCrushCaution.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtDrumCrushCaution.ForeColor = System.Drawing.Color.Blue
        Me.txtDrumCrushCaution.Location = New System.Drawing.Point(150, 3)
        Me.txtDrumCrushCaution.Name = "txtDrumCrushCaution"
        Me.txtDrumCrushCaution.ReadOnly = True
        Me.txtDrumCrushCaution.Size = New System.Drawing.Size(61, 20)
        Me.txtDrumCrushCaution.TabIndex = 17
        '
        'txtDrumCrushWarning
        '
        Me.txtDrumCrushWarning.BackColor = System.Drawing.SystemColors.Control
        Me.txtDrumCrushWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtDrumCrushWarning.ForeColor = System.Drawing.Color.Blue
        Me.txtDrumCrushWarning.Location = New System.Drawing.Point(150, 29)
        Me.txtDrumCrushWarning.Name = "txtDrumCrushWarning"
        Me.txtDrumCrushWarning.ReadOnly = True
        Me.txtDrumCrushWarning.Size = New System.Drawing.Size(61, 20)
        Me.txtDrumCrushWarning.TabIndex = 18
        '
        'txtMaxTempRating
        '
        Me.txtMaxTempRating.BackColor = System.Drawing.SystemColors.Control
        Me.txtMaxTempRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMaxTempRating.ForeColor = System.Drawing.Color.Blue
        Me.txtMaxTempRating.Location = New System.Drawing.Point(185, 250)
        Me.txtMaxTempRating.Name = "txtMaxTempRating"
        Me.txtMaxTempRating.ReadOnly = True
        Me.txtMaxTempRating.Size = New System.Drawing.Size(61, 20)
        Me.txtMaxTempRating.TabIndex = 19
        '
        'lblNomDiaUnit
        '
        Me.lblNomDiaUnit.AutoSize = True
        Me.lblNomDiaUnit.Location = New System.Drawing.Point(249, 124)
        Me.lblNomDiaUnit.Name = "lblNomDiaUnit"
        Me.lblNomDiaUnit.Size = New System.Drawing.Size(15, 13)
        Me.lblNomDiaUnit.TabIndex = 20
        Me.lblNomDiaUnit.Text = "in"
        '
        'lblWeightInAirUnit
        '
        Me.lblWeightInAirUnit.AutoSize = True
        Me.lblWeightInAirUnit.Location = New System.Drawing.Point(249, 150)
        Me.lblWeightInAirUnit.Name = "lblWeightInAirUnit"
        Me.lblWeightInAirUnit.Size = New System.Drawing.Size(26, 13)
        Me.lblWeightInAirUnit.TabIndex = 21
        Me.lblWeightInAirUnit.Text = "lb/ft"
        '
        'lblWeightInWaterUnit
        '
        Me.lblWeightInWaterUnit.AutoSize = True
        Me.lblWeightInWaterUnit.Location = New System.Drawing.Point(249, 176)
        Me.lblWeightInWaterUnit.Name = "lblWeightInWaterUnit"
        Me.lblWeightInWaterUnit.Size = New System.Drawing.Size(26, 13)
        Me.lblWeightInWaterUnit.TabIndex = 22
        Me.lblWeightInWaterUnit.Text = "lb/ft"
        '
        'lblStretchCoeffUnit
        '
        Me.lblStretchCoeffUnit.AutoSize = True
        Me.lblStretchCoeffUnit.Location = New System.Drawing.Point(249, 202)
        Me.lblStretchCoeffUnit.Name = "lblStretchCoeffUnit"
        Me.lblStretchCoeffUnit.Size = New System.Drawing.Size(27, 13)
        Me.lblStretchCoeffUnit.TabIndex = 23
        Me.lblStretchCoeffUnit.Text = "Kpsi"
        '
        'lblBreakingStrengthUnit
        '
        Me.lblBreakingStrengthUnit.AutoSize = True
        Me.lblBreakingStrengthUnit.Location = New System.Drawing.Point(249, 227)
        Me.lblBreakingStrengthUnit.Name = "lblBreakingStrengthUnit"
        Me.lblBreakingStrengthUnit.Size = New System.Drawing.Size(15, 13)
        Me.lblBreakingStrengthUnit.TabIndex = 24
        Me.lblBreakingStrengthUnit.Text = "lb"
        '
        'lblMaxTempRatingUnit
        '
        Me.lblMaxTempRatingUnit.AutoSize = True
        Me.lblMaxTempRatingUnit.Location = New System.Drawing.Point(250, 253)
        Me.lblMaxTempRatingUnit.Name = "lblMaxTempRatingUnit"
        Me.lblMaxTempRatingUnit.Size = New System.Drawing.Size(20, 13)
        Me.lblMaxTempRatingUnit.TabIndex = 25
        Me.lblMaxTempRatingUnit.Text = "° F"
        '
        'chkMaxTempRating
        '
        Me.chkMaxTempRating.AutoSize = True
        Me.chkMaxTempRating.BackColor = System.Drawing.SystemColors.Control
        Me.chkMaxTempRating.Enabled = False
        Me.chkMaxTempRating.Location = New System.Drawing.Point(35, 254)
        Me.chkMaxTempRating.Name = "chkMaxTempRating"
        Me.chkMaxTempRating.Size = New System.Drawing.Size(15, 14)
        Me.chkMaxTempRating.TabIndex = 26
        Me.chkMaxTempRating.UseVisualStyleBackColor = False
        '
        'btnUseDefaults
        '
        Me.btnUseDefaults.Location = New System.Drawing.Point(216, 12)
        Me.btnUseDefaults.Name = "btnUseDefaults"
        Me.btnUseDefaults.Size = New System.Drawing.Size(90, 27)
        Me.btnUseDefaults.TabIndex = 27
        Me.btnUseDefaults.Text = "Use Defaults"
        Me.btnUseDefaults.UseVisualStyleBackColor = True
        Me.btnUseDefaults.Visible = False
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(425, 254)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 29)
        Me.btnEdit.TabIndex = 28
        Me.btnEdit.Text = "Edit..."
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(425, 297)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 29)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(525, 24)
        Me.MenuStrip1.TabIndex = 30
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+N"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+O"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+S"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As..."
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteToolStripMenuItem.Text = "&Delete..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserToolStripMenuItem})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        Me.UserToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.UserToolStripMenuItem.Text = "&Users Guide"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripBtnExit, Me.ToolStripBtnNew, Me.ToolStripBtnOpen, Me.ToolStripBtnSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(525, 25)
        Me.ToolStrip1.TabIndex = 31
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripBtnExit
        '
        Me.ToolStripBtnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBtnExit.Image = CType(resources.GetObject("ToolStripBtnExit.Image"), System.Drawing.Image)
        Me.ToolStripBtnExit.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ToolStripBtnExit.Name = "ToolStripBtnExit"
        Me.ToolStripBtnExit.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripBtnExit.ToolTipText = "Exit"
        '
        'ToolStripBtnNew
        '
        Me.ToolStripBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBtnNew.Image = CType(resources.GetObject("ToolStripBtnNew.Image"), System.Drawing.Image)
        Me.ToolStripBtnNew.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripBtnNew.Name = "ToolStripBtnNew"
        Me.ToolStripBtnNew.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripBtnNew.ToolTipText = "New"
        '
        'ToolStripBtnOpen
        '
        Me.ToolStripBtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBtnOpen.Image = CType(resources.GetObject("ToolStripBtnOpen.Image"), System.Drawing.Image)
        Me.ToolStripBtnOpen.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripBtnOpen.Name = "ToolStripBtnOpen"
        Me.ToolStripBtnOpen.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripBtnOpen.ToolTipText = "Open"
        '
        'ToolStripBtnSave
        '
        Me.ToolStripBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBtnSave.Enabled = False
        Me.ToolStripBtnSave.Image = CType(resources.GetObject("ToolStripBtnSave.Image"), System.Drawing.Image)
        Me.ToolStripBtnSave.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripBtnSave.Name = "ToolStripBtnSave"
        Me.ToolStripBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripBtnSave.ToolTipText = "Save"
        '
        'btnRecentlyUsed
        '
        Me.btnRecentlyUsed.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnRecentlyUsed.Location = New System.Drawing.Point(454, 66)
        Me.btnRecentlyUsed.Name = "btnRecentlyUsed"
        Me.btnRecentlyUsed.Size = New System.Drawing.Size(25, 23)
        Me.btnRecentlyUsed.TabIndex = 32
        Me.btnRecentlyUsed.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnRecentlyUsed, "Recent Selections")
        Me.btnRecentlyUsed.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecentlyUsedCablesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(183, 26)
        '
        'RecentlyUsedCablesToolStripMenuItem
        '
        Me.RecentlyUsedCablesToolStripMenuItem.Name = "RecentlyUsedCablesToolStripMenuItem"
        Me.RecentlyUsedCablesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RecentlyUsedCablesToolStripMenuItem.Text = "Recently Used Cables:"
        '
        'btnSelectWireline
        '
        Me.btnSelectWireline.Image = CType(resources.GetObject("btnSelectWireline.Image"), System.Drawing.Image)
        Me.btnSelectWireline.Location = New System.Drawing.Point(480, 66)
        Me.btnSelectWireline.Name = "btnSelectWireline"
        Me.btnSelectWireline.Size = New System.Drawing.Size(25, 23)
        Me.btnSelectWireline.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.btnSelectWireline, "Open Cable Selector")
        Me.btnSelectWireline.UseVisualStyleBackColor = True
        '
        'cmbCableType
        '
        Me.cmbCableType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCableType.ForeColor = System.Drawing.Color.Blue
        Me.cmbCableType.FormattingEnabled = True
        Me.cmbCableType.Location = New System.Drawing.Point(185, 94)
        Me.cmbCableType.Name = "cmbCableType"
        Me.cmbCableType.Size = New System.Drawing.Size(120, 21)
        Me.cmbCableType.TabIndex = 34
        Me.cmbCableType.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblConductors
        '
        Me.lblConductors.AutoSize = True
        Me.lblConductors.Location = New System.Drawing.Point(321, 99)
        Me.lblConductors.Name = "lblConductors"
        Me.lblConductors.Size = New System.Drawing.Size(99, 13)
        Me.lblConductors.TabIndex = 35
        Me.lblConductors.Text = "No. of Conductors :"
        Me.lblConductors.Visible = False
        '
        'cmbConductors
        '
        Me.cmbConductors.BackColor = System.Drawing.SystemColors.Control
        Me.cmbConductors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConductors.Enabled = False
        Me.cmbConductors.ForeColor = System.Drawing.Color.Blue
        Me.cmbConductors.FormattingEnabled = True
        Me.cmbConductors.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.cmbConductors.Location = New System.Drawing.Point(424, 95)
        Me.cmbConductors.Name = "cmbConductors"
        Me.cmbConductors.Size = New System.Drawing.Size(43, 21)
        Me.cmbConductors.TabIndex = 36
        Me.cmbConductors.Visible = False
        '
        'pnlDrumCrush
        '
        Me.pnlDrumCrush.Controls.Add(Me.Label8)
        Me.pnlDrumCrush.Controls.Add(Me.Label9)
        Me.pnlDrumCrush.Controls.Add(Me.txtDrumCrushCaution)
        Me.pnlDrumCrush.Controls.Add(Me.txtDrumCrushWarning)
        Me.pnlDrumCrush.Controls.Add(Me.btnUseDefaults)
        Me.pnlDrumCrush.Location = New System.Drawing.Point(35, 273)
        Me.pnlDrumCrush.Name = "pnlDrumCrush"
        Me.pnlDrumCrush.Size = New System.Drawing.Size(320, 53)
        Me.pnlDrumCrush.TabIndex = 37
        '
        'WirelineEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 340)
        Me.Controls.Add(Me.pnlDrumCrush)
        Me.Controls.Add(Me.cmbConductors)
        Me.Controls.Add(Me.lblConductors)
        Me.Controls.Add(Me.btnSelectWireline)
        Me.Controls.Add(Me.btnRecentlyUsed)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblBreakingStrengthUnit)
        Me.Controls.Add(Me.lblMaxTempRatingUnit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.chkMaxTempRating)
        Me.Controls.Add(Me.lblStretchCoeffUnit)
        Me.Controls.Add(Me.lblWeightInWaterUnit)
        Me.Controls.Add(Me.lblWeightInAirUnit)
        Me.Controls.Add(Me.lblNomDiaUnit)
        Me.Controls.Add(Me.txtMaxTempRating)
        Me.Controls.Add(Me.txtBreakingStrength)
        Me.Controls.Add(Me.txtStretchCoeff)
        Me.Controls.Add(Me.txtWeightInWater)
        Me.Controls.Add(Me.txtWeightInAir)
        Me.Controls.Add(Me.txtNomDia)
        Me.Controls.Add(Me.txtWirelineName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.cmbCableType)
        Me.Controls.Add(Me.txtCableType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(531, 366)
        Me.MinimumSize = New System.Drawing.Size(531, 366)
        Me.Name = "WirelineEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wireline Editor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDrumCrush.ResumeLayout(False)
        Me.pnlDrumCrush.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWirelineName As System.Windows.Forms.TextBox
    Friend WithEvents txtCableType As System.Windows.Forms.TextBox
    Friend WithEvents txtNomDia As System.Windows.Forms.TextBox
    Friend WithEvents txtWeightInAir As System.Windows.Forms.TextBox
    Friend WithEvents txtWeightInWater As System.Windows.Forms.TextBox
    Friend WithEvents txtStretchCoeff As System.Windows.Forms.TextBox
    Friend WithEvents txtBreakingStrength As System.Windows.Forms.TextBox
    Friend WithEvents txtDrumCrushCaution As System.Windows.Forms.TextBox
    Friend WithEvents txtDrumCrushWarning As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxTempRating As System.Windows.Forms.TextBox
    Friend WithEvents lblNomDiaUnit As System.Windows.Forms.Label
    Friend WithEvents lblWeightInAirUnit As System.Windows.Forms.Label
    Friend WithEvents lblWeightInWaterUnit As System.Windows.Forms.Label
    Friend WithEvents lblStretchCoeffUnit As System.Windows.Forms.Label
    Friend WithEvents lblBreakingStrengthUnit As System.Windows.Forms.Label
    Friend WithEvents lblMaxTempRatingUnit As System.Windows.Forms.Label
    Friend WithEvents chkMaxTempRating As System.Windows.Forms.CheckBox
    Friend WithEvents btnUseDefaults As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripBtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecentlyUsed As System.Windows.Forms.Button
    Friend WithEvents btnSelectWireline As System.Windows.Forms.Button
    Friend WithEvents cmbCableType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RecentlyUsedCablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmbConductors As System.Windows.Forms.ComboBox
    Friend WithEvents lblConductors As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDrumCrush As System.Windows.Forms.Panel
End Class
