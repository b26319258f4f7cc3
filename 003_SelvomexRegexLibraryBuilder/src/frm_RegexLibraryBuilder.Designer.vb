Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_RegexLibraryBuilder
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frm_RegexLibraryBuilder))
        lvRegexs = New ListView()
        colRegexName = New ColumnHeader()
        colRegex = New ColumnHeader()
        colRegexOptions = New ColumnHeader()
        txtAssemblyVersion = New TextBox()
        txtAssemblyFileName = New TextBox()
        grpRegEx = New GroupBox()
        txtRegexName = New TextBox()
        lblRegexName = New Label()
        txtRegex = New TextBox()
        lblRegexRule = New Label()
        txtNamespace = New TextBox()
        label5 = New Label()
        chkPublic = New CheckBox()
        chkECMAScript = New CheckBox()
        chkExplicit = New CheckBox()
        chkRightToLeft = New CheckBox()
        chkMultiline = New CheckBox()
        chkIgnoreCase = New CheckBox()
        chkIgnoreWhiteSace = New CheckBox()
        chkCompiled = New CheckBox()
        chkSingleLine = New CheckBox()
        lblAssemblyVersion = New Label()
        lblAssemblyFileName = New Label()
        grpAssemblyDetails = New GroupBox()
        btnNewAssembly = New Button()
        lblLanguage = New Label()
        picCoffee = New PictureBox()
        cmbLanguage = New ComboBox()
        btnApplyLanguage = New Button()
        ToolTip1 = New ToolTip(components)
        btnLoadINI = New Button()
        btnAbout = New Button()
        btnClear = New Button()
        btnExit = New Button()
        btnSaveDLL = New Button()
        btnLoadDLL = New Button()
        btnDelete = New Button()
        btnAdd = New Button()
        grpUnusedObjects = New GroupBox()
        StatusStrip1 = New StatusStrip()
        ToolStripProgressBar1 = New ToolStripProgressBar()
        ToolStripStatusLabel1 = New ToolStripStatusLabel()
        btAboutBox = New btAbout.btAboutBox()
        picNextStep3 = New PictureBox()
        picNextStep1 = New PictureBox()
        picNextStep2 = New PictureBox()
        grpRegEx.SuspendLayout()
        grpAssemblyDetails.SuspendLayout()
        CType(picCoffee, ComponentModel.ISupportInitialize).BeginInit()
        grpUnusedObjects.SuspendLayout()
        StatusStrip1.SuspendLayout()
        CType(picNextStep3, ComponentModel.ISupportInitialize).BeginInit()
        CType(picNextStep1, ComponentModel.ISupportInitialize).BeginInit()
        CType(picNextStep2, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' lvRegexs
        ' 
        lvRegexs.AllowDrop = True
        lvRegexs.Columns.AddRange(New ColumnHeader() {colRegexName, colRegex, colRegexOptions})
        lvRegexs.Font = New Drawing.Font("Courier New", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        lvRegexs.FullRowSelect = True
        lvRegexs.HideSelection = False
        lvRegexs.Location = New Drawing.Point(4, 184)
        lvRegexs.MultiSelect = False
        lvRegexs.Name = "lvRegexs"
        lvRegexs.Size = New Drawing.Size(584, 142)
        lvRegexs.TabIndex = 6
        lvRegexs.Tag = ""
        ToolTip1.SetToolTip(lvRegexs, "List of all defined Regex Rules")
        lvRegexs.UseCompatibleStateImageBehavior = False
        lvRegexs.View = View.Details
        ' 
        ' colRegexName
        ' 
        colRegexName.Tag = "RegEx Name"
        colRegexName.Text = "RegEx Name"
        colRegexName.Width = 100
        ' 
        ' colRegex
        ' 
        colRegex.Tag = "RegEx Rule"
        colRegex.Text = "Regex Rule"
        colRegex.Width = 322
        ' 
        ' colRegexOptions
        ' 
        colRegexOptions.Tag = "RegEx Options"
        colRegexOptions.Text = "Regex Options"
        colRegexOptions.Width = 150
        ' 
        ' txtAssemblyVersion
        ' 
        txtAssemblyVersion.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtAssemblyVersion.Location = New Drawing.Point(116, 44)
        txtAssemblyVersion.Name = "txtAssemblyVersion"
        txtAssemblyVersion.Size = New Drawing.Size(136, 20)
        txtAssemblyVersion.TabIndex = 3
        ToolTip1.SetToolTip(txtAssemblyVersion, "Enter Assembly Version")
        ' 
        ' txtAssemblyFileName
        ' 
        txtAssemblyFileName.AllowDrop = True
        txtAssemblyFileName.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtAssemblyFileName.Location = New Drawing.Point(116, 20)
        txtAssemblyFileName.Name = "txtAssemblyFileName"
        txtAssemblyFileName.Size = New Drawing.Size(440, 20)
        txtAssemblyFileName.TabIndex = 2
        ToolTip1.SetToolTip(txtAssemblyFileName, "Enter Assembly File Name")
        ' 
        ' grpRegEx
        ' 
        grpRegEx.Controls.Add(txtRegexName)
        grpRegEx.Controls.Add(lblRegexName)
        grpRegEx.Controls.Add(txtRegex)
        grpRegEx.Controls.Add(lblRegexRule)
        grpRegEx.Location = New Drawing.Point(4, 80)
        grpRegEx.Name = "grpRegEx"
        grpRegEx.Size = New Drawing.Size(584, 100)
        grpRegEx.TabIndex = 7
        grpRegEx.TabStop = False
        grpRegEx.Text = "Regular Expression"
        ' 
        ' txtRegexName
        ' 
        txtRegexName.Font = New Drawing.Font("Courier New", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        txtRegexName.Location = New Drawing.Point(116, 20)
        txtRegexName.Name = "txtRegexName"
        txtRegexName.Size = New Drawing.Size(460, 20)
        txtRegexName.TabIndex = 13
        ToolTip1.SetToolTip(txtRegexName, "Enter Regex Name")
        ' 
        ' lblRegexName
        ' 
        lblRegexName.BorderStyle = BorderStyle.Fixed3D
        lblRegexName.Location = New Drawing.Point(8, 20)
        lblRegexName.Name = "lblRegexName"
        lblRegexName.Size = New Drawing.Size(108, 20)
        lblRegexName.TabIndex = 15
        lblRegexName.Text = "Regex Name"
        ' 
        ' txtRegex
        ' 
        txtRegex.Font = New Drawing.Font("Courier New", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        txtRegex.Location = New Drawing.Point(116, 44)
        txtRegex.Multiline = True
        txtRegex.Name = "txtRegex"
        txtRegex.ScrollBars = ScrollBars.Vertical
        txtRegex.Size = New Drawing.Size(460, 52)
        txtRegex.TabIndex = 4
        ToolTip1.SetToolTip(txtRegex, "Enter Regular Expression")
        ' 
        ' lblRegexRule
        ' 
        lblRegexRule.BorderStyle = BorderStyle.Fixed3D
        lblRegexRule.Location = New Drawing.Point(8, 44)
        lblRegexRule.Name = "lblRegexRule"
        lblRegexRule.Size = New Drawing.Size(108, 20)
        lblRegexRule.TabIndex = 0
        lblRegexRule.Text = "Regex Rule"
        ' 
        ' txtNamespace
        ' 
        txtNamespace.Location = New Drawing.Point(112, 64)
        txtNamespace.Name = "txtNamespace"
        txtNamespace.Size = New Drawing.Size(292, 20)
        txtNamespace.TabIndex = 14
        ' 
        ' label5
        ' 
        label5.BorderStyle = BorderStyle.Fixed3D
        label5.Location = New Drawing.Point(8, 64)
        label5.Name = "label5"
        label5.Size = New Drawing.Size(104, 20)
        label5.TabIndex = 17
        label5.Text = "Namespace"
        ' 
        ' chkPublic
        ' 
        chkPublic.Checked = True
        chkPublic.CheckState = CheckState.Checked
        chkPublic.Location = New Drawing.Point(8, 88)
        chkPublic.Name = "chkPublic"
        chkPublic.Size = New Drawing.Size(104, 20)
        chkPublic.TabIndex = 15
        chkPublic.Text = "Public"
        ' 
        ' chkECMAScript
        ' 
        chkECMAScript.Location = New Drawing.Point(200, 40)
        chkECMAScript.Name = "chkECMAScript"
        chkECMAScript.Size = New Drawing.Size(88, 20)
        chkECMAScript.TabIndex = 11
        chkECMAScript.Text = "ECMAScript"
        ' 
        ' chkExplicit
        ' 
        chkExplicit.Location = New Drawing.Point(296, 40)
        chkExplicit.Name = "chkExplicit"
        chkExplicit.Size = New Drawing.Size(104, 20)
        chkExplicit.TabIndex = 12
        chkExplicit.Text = "Explicit Capture"
        ' 
        ' chkRightToLeft
        ' 
        chkRightToLeft.Location = New Drawing.Point(200, 16)
        chkRightToLeft.Name = "chkRightToLeft"
        chkRightToLeft.Size = New Drawing.Size(88, 24)
        chkRightToLeft.TabIndex = 7
        chkRightToLeft.Text = "Right to Left"
        ' 
        ' chkMultiline
        ' 
        chkMultiline.Location = New Drawing.Point(104, 16)
        chkMultiline.Name = "chkMultiline"
        chkMultiline.Size = New Drawing.Size(88, 24)
        chkMultiline.TabIndex = 6
        chkMultiline.Text = "Multiline"
        ' 
        ' chkIgnoreCase
        ' 
        chkIgnoreCase.Location = New Drawing.Point(104, 40)
        chkIgnoreCase.Name = "chkIgnoreCase"
        chkIgnoreCase.Size = New Drawing.Size(88, 20)
        chkIgnoreCase.TabIndex = 10
        chkIgnoreCase.Text = "Ignore Case"
        ' 
        ' chkIgnoreWhiteSace
        ' 
        chkIgnoreWhiteSace.Location = New Drawing.Point(296, 16)
        chkIgnoreWhiteSace.Name = "chkIgnoreWhiteSace"
        chkIgnoreWhiteSace.Size = New Drawing.Size(160, 24)
        chkIgnoreWhiteSace.TabIndex = 8
        chkIgnoreWhiteSace.Text = "Ignore Pattern Whitespace"
        ' 
        ' chkCompiled
        ' 
        chkCompiled.Location = New Drawing.Point(12, 40)
        chkCompiled.Name = "chkCompiled"
        chkCompiled.Size = New Drawing.Size(84, 20)
        chkCompiled.TabIndex = 9
        chkCompiled.Text = "Compiled"
        ' 
        ' chkSingleLine
        ' 
        chkSingleLine.Location = New Drawing.Point(12, 16)
        chkSingleLine.Name = "chkSingleLine"
        chkSingleLine.Size = New Drawing.Size(84, 24)
        chkSingleLine.TabIndex = 5
        chkSingleLine.Text = "Single Line"
        ' 
        ' lblAssemblyVersion
        ' 
        lblAssemblyVersion.BorderStyle = BorderStyle.Fixed3D
        lblAssemblyVersion.Location = New Drawing.Point(8, 44)
        lblAssemblyVersion.Name = "lblAssemblyVersion"
        lblAssemblyVersion.Size = New Drawing.Size(108, 20)
        lblAssemblyVersion.TabIndex = 1
        lblAssemblyVersion.Text = "Assembly Version"
        ' 
        ' lblAssemblyFileName
        ' 
        lblAssemblyFileName.BorderStyle = BorderStyle.Fixed3D
        lblAssemblyFileName.Location = New Drawing.Point(8, 20)
        lblAssemblyFileName.Name = "lblAssemblyFileName"
        lblAssemblyFileName.Size = New Drawing.Size(108, 20)
        lblAssemblyFileName.TabIndex = 0
        lblAssemblyFileName.Text = "Assembly File Name"
        ' 
        ' grpAssemblyDetails
        ' 
        grpAssemblyDetails.Controls.Add(btnNewAssembly)
        grpAssemblyDetails.Controls.Add(lblLanguage)
        grpAssemblyDetails.Controls.Add(picCoffee)
        grpAssemblyDetails.Controls.Add(cmbLanguage)
        grpAssemblyDetails.Controls.Add(txtAssemblyVersion)
        grpAssemblyDetails.Controls.Add(btnApplyLanguage)
        grpAssemblyDetails.Controls.Add(txtAssemblyFileName)
        grpAssemblyDetails.Controls.Add(lblAssemblyVersion)
        grpAssemblyDetails.Controls.Add(lblAssemblyFileName)
        grpAssemblyDetails.Location = New Drawing.Point(4, 4)
        grpAssemblyDetails.Name = "grpAssemblyDetails"
        grpAssemblyDetails.Size = New Drawing.Size(584, 72)
        grpAssemblyDetails.TabIndex = 5
        grpAssemblyDetails.TabStop = False
        grpAssemblyDetails.Text = "Regex Library Options"
        ' 
        ' btnNewAssembly
        ' 
        btnNewAssembly.BackColor = Drawing.SystemColors.Control
        btnNewAssembly.BackgroundImage = My.Resources.Resources.NewDocument
        btnNewAssembly.BackgroundImageLayout = ImageLayout.Stretch
        btnNewAssembly.Cursor = Cursors.Default
        btnNewAssembly.ForeColor = Drawing.SystemColors.ControlText
        btnNewAssembly.Location = New Drawing.Point(556, 20)
        btnNewAssembly.Name = "btnNewAssembly"
        btnNewAssembly.RightToLeft = RightToLeft.No
        btnNewAssembly.Size = New Drawing.Size(20, 20)
        btnNewAssembly.TabIndex = 481
        ToolTip1.SetToolTip(btnNewAssembly, "Create new Assembly File")
        btnNewAssembly.UseVisualStyleBackColor = False
        ' 
        ' lblLanguage
        ' 
        lblLanguage.BorderStyle = BorderStyle.Fixed3D
        lblLanguage.Location = New Drawing.Point(336, 44)
        lblLanguage.Name = "lblLanguage"
        lblLanguage.Size = New Drawing.Size(108, 20)
        lblLanguage.TabIndex = 479
        lblLanguage.Text = "Language Settings"
        lblLanguage.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' picCoffee
        ' 
        picCoffee.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        picCoffee.Location = New Drawing.Point(284, 48)
        picCoffee.Margin = New Padding(2)
        picCoffee.Name = "picCoffee"
        picCoffee.Size = New Drawing.Size(16, 16)
        picCoffee.SizeMode = PictureBoxSizeMode.StretchImage
        picCoffee.TabIndex = 477
        picCoffee.TabStop = False
        ToolTip1.SetToolTip(picCoffee, "There is still time for a cup of coffee ;-)")
        picCoffee.Visible = False
        ' 
        ' cmbLanguage
        ' 
        cmbLanguage.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLanguage.FormattingEnabled = True
        cmbLanguage.Location = New Drawing.Point(448, 44)
        cmbLanguage.Margin = New Padding(2)
        cmbLanguage.Name = "cmbLanguage"
        cmbLanguage.Size = New Drawing.Size(108, 21)
        cmbLanguage.TabIndex = 478
        ' 
        ' btnApplyLanguage
        ' 
        btnApplyLanguage.BackColor = Drawing.SystemColors.Control
        btnApplyLanguage.BackgroundImage = My.Resources.Resources.Apply
        btnApplyLanguage.BackgroundImageLayout = ImageLayout.Stretch
        btnApplyLanguage.Cursor = Cursors.Default
        btnApplyLanguage.ForeColor = Drawing.SystemColors.ControlText
        btnApplyLanguage.Location = New Drawing.Point(556, 44)
        btnApplyLanguage.Name = "btnApplyLanguage"
        btnApplyLanguage.RightToLeft = RightToLeft.No
        btnApplyLanguage.Size = New Drawing.Size(20, 20)
        btnApplyLanguage.TabIndex = 480
        ToolTip1.SetToolTip(btnApplyLanguage, "Apply Language")
        btnApplyLanguage.UseVisualStyleBackColor = False
        ' 
        ' btnLoadINI
        ' 
        btnLoadINI.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnLoadINI.BackgroundImage = My.Resources.Resources.Import_48
        btnLoadINI.BackgroundImageLayout = ImageLayout.Stretch
        btnLoadINI.Location = New Drawing.Point(84, 336)
        btnLoadINI.Name = "btnLoadINI"
        btnLoadINI.Size = New Drawing.Size(32, 32)
        btnLoadINI.TabIndex = 474
        ToolTip1.SetToolTip(btnLoadINI, "Load existing Rule File (INI)")
        ' 
        ' btnAbout
        ' 
        btnAbout.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnAbout.BackColor = Drawing.SystemColors.Control
        btnAbout.BackgroundImage = My.Resources.Resources.about_32
        btnAbout.BackgroundImageLayout = ImageLayout.Stretch
        btnAbout.Cursor = Cursors.Default
        btnAbout.ForeColor = Drawing.SystemColors.ControlText
        btnAbout.Location = New Drawing.Point(512, 336)
        btnAbout.Name = "btnAbout"
        btnAbout.RightToLeft = RightToLeft.No
        btnAbout.Size = New Drawing.Size(32, 32)
        btnAbout.TabIndex = 472
        ToolTip1.SetToolTip(btnAbout, "About this application")
        btnAbout.UseVisualStyleBackColor = False
        ' 
        ' btnClear
        ' 
        btnClear.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnClear.BackgroundImage = My.Resources.Resources.clear_48
        btnClear.BackgroundImageLayout = ImageLayout.Stretch
        btnClear.Location = New Drawing.Point(164, 336)
        btnClear.Name = "btnClear"
        btnClear.Size = New Drawing.Size(32, 32)
        btnClear.TabIndex = 467
        ToolTip1.SetToolTip(btnClear, "Clear Regular Expression section")
        ' 
        ' btnExit
        ' 
        btnExit.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnExit.BackgroundImage = My.Resources.Resources.exit_32
        btnExit.BackgroundImageLayout = ImageLayout.Stretch
        btnExit.Location = New Drawing.Point(556, 336)
        btnExit.Name = "btnExit"
        btnExit.Size = New Drawing.Size(32, 32)
        btnExit.TabIndex = 466
        ToolTip1.SetToolTip(btnExit, "Exit application")
        ' 
        ' btnSaveDLL
        ' 
        btnSaveDLL.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnSaveDLL.BackgroundImage = My.Resources.Resources.save_48
        btnSaveDLL.BackgroundImageLayout = ImageLayout.Stretch
        btnSaveDLL.Location = New Drawing.Point(316, 336)
        btnSaveDLL.Name = "btnSaveDLL"
        btnSaveDLL.Size = New Drawing.Size(32, 32)
        btnSaveDLL.TabIndex = 464
        ToolTip1.SetToolTip(btnSaveDLL, "Save new/existing Assembly File (DLL)")
        ' 
        ' btnLoadDLL
        ' 
        btnLoadDLL.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnLoadDLL.BackgroundImage = My.Resources.Resources.Add_Folder_48
        btnLoadDLL.BackgroundImageLayout = ImageLayout.Stretch
        btnLoadDLL.Location = New Drawing.Point(48, 336)
        btnLoadDLL.Name = "btnLoadDLL"
        btnLoadDLL.Size = New Drawing.Size(32, 32)
        btnLoadDLL.TabIndex = 463
        ToolTip1.SetToolTip(btnLoadDLL, "Load existing Assembly File (DLL)")
        ' 
        ' btnDelete
        ' 
        btnDelete.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnDelete.BackgroundImage = My.Resources.Resources.delete_icon
        btnDelete.BackgroundImageLayout = ImageLayout.Stretch
        btnDelete.Enabled = False
        btnDelete.Location = New Drawing.Point(236, 336)
        btnDelete.Name = "btnDelete"
        btnDelete.Size = New Drawing.Size(32, 32)
        btnDelete.TabIndex = 17
        ToolTip1.SetToolTip(btnDelete, "Delete Regular Expression")
        ' 
        ' btnAdd
        ' 
        btnAdd.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnAdd.BackgroundImage = My.Resources.Resources.add_icon
        btnAdd.BackgroundImageLayout = ImageLayout.Stretch
        btnAdd.Location = New Drawing.Point(200, 336)
        btnAdd.Name = "btnAdd"
        btnAdd.Size = New Drawing.Size(32, 32)
        btnAdd.TabIndex = 16
        ToolTip1.SetToolTip(btnAdd, "Add Regular Expression")
        ' 
        ' grpUnusedObjects
        ' 
        grpUnusedObjects.Controls.Add(txtNamespace)
        grpUnusedObjects.Controls.Add(chkPublic)
        grpUnusedObjects.Controls.Add(label5)
        grpUnusedObjects.Controls.Add(chkSingleLine)
        grpUnusedObjects.Controls.Add(chkCompiled)
        grpUnusedObjects.Controls.Add(chkIgnoreWhiteSace)
        grpUnusedObjects.Controls.Add(chkIgnoreCase)
        grpUnusedObjects.Controls.Add(chkMultiline)
        grpUnusedObjects.Controls.Add(chkECMAScript)
        grpUnusedObjects.Controls.Add(chkRightToLeft)
        grpUnusedObjects.Controls.Add(chkExplicit)
        grpUnusedObjects.Location = New Drawing.Point(436, 352)
        grpUnusedObjects.Name = "grpUnusedObjects"
        grpUnusedObjects.Size = New Drawing.Size(476, 116)
        grpUnusedObjects.TabIndex = 469
        grpUnusedObjects.TabStop = False
        grpUnusedObjects.Text = "Unused Objects"
        grpUnusedObjects.Visible = False
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Items.AddRange(New ToolStripItem() {ToolStripProgressBar1, ToolStripStatusLabel1})
        StatusStrip1.Location = New Drawing.Point(0, 371)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Drawing.Size(594, 22)
        StatusStrip1.TabIndex = 470
        StatusStrip1.Text = "StatusStrip1"
        ' 
        ' ToolStripProgressBar1
        ' 
        ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        ToolStripProgressBar1.Size = New Drawing.Size(100, 16)
        ' 
        ' ToolStripStatusLabel1
        ' 
        ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        ToolStripStatusLabel1.Size = New Drawing.Size(0, 17)
        ' 
        ' btAboutBox
        ' 
        btAboutBox.BackColor = Drawing.Color.White
        btAboutBox.Location = New Drawing.Point(71, 58)
        btAboutBox.Name = "btAboutBox"
        btAboutBox.Size = New Drawing.Size(452, 276)
        btAboutBox.TabIndex = 473
        btAboutBox.Visible = False
        ' 
        ' picNextStep3
        ' 
        picNextStep3.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        picNextStep3.BackgroundImage = CType(resources.GetObject("picNextStep3.BackgroundImage"), Image)
        picNextStep3.BackgroundImageLayout = ImageLayout.Zoom
        picNextStep3.Location = New Drawing.Point(276, 336)
        picNextStep3.Margin = New Padding(2)
        picNextStep3.Name = "picNextStep3"
        picNextStep3.Size = New Drawing.Size(32, 32)
        picNextStep3.TabIndex = 465
        picNextStep3.TabStop = False
        ' 
        ' picNextStep1
        ' 
        picNextStep1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        picNextStep1.BackgroundImage = CType(resources.GetObject("picNextStep1.BackgroundImage"), Image)
        picNextStep1.BackgroundImageLayout = ImageLayout.Zoom
        picNextStep1.Location = New Drawing.Point(8, 336)
        picNextStep1.Margin = New Padding(2)
        picNextStep1.Name = "picNextStep1"
        picNextStep1.Size = New Drawing.Size(32, 32)
        picNextStep1.TabIndex = 461
        picNextStep1.TabStop = False
        ' 
        ' picNextStep2
        ' 
        picNextStep2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        picNextStep2.BackgroundImage = CType(resources.GetObject("picNextStep2.BackgroundImage"), Image)
        picNextStep2.BackgroundImageLayout = ImageLayout.Zoom
        picNextStep2.Location = New Drawing.Point(124, 336)
        picNextStep2.Margin = New Padding(2)
        picNextStep2.Name = "picNextStep2"
        picNextStep2.Size = New Drawing.Size(32, 32)
        picNextStep2.TabIndex = 462
        picNextStep2.TabStop = False
        ' 
        ' frm_RegexLibraryBuilder
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Drawing.Size(594, 393)
        Controls.Add(btnLoadINI)
        Controls.Add(btAboutBox)
        Controls.Add(grpUnusedObjects)
        Controls.Add(btnAbout)
        Controls.Add(lvRegexs)
        Controls.Add(StatusStrip1)
        Controls.Add(btnClear)
        Controls.Add(btnExit)
        Controls.Add(picNextStep3)
        Controls.Add(btnSaveDLL)
        Controls.Add(btnLoadDLL)
        Controls.Add(picNextStep1)
        Controls.Add(picNextStep2)
        Controls.Add(grpRegEx)
        Controls.Add(btnDelete)
        Controls.Add(btnAdd)
        Controls.Add(grpAssemblyDetails)
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        Name = "frm_RegexLibraryBuilder"
        Text = "btLog File Anonymizer Regex Library Builder"
        grpRegEx.ResumeLayout(False)
        grpRegEx.PerformLayout()
        grpAssemblyDetails.ResumeLayout(False)
        grpAssemblyDetails.PerformLayout()
        CType(picCoffee, ComponentModel.ISupportInitialize).EndInit()
        grpUnusedObjects.ResumeLayout(False)
        grpUnusedObjects.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        CType(picNextStep3, ComponentModel.ISupportInitialize).EndInit()
        CType(picNextStep1, ComponentModel.ISupportInitialize).EndInit()
        CType(picNextStep2, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lvRegexs As ListView
    Friend WithEvents colRegexName As ColumnHeader
    Friend WithEvents colRegex As ColumnHeader
    Friend WithEvents colRegexOptions As ColumnHeader
    Friend WithEvents txtAssemblyVersion As TextBox
    Friend WithEvents txtAssemblyFileName As TextBox
    Friend WithEvents grpRegEx As GroupBox
    Friend WithEvents chkPublic As CheckBox
    Friend WithEvents txtNamespace As TextBox
    Friend WithEvents label5 As Label
    Friend WithEvents txtRegexName As TextBox
    Friend WithEvents lblRegexName As Label
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents chkECMAScript As CheckBox
    Friend WithEvents chkExplicit As CheckBox
    Friend WithEvents chkRightToLeft As CheckBox
    Friend WithEvents chkMultiline As CheckBox
    Friend WithEvents chkIgnoreCase As CheckBox
    Friend WithEvents chkIgnoreWhiteSace As CheckBox
    Friend WithEvents chkCompiled As CheckBox
    Friend WithEvents chkSingleLine As CheckBox
    Friend WithEvents txtRegex As TextBox
    Friend WithEvents lblRegexRule As Label
    Friend WithEvents lblAssemblyVersion As Label
    Friend WithEvents lblAssemblyFileName As Label
    Friend WithEvents grpAssemblyDetails As GroupBox
    Friend WithEvents picNextStep1 As PictureBox
    Friend WithEvents picNextStep2 As PictureBox
    Friend WithEvents btnLoadDLL As Button
    Friend WithEvents btnSaveDLL As Button
    Friend WithEvents picNextStep3 As PictureBox
    Friend WithEvents btnExit As Button
    Friend WithEvents btnClear As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents grpUnusedObjects As System.Windows.Forms.GroupBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents picCoffee As PictureBox
    Private WithEvents lblLanguage As Label
    Friend WithEvents cmbLanguage As ComboBox
    Public WithEvents btnApplyLanguage As Button
    Public WithEvents btnNewAssembly As Button
    Public WithEvents btnAbout As Button
    Friend WithEvents btAboutBox As btAbout.btAboutBox
    Friend WithEvents btnLoadINI As Button

End Class
