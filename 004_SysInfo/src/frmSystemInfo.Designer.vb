<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemInfo))
        Me.btnSysInfo = New System.Windows.Forms.Button
        Me.btnListComp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SysInfoText = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSysInfo
        '
        Me.btnSysInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSysInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSysInfo.Location = New System.Drawing.Point(112, 341)
        Me.btnSysInfo.Name = "btnSysInfo"
        Me.btnSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSysInfo.Size = New System.Drawing.Size(88, 25)
        Me.btnSysInfo.TabIndex = 17
        Me.btnSysInfo.Text = "System Info"
        Me.btnSysInfo.UseVisualStyleBackColor = True
        '
        'btnListComp
        '
        Me.btnListComp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnListComp.BackColor = System.Drawing.SystemColors.Control
        Me.btnListComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnListComp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnListComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnListComp.Location = New System.Drawing.Point(8, 341)
        Me.btnListComp.Name = "btnListComp"
        Me.btnListComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnListComp.Size = New System.Drawing.Size(88, 25)
        Me.btnListComp.TabIndex = 16
        Me.btnListComp.Text = "Components"
        Me.btnListComp.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(552, 24)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Computer Informations"
        '
        'SysInfoText
        '
        Me.SysInfoText.AcceptsReturn = True
        Me.SysInfoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysInfoText.BackColor = System.Drawing.Color.White
        Me.SysInfoText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SysInfoText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SysInfoText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SysInfoText.Location = New System.Drawing.Point(4, 33)
        Me.SysInfoText.MaxLength = 0
        Me.SysInfoText.Multiline = True
        Me.SysInfoText.Name = "SysInfoText"
        Me.SysInfoText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SysInfoText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SysInfoText.Size = New System.Drawing.Size(552, 300)
        Me.SysInfoText.TabIndex = 12
        Me.SysInfoText.Text = "SysInfoText"
        Me.SysInfoText.WordWrap = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(532, 9)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(24, 25)
        Me.btnSave.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnSave, "Ergebnis speichern")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(464, 341)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(88, 25)
        Me.cmdExit.TabIndex = 14
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmSystemInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 374)
        Me.Controls.Add(Me.btnSysInfo)
        Me.Controls.Add(Me.btnListComp)
        Me.Controls.Add(Me.SysInfoText)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSystemInfo"
        Me.Text = "System Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnSysInfo As System.Windows.Forms.Button
    Public WithEvents btnListComp As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents SysInfoText As System.Windows.Forms.TextBox
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdExit As System.Windows.Forms.Button

End Class
