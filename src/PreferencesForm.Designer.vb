<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreferencesForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PreferencesForm))
        Me.lCapsLockOn = New System.Windows.Forms.Label()
        Me.cbCapsLockOn = New System.Windows.Forms.ComboBox()
        Me.cbStartup = New System.Windows.Forms.CheckBox()
        Me.cbCapsLockOff = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOff = New System.Windows.Forms.Label()
        Me.cbCapsLockOffWin = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOffWin = New System.Windows.Forms.Label()
        Me.cbCapsLockOnWin = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOnWin = New System.Windows.Forms.Label()
        Me.cbCapsLockOffCtrl = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOffControl = New System.Windows.Forms.Label()
        Me.cbCapsLockOnShift = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOnShift = New System.Windows.Forms.Label()
        Me.cbCapsLockOffShift = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOffShift = New System.Windows.Forms.Label()
        Me.cbCapsLockOnCtrl = New System.Windows.Forms.ComboBox()
        Me.lCapsLockOnControl = New System.Windows.Forms.Label()
        Me.llWebsite = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lCapsLockOn
        '
        Me.lCapsLockOn.AutoSize = True
        Me.lCapsLockOn.Location = New System.Drawing.Point(12, 15)
        Me.lCapsLockOn.Name = "lCapsLockOn"
        Me.lCapsLockOn.Size = New System.Drawing.Size(79, 15)
        Me.lCapsLockOn.TabIndex = 0
        Me.lCapsLockOn.Text = "Caps Lock On"
        '
        'cbCapsLockOn
        '
        Me.cbCapsLockOn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOn.FormattingEnabled = True
        Me.cbCapsLockOn.Location = New System.Drawing.Point(161, 12)
        Me.cbCapsLockOn.Name = "cbCapsLockOn"
        Me.cbCapsLockOn.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOn.TabIndex = 10
        Me.cbCapsLockOn.Tag = "5"
        '
        'cbStartup
        '
        Me.cbStartup.AutoSize = True
        Me.cbStartup.Location = New System.Drawing.Point(14, 251)
        Me.cbStartup.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.cbStartup.Name = "cbStartup"
        Me.cbStartup.Size = New System.Drawing.Size(254, 19)
        Me.cbStartup.TabIndex = 20
        Me.cbStartup.Text = "Automatically start SmartCapsLock at login"
        Me.cbStartup.UseVisualStyleBackColor = True
        '
        'cbCapsLockOff
        '
        Me.cbCapsLockOff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOff.FormattingEnabled = True
        Me.cbCapsLockOff.Location = New System.Drawing.Point(161, 41)
        Me.cbCapsLockOff.Name = "cbCapsLockOff"
        Me.cbCapsLockOff.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOff.TabIndex = 11
        Me.cbCapsLockOff.Tag = "5"
        '
        'lCapsLockOff
        '
        Me.lCapsLockOff.AutoSize = True
        Me.lCapsLockOff.Location = New System.Drawing.Point(12, 44)
        Me.lCapsLockOff.Name = "lCapsLockOff"
        Me.lCapsLockOff.Size = New System.Drawing.Size(80, 15)
        Me.lCapsLockOff.TabIndex = 1
        Me.lCapsLockOff.Text = "Caps Lock Off"
        '
        'cbCapsLockOffWin
        '
        Me.cbCapsLockOffWin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOffWin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOffWin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOffWin.FormattingEnabled = True
        Me.cbCapsLockOffWin.Location = New System.Drawing.Point(161, 99)
        Me.cbCapsLockOffWin.Name = "cbCapsLockOffWin"
        Me.cbCapsLockOffWin.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOffWin.TabIndex = 13
        Me.cbCapsLockOffWin.Tag = "4"
        '
        'lCapsLockOffWin
        '
        Me.lCapsLockOffWin.AutoSize = True
        Me.lCapsLockOffWin.Location = New System.Drawing.Point(12, 102)
        Me.lCapsLockOffWin.Name = "lCapsLockOffWin"
        Me.lCapsLockOffWin.Size = New System.Drawing.Size(144, 15)
        Me.lCapsLockOffWin.TabIndex = 3
        Me.lCapsLockOffWin.Text = "Caps Lock Off + Windows"
        '
        'cbCapsLockOnWin
        '
        Me.cbCapsLockOnWin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOnWin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOnWin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOnWin.FormattingEnabled = True
        Me.cbCapsLockOnWin.Location = New System.Drawing.Point(161, 70)
        Me.cbCapsLockOnWin.Name = "cbCapsLockOnWin"
        Me.cbCapsLockOnWin.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOnWin.TabIndex = 12
        Me.cbCapsLockOnWin.Tag = "4"
        '
        'lCapsLockOnWin
        '
        Me.lCapsLockOnWin.AutoSize = True
        Me.lCapsLockOnWin.Location = New System.Drawing.Point(12, 73)
        Me.lCapsLockOnWin.Name = "lCapsLockOnWin"
        Me.lCapsLockOnWin.Size = New System.Drawing.Size(143, 15)
        Me.lCapsLockOnWin.TabIndex = 2
        Me.lCapsLockOnWin.Text = "Caps Lock On + Windows"
        '
        'cbCapsLockOffCtrl
        '
        Me.cbCapsLockOffCtrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOffCtrl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOffCtrl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOffCtrl.FormattingEnabled = True
        Me.cbCapsLockOffCtrl.Location = New System.Drawing.Point(161, 157)
        Me.cbCapsLockOffCtrl.Name = "cbCapsLockOffCtrl"
        Me.cbCapsLockOffCtrl.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOffCtrl.TabIndex = 17
        Me.cbCapsLockOffCtrl.Tag = "3"
        '
        'lCapsLockOffControl
        '
        Me.lCapsLockOffControl.AutoSize = True
        Me.lCapsLockOffControl.Location = New System.Drawing.Point(12, 160)
        Me.lCapsLockOffControl.Name = "lCapsLockOffControl"
        Me.lCapsLockOffControl.Size = New System.Drawing.Size(133, 15)
        Me.lCapsLockOffControl.TabIndex = 7
        Me.lCapsLockOffControl.Text = "Caps Lock Off + Control"
        '
        'cbCapsLockOnShift
        '
        Me.cbCapsLockOnShift.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOnShift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOnShift.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOnShift.FormattingEnabled = True
        Me.cbCapsLockOnShift.Location = New System.Drawing.Point(161, 186)
        Me.cbCapsLockOnShift.Name = "cbCapsLockOnShift"
        Me.cbCapsLockOnShift.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOnShift.TabIndex = 18
        Me.cbCapsLockOnShift.Tag = "0"
        '
        'lCapsLockOnShift
        '
        Me.lCapsLockOnShift.AutoSize = True
        Me.lCapsLockOnShift.Location = New System.Drawing.Point(12, 189)
        Me.lCapsLockOnShift.Name = "lCapsLockOnShift"
        Me.lCapsLockOnShift.Size = New System.Drawing.Size(118, 15)
        Me.lCapsLockOnShift.TabIndex = 8
        Me.lCapsLockOnShift.Text = "Caps Lock On + Shift"
        '
        'cbCapsLockOffShift
        '
        Me.cbCapsLockOffShift.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOffShift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOffShift.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOffShift.FormattingEnabled = True
        Me.cbCapsLockOffShift.Location = New System.Drawing.Point(161, 215)
        Me.cbCapsLockOffShift.Name = "cbCapsLockOffShift"
        Me.cbCapsLockOffShift.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOffShift.TabIndex = 19
        Me.cbCapsLockOffShift.Tag = "0"
        '
        'lCapsLockOffShift
        '
        Me.lCapsLockOffShift.AutoSize = True
        Me.lCapsLockOffShift.Location = New System.Drawing.Point(12, 218)
        Me.lCapsLockOffShift.Name = "lCapsLockOffShift"
        Me.lCapsLockOffShift.Size = New System.Drawing.Size(119, 15)
        Me.lCapsLockOffShift.TabIndex = 9
        Me.lCapsLockOffShift.Text = "Caps Lock Off + Shift"
        '
        'cbCapsLockOnCtrl
        '
        Me.cbCapsLockOnCtrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCapsLockOnCtrl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCapsLockOnCtrl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCapsLockOnCtrl.FormattingEnabled = True
        Me.cbCapsLockOnCtrl.Location = New System.Drawing.Point(161, 128)
        Me.cbCapsLockOnCtrl.Name = "cbCapsLockOnCtrl"
        Me.cbCapsLockOnCtrl.Size = New System.Drawing.Size(123, 23)
        Me.cbCapsLockOnCtrl.TabIndex = 16
        Me.cbCapsLockOnCtrl.Tag = "2"
        '
        'lCapsLockOnControl
        '
        Me.lCapsLockOnControl.AutoSize = True
        Me.lCapsLockOnControl.Location = New System.Drawing.Point(12, 131)
        Me.lCapsLockOnControl.Name = "lCapsLockOnControl"
        Me.lCapsLockOnControl.Size = New System.Drawing.Size(132, 15)
        Me.lCapsLockOnControl.TabIndex = 6
        Me.lCapsLockOnControl.Text = "Caps Lock On + Control"
        '
        'llWebsite
        '
        Me.llWebsite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llWebsite.AutoSize = True
        Me.llWebsite.Location = New System.Drawing.Point(171, 280)
        Me.llWebsite.Margin = New System.Windows.Forms.Padding(5)
        Me.llWebsite.Name = "llWebsite"
        Me.llWebsite.Size = New System.Drawing.Size(113, 15)
        Me.llWebsite.TabIndex = 21
        Me.llWebsite.TabStop = True
        Me.llWebsite.Text = "lantevan.com"
        '
        'PreferencesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(296, 309)
        Me.Controls.Add(Me.llWebsite)
        Me.Controls.Add(Me.cbCapsLockOffCtrl)
        Me.Controls.Add(Me.lCapsLockOffControl)
        Me.Controls.Add(Me.cbCapsLockOnShift)
        Me.Controls.Add(Me.lCapsLockOnShift)
        Me.Controls.Add(Me.cbCapsLockOffShift)
        Me.Controls.Add(Me.lCapsLockOffShift)
        Me.Controls.Add(Me.cbCapsLockOnCtrl)
        Me.Controls.Add(Me.lCapsLockOnControl)
        Me.Controls.Add(Me.cbCapsLockOnWin)
        Me.Controls.Add(Me.lCapsLockOnWin)
        Me.Controls.Add(Me.cbCapsLockOffWin)
        Me.Controls.Add(Me.lCapsLockOffWin)
        Me.Controls.Add(Me.cbCapsLockOff)
        Me.Controls.Add(Me.lCapsLockOff)
        Me.Controls.Add(Me.cbStartup)
        Me.Controls.Add(Me.cbCapsLockOn)
        Me.Controls.Add(Me.lCapsLockOn)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PreferencesForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SmartCapsLock"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lCapsLockOn As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOn As System.Windows.Forms.ComboBox
    Friend WithEvents cbStartup As System.Windows.Forms.CheckBox
    Friend WithEvents cbCapsLockOff As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOff As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOffWin As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOffWin As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOnWin As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOnWin As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOffCtrl As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOffControl As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOnShift As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOnShift As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOffShift As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOffShift As System.Windows.Forms.Label
    Friend WithEvents cbCapsLockOnCtrl As System.Windows.Forms.ComboBox
    Friend WithEvents lCapsLockOnControl As System.Windows.Forms.Label
    Friend WithEvents llWebsite As System.Windows.Forms.LinkLabel
End Class
