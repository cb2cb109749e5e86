<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SimpleOPCInterface
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents _OPCItemWriteButton_9 As System.Windows.Forms.Button
	Public WithEvents _OPCItemValueToWrite_9 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_8 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_7 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_6 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_5 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_4 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_3 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_2 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_1 As System.Windows.Forms.TextBox
	Public WithEvents OPCAddItems As System.Windows.Forms.Button
	Public WithEvents _OPCItemName_9 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_8 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_7 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_6 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_5 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_4 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_3 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_2 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_1 As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemName_0 As System.Windows.Forms.TextBox
	Public WithEvents OPCServerName As System.Windows.Forms.TextBox
	Public WithEvents OPCServerConnect As System.Windows.Forms.Button
	Public WithEvents AddOPCGroup As System.Windows.Forms.Button
	Public WithEvents GroupActiveState As System.Windows.Forms.CheckBox
	Public WithEvents GroupDeadBand As System.Windows.Forms.TextBox
	Public WithEvents GroupUpdateRate As System.Windows.Forms.TextBox
	Public WithEvents OPCGroupName As System.Windows.Forms.TextBox
	Public WithEvents OPCNodeName As System.Windows.Forms.TextBox
	Public WithEvents _OPCItemValueToWrite_0 As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblOPCNodeName As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents OPCGroupFrame As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me._OPCItemWriteButton_9 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_8 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_7 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_6 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_5 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_4 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_3 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_2 = New System.Windows.Forms.Button
		Me._OPCItemWriteButton_1 = New System.Windows.Forms.Button
		Me._OPCItemValueToWrite_9 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_8 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_7 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_6 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_5 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_4 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_3 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_2 = New System.Windows.Forms.TextBox
		Me._OPCItemValueToWrite_1 = New System.Windows.Forms.TextBox
		Me.OPCAddItems = New System.Windows.Forms.Button
		Me._OPCItemName_9 = New System.Windows.Forms.TextBox
		Me._OPCItemName_8 = New System.Windows.Forms.TextBox
		Me._OPCItemName_7 = New System.Windows.Forms.TextBox
		Me._OPCItemName_6 = New System.Windows.Forms.TextBox
		Me._OPCItemName_5 = New System.Windows.Forms.TextBox
		Me._OPCItemName_4 = New System.Windows.Forms.TextBox
		Me._OPCItemName_3 = New System.Windows.Forms.TextBox
		Me._OPCItemName_2 = New System.Windows.Forms.TextBox
		Me._OPCItemName_1 = New System.Windows.Forms.TextBox
		Me._OPCItemName_0 = New System.Windows.Forms.TextBox
		Me.OPCServerName = New System.Windows.Forms.TextBox
		Me.OPCServerConnect = New System.Windows.Forms.Button
		Me.AddOPCGroup = New System.Windows.Forms.Button
		Me.GroupActiveState = New System.Windows.Forms.CheckBox
		Me.GroupDeadBand = New System.Windows.Forms.TextBox
		Me.GroupUpdateRate = New System.Windows.Forms.TextBox
		Me.OPCGroupName = New System.Windows.Forms.TextBox
		Me.OPCNodeName = New System.Windows.Forms.TextBox
		Me._OPCItemWriteButton_0 = New System.Windows.Forms.Button
		Me._OPCItemValueToWrite_0 = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblOPCNodeName = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.OPCGroupFrame = New System.Windows.Forms.GroupBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.OPCGroupFrame.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.SuspendLayout()
		'
		'_OPCItemWriteButton_9
		'
		Me._OPCItemWriteButton_9.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_9.Enabled = False
		Me._OPCItemWriteButton_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_9.Location = New System.Drawing.Point(428, 483)
		Me._OPCItemWriteButton_9.Name = "_OPCItemWriteButton_9"
		Me._OPCItemWriteButton_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_9.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_9.TabIndex = 147
		Me._OPCItemWriteButton_9.Text = "Write Value"
		Me._OPCItemWriteButton_9.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_8
		'
		Me._OPCItemWriteButton_8.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_8.Enabled = False
		Me._OPCItemWriteButton_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_8.Location = New System.Drawing.Point(428, 459)
		Me._OPCItemWriteButton_8.Name = "_OPCItemWriteButton_8"
		Me._OPCItemWriteButton_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_8.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_8.TabIndex = 146
		Me._OPCItemWriteButton_8.Text = "Write Value"
		Me._OPCItemWriteButton_8.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_7
		'
		Me._OPCItemWriteButton_7.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_7.Enabled = False
		Me._OPCItemWriteButton_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_7.Location = New System.Drawing.Point(428, 435)
		Me._OPCItemWriteButton_7.Name = "_OPCItemWriteButton_7"
		Me._OPCItemWriteButton_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_7.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_7.TabIndex = 145
		Me._OPCItemWriteButton_7.Text = "Write Value"
		Me._OPCItemWriteButton_7.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_6
		'
		Me._OPCItemWriteButton_6.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_6.Enabled = False
		Me._OPCItemWriteButton_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_6.Location = New System.Drawing.Point(428, 411)
		Me._OPCItemWriteButton_6.Name = "_OPCItemWriteButton_6"
		Me._OPCItemWriteButton_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_6.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_6.TabIndex = 144
		Me._OPCItemWriteButton_6.Text = "Write Value"
		Me._OPCItemWriteButton_6.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_5
		'
		Me._OPCItemWriteButton_5.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_5.Enabled = False
		Me._OPCItemWriteButton_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_5.Location = New System.Drawing.Point(428, 387)
		Me._OPCItemWriteButton_5.Name = "_OPCItemWriteButton_5"
		Me._OPCItemWriteButton_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_5.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_5.TabIndex = 143
		Me._OPCItemWriteButton_5.Text = "Write Value"
		Me._OPCItemWriteButton_5.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_4
		'
		Me._OPCItemWriteButton_4.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_4.Enabled = False
		Me._OPCItemWriteButton_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_4.Location = New System.Drawing.Point(428, 363)
		Me._OPCItemWriteButton_4.Name = "_OPCItemWriteButton_4"
		Me._OPCItemWriteButton_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_4.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_4.TabIndex = 142
		Me._OPCItemWriteButton_4.Text = "Write Value"
		Me._OPCItemWriteButton_4.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_3
		'
		Me._OPCItemWriteButton_3.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_3.Enabled = False
		Me._OPCItemWriteButton_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_3.Location = New System.Drawing.Point(428, 339)
		Me._OPCItemWriteButton_3.Name = "_OPCItemWriteButton_3"
		Me._OPCItemWriteButton_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_3.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_3.TabIndex = 141
		Me._OPCItemWriteButton_3.Text = "Write Value"
		Me._OPCItemWriteButton_3.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_2
		'
		Me._OPCItemWriteButton_2.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_2.Enabled = False
		Me._OPCItemWriteButton_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_2.Location = New System.Drawing.Point(428, 315)
		Me._OPCItemWriteButton_2.Name = "_OPCItemWriteButton_2"
		Me._OPCItemWriteButton_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_2.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_2.TabIndex = 140
		Me._OPCItemWriteButton_2.Text = "Write Value"
		Me._OPCItemWriteButton_2.UseVisualStyleBackColor = False
		'
		'_OPCItemWriteButton_1
		'
		Me._OPCItemWriteButton_1.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_1.Enabled = False
		Me._OPCItemWriteButton_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_1.Location = New System.Drawing.Point(428, 291)
		Me._OPCItemWriteButton_1.Name = "_OPCItemWriteButton_1"
		Me._OPCItemWriteButton_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_1.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_1.TabIndex = 139
		Me._OPCItemWriteButton_1.Text = "Write Value"
		Me._OPCItemWriteButton_1.UseVisualStyleBackColor = False
		'
		'_OPCItemValueToWrite_9
		'
		Me._OPCItemValueToWrite_9.AcceptsReturn = True
		Me._OPCItemValueToWrite_9.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_9.Enabled = False
		Me._OPCItemValueToWrite_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_9.Location = New System.Drawing.Point(316, 483)
		Me._OPCItemValueToWrite_9.MaxLength = 0
		Me._OPCItemValueToWrite_9.Name = "_OPCItemValueToWrite_9"
		Me._OPCItemValueToWrite_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_9.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_9.TabIndex = 138
		Me._OPCItemValueToWrite_9.Text = "0"
		'
		'_OPCItemValueToWrite_8
		'
		Me._OPCItemValueToWrite_8.AcceptsReturn = True
		Me._OPCItemValueToWrite_8.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_8.Enabled = False
		Me._OPCItemValueToWrite_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_8.Location = New System.Drawing.Point(316, 459)
		Me._OPCItemValueToWrite_8.MaxLength = 0
		Me._OPCItemValueToWrite_8.Name = "_OPCItemValueToWrite_8"
		Me._OPCItemValueToWrite_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_8.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_8.TabIndex = 137
		Me._OPCItemValueToWrite_8.Text = "0"
		'
		'_OPCItemValueToWrite_7
		'
		Me._OPCItemValueToWrite_7.AcceptsReturn = True
		Me._OPCItemValueToWrite_7.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_7.Enabled = False
		Me._OPCItemValueToWrite_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_7.Location = New System.Drawing.Point(316, 435)
		Me._OPCItemValueToWrite_7.MaxLength = 0
		Me._OPCItemValueToWrite_7.Name = "_OPCItemValueToWrite_7"
		Me._OPCItemValueToWrite_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_7.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_7.TabIndex = 136
		Me._OPCItemValueToWrite_7.Text = "0"
		'
		'_OPCItemValueToWrite_6
		'
		Me._OPCItemValueToWrite_6.AcceptsReturn = True
		Me._OPCItemValueToWrite_6.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_6.Enabled = False
		Me._OPCItemValueToWrite_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_6.Location = New System.Drawing.Point(316, 411)
		Me._OPCItemValueToWrite_6.MaxLength = 0
		Me._OPCItemValueToWrite_6.Name = "_OPCItemValueToWrite_6"
		Me._OPCItemValueToWrite_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_6.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_6.TabIndex = 135
		Me._OPCItemValueToWrite_6.Text = "0"
		'
		'_OPCItemValueToWrite_5
		'
		Me._OPCItemValueToWrite_5.AcceptsReturn = True
		Me._OPCItemValueToWrite_5.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_5.Enabled = False
		Me._OPCItemValueToWrite_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_5.Location = New System.Drawing.Point(316, 387)
		Me._OPCItemValueToWrite_5.MaxLength = 0
		Me._OPCItemValueToWrite_5.Name = "_OPCItemValueToWrite_5"
		Me._OPCItemValueToWrite_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_5.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_5.TabIndex = 134
		Me._OPCItemValueToWrite_5.Text = "0"
		'
		'_OPCItemValueToWrite_4
		'
		Me._OPCItemValueToWrite_4.AcceptsReturn = True
		Me._OPCItemValueToWrite_4.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_4.Enabled = False
		Me._OPCItemValueToWrite_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_4.Location = New System.Drawing.Point(316, 363)
		Me._OPCItemValueToWrite_4.MaxLength = 0
		Me._OPCItemValueToWrite_4.Name = "_OPCItemValueToWrite_4"
		Me._OPCItemValueToWrite_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_4.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_4.TabIndex = 133
		Me._OPCItemValueToWrite_4.Text = "0"
		'
		'_OPCItemValueToWrite_3
		'
		Me._OPCItemValueToWrite_3.AcceptsReturn = True
		Me._OPCItemValueToWrite_3.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_3.Enabled = False
		Me._OPCItemValueToWrite_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_3.Location = New System.Drawing.Point(316, 339)
		Me._OPCItemValueToWrite_3.MaxLength = 0
		Me._OPCItemValueToWrite_3.Name = "_OPCItemValueToWrite_3"
		Me._OPCItemValueToWrite_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_3.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_3.TabIndex = 132
		Me._OPCItemValueToWrite_3.Text = "0"
		'
		'_OPCItemValueToWrite_2
		'
		Me._OPCItemValueToWrite_2.AcceptsReturn = True
		Me._OPCItemValueToWrite_2.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_2.Enabled = False
		Me._OPCItemValueToWrite_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_2.Location = New System.Drawing.Point(316, 315)
		Me._OPCItemValueToWrite_2.MaxLength = 0
		Me._OPCItemValueToWrite_2.Name = "_OPCItemValueToWrite_2"
		Me._OPCItemValueToWrite_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_2.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_2.TabIndex = 131
		Me._OPCItemValueToWrite_2.Text = "0"
		'
		'_OPCItemValueToWrite_1
		'
		Me._OPCItemValueToWrite_1.AcceptsReturn = True
		Me._OPCItemValueToWrite_1.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_1.Enabled = False
		Me._OPCItemValueToWrite_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_1.Location = New System.Drawing.Point(316, 291)
		Me._OPCItemValueToWrite_1.MaxLength = 0
		Me._OPCItemValueToWrite_1.Name = "_OPCItemValueToWrite_1"
		Me._OPCItemValueToWrite_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_1.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_1.TabIndex = 130
		Me._OPCItemValueToWrite_1.Text = "0"
		'
		'OPCAddItems
		'
		Me.OPCAddItems.BackColor = System.Drawing.SystemColors.Control
		Me.OPCAddItems.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPCAddItems.Enabled = False
		Me.OPCAddItems.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCAddItems.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPCAddItems.Location = New System.Drawing.Point(300, 219)
		Me.OPCAddItems.Name = "OPCAddItems"
		Me.OPCAddItems.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCAddItems.Size = New System.Drawing.Size(121, 24)
		Me.OPCAddItems.TabIndex = 110
		Me.OPCAddItems.Text = "Add OPC Items"
		Me.OPCAddItems.UseVisualStyleBackColor = False
		'
		'_OPCItemName_9
		'
		Me._OPCItemName_9.AcceptsReturn = True
		Me._OPCItemName_9.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_9.Enabled = False
		Me._OPCItemName_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_9.Location = New System.Drawing.Point(20, 483)
		Me._OPCItemName_9.MaxLength = 0
		Me._OPCItemName_9.Name = "_OPCItemName_9"
		Me._OPCItemName_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_9.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_9.TabIndex = 109
		Me._OPCItemName_9.Text = "Channel1.Device1.R12@Float"
		'
		'_OPCItemName_8
		'
		Me._OPCItemName_8.AcceptsReturn = True
		Me._OPCItemName_8.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_8.Enabled = False
		Me._OPCItemName_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_8.Location = New System.Drawing.Point(20, 459)
		Me._OPCItemName_8.MaxLength = 0
		Me._OPCItemName_8.Name = "_OPCItemName_8"
		Me._OPCItemName_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_8.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_8.TabIndex = 108
		Me._OPCItemName_8.Text = "Channel1.Device1.R10@Float"
		'
		'_OPCItemName_7
		'
		Me._OPCItemName_7.AcceptsReturn = True
		Me._OPCItemName_7.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_7.Enabled = False
		Me._OPCItemName_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_7.Location = New System.Drawing.Point(20, 435)
		Me._OPCItemName_7.MaxLength = 0
		Me._OPCItemName_7.Name = "_OPCItemName_7"
		Me._OPCItemName_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_7.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_7.TabIndex = 107
		Me._OPCItemName_7.Text = "Channel1.Device1.R8@Dword"
		'
		'_OPCItemName_6
		'
		Me._OPCItemName_6.AcceptsReturn = True
		Me._OPCItemName_6.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_6.Enabled = False
		Me._OPCItemName_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_6.Location = New System.Drawing.Point(20, 411)
		Me._OPCItemName_6.MaxLength = 0
		Me._OPCItemName_6.Name = "_OPCItemName_6"
		Me._OPCItemName_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_6.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_6.TabIndex = 106
		Me._OPCItemName_6.Text = "Channel1.Device1.R6@Long"
		'
		'_OPCItemName_5
		'
		Me._OPCItemName_5.AcceptsReturn = True
		Me._OPCItemName_5.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_5.Enabled = False
		Me._OPCItemName_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_5.Location = New System.Drawing.Point(20, 387)
		Me._OPCItemName_5.MaxLength = 0
		Me._OPCItemName_5.Name = "_OPCItemName_5"
		Me._OPCItemName_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_5.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_5.TabIndex = 105
		Me._OPCItemName_5.Text = "Channel1.Device1.R5"
		'
		'_OPCItemName_4
		'
		Me._OPCItemName_4.AcceptsReturn = True
		Me._OPCItemName_4.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_4.Enabled = False
		Me._OPCItemName_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_4.Location = New System.Drawing.Point(20, 363)
		Me._OPCItemName_4.MaxLength = 0
		Me._OPCItemName_4.Name = "_OPCItemName_4"
		Me._OPCItemName_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_4.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_4.TabIndex = 104
		Me._OPCItemName_4.Text = "Channel1.Device1.R4"
		'
		'_OPCItemName_3
		'
		Me._OPCItemName_3.AcceptsReturn = True
		Me._OPCItemName_3.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_3.Enabled = False
		Me._OPCItemName_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_3.Location = New System.Drawing.Point(20, 339)
		Me._OPCItemName_3.MaxLength = 0
		Me._OPCItemName_3.Name = "_OPCItemName_3"
		Me._OPCItemName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_3.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_3.TabIndex = 103
		Me._OPCItemName_3.Text = "Channel1.Device1.R3"
		'
		'_OPCItemName_2
		'
		Me._OPCItemName_2.AcceptsReturn = True
		Me._OPCItemName_2.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_2.Enabled = False
		Me._OPCItemName_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_2.Location = New System.Drawing.Point(20, 315)
		Me._OPCItemName_2.MaxLength = 0
		Me._OPCItemName_2.Name = "_OPCItemName_2"
		Me._OPCItemName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_2.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_2.TabIndex = 102
		Me._OPCItemName_2.Text = "Channel1.Device1.R2"
		'
		'_OPCItemName_1
		'
		Me._OPCItemName_1.AcceptsReturn = True
		Me._OPCItemName_1.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_1.Enabled = False
		Me._OPCItemName_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_1.Location = New System.Drawing.Point(20, 291)
		Me._OPCItemName_1.MaxLength = 0
		Me._OPCItemName_1.Name = "_OPCItemName_1"
		Me._OPCItemName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_1.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_1.TabIndex = 101
		Me._OPCItemName_1.Text = "Channel1.Device1.R1"
		'
		'_OPCItemName_0
		'
		Me._OPCItemName_0.AcceptsReturn = True
		Me._OPCItemName_0.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemName_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemName_0.Enabled = False
		Me._OPCItemName_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemName_0.Location = New System.Drawing.Point(20, 267)
		Me._OPCItemName_0.MaxLength = 0
		Me._OPCItemName_0.Name = "_OPCItemName_0"
		Me._OPCItemName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemName_0.Size = New System.Drawing.Size(185, 19)
		Me._OPCItemName_0.TabIndex = 100
		Me._OPCItemName_0.Text = "Channel1.Device1.R0"
		'
		'OPCServerName
		'
		Me.OPCServerName.AcceptsReturn = True
		Me.OPCServerName.BackColor = System.Drawing.SystemColors.Window
		Me.OPCServerName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.OPCServerName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCServerName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OPCServerName.Location = New System.Drawing.Point(116, 115)
		Me.OPCServerName.MaxLength = 0
		Me.OPCServerName.Name = "OPCServerName"
		Me.OPCServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCServerName.Size = New System.Drawing.Size(152, 19)
		Me.OPCServerName.TabIndex = 97
		Me.OPCServerName.Text = "Click on list above to select"
		'
		'OPCServerConnect
		'
		Me.OPCServerConnect.BackColor = System.Drawing.SystemColors.Control
		Me.OPCServerConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPCServerConnect.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCServerConnect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPCServerConnect.Location = New System.Drawing.Point(36, 115)
		Me.OPCServerConnect.Name = "OPCServerConnect"
		Me.OPCServerConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCServerConnect.Size = New System.Drawing.Size(57, 16)
		Me.OPCServerConnect.TabIndex = 93
		Me.OPCServerConnect.Text = "Connect"
		Me.OPCServerConnect.UseVisualStyleBackColor = False
		'
		'AddOPCGroup
		'
		Me.AddOPCGroup.BackColor = System.Drawing.SystemColors.Control
		Me.AddOPCGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.AddOPCGroup.Enabled = False
		Me.AddOPCGroup.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddOPCGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AddOPCGroup.Location = New System.Drawing.Point(8, 168)
		Me.AddOPCGroup.Name = "AddOPCGroup"
		Me.AddOPCGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AddOPCGroup.Size = New System.Drawing.Size(129, 17)
		Me.AddOPCGroup.TabIndex = 15
		Me.AddOPCGroup.Text = "Add Group"
		Me.AddOPCGroup.UseVisualStyleBackColor = False
		'
		'GroupActiveState
		'
		Me.GroupActiveState.BackColor = System.Drawing.SystemColors.Control
		Me.GroupActiveState.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.GroupActiveState.Checked = True
		Me.GroupActiveState.CheckState = System.Windows.Forms.CheckState.Checked
		Me.GroupActiveState.Cursor = System.Windows.Forms.Cursors.Default
		Me.GroupActiveState.Enabled = False
		Me.GroupActiveState.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupActiveState.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupActiveState.Location = New System.Drawing.Point(56, 128)
		Me.GroupActiveState.Name = "GroupActiveState"
		Me.GroupActiveState.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupActiveState.Size = New System.Drawing.Size(89, 17)
		Me.GroupActiveState.TabIndex = 14
		Me.GroupActiveState.Text = "Group Active"
		Me.GroupActiveState.UseVisualStyleBackColor = False
		'
		'GroupDeadBand
		'
		Me.GroupDeadBand.AcceptsReturn = True
		Me.GroupDeadBand.BackColor = System.Drawing.SystemColors.Window
		Me.GroupDeadBand.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.GroupDeadBand.Enabled = False
		Me.GroupDeadBand.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupDeadBand.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GroupDeadBand.Location = New System.Drawing.Point(128, 96)
		Me.GroupDeadBand.MaxLength = 0
		Me.GroupDeadBand.Name = "GroupDeadBand"
		Me.GroupDeadBand.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupDeadBand.Size = New System.Drawing.Size(113, 19)
		Me.GroupDeadBand.TabIndex = 13
		Me.GroupDeadBand.Text = "0"
		'
		'GroupUpdateRate
		'
		Me.GroupUpdateRate.AcceptsReturn = True
		Me.GroupUpdateRate.BackColor = System.Drawing.SystemColors.Window
		Me.GroupUpdateRate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.GroupUpdateRate.Enabled = False
		Me.GroupUpdateRate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupUpdateRate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GroupUpdateRate.Location = New System.Drawing.Point(128, 64)
		Me.GroupUpdateRate.MaxLength = 0
		Me.GroupUpdateRate.Name = "GroupUpdateRate"
		Me.GroupUpdateRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupUpdateRate.Size = New System.Drawing.Size(113, 19)
		Me.GroupUpdateRate.TabIndex = 11
		Me.GroupUpdateRate.Text = "1000"
		'
		'OPCGroupName
		'
		Me.OPCGroupName.AcceptsReturn = True
		Me.OPCGroupName.BackColor = System.Drawing.SystemColors.Window
		Me.OPCGroupName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.OPCGroupName.Enabled = False
		Me.OPCGroupName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCGroupName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OPCGroupName.Location = New System.Drawing.Point(128, 32)
		Me.OPCGroupName.MaxLength = 0
		Me.OPCGroupName.Name = "OPCGroupName"
		Me.OPCGroupName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCGroupName.Size = New System.Drawing.Size(121, 19)
		Me.OPCGroupName.TabIndex = 9
		Me.OPCGroupName.Text = "Group1"
		'
		'OPCNodeName
		'
		Me.OPCNodeName.AcceptsReturn = True
		Me.OPCNodeName.BackColor = System.Drawing.SystemColors.Window
		Me.OPCNodeName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.OPCNodeName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCNodeName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OPCNodeName.Location = New System.Drawing.Point(96, 136)
		Me.OPCNodeName.MaxLength = 0
		Me.OPCNodeName.Name = "OPCNodeName"
		Me.OPCNodeName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCNodeName.Size = New System.Drawing.Size(152, 19)
		Me.OPCNodeName.TabIndex = 94
		'
		'_OPCItemWriteButton_0
		'
		Me._OPCItemWriteButton_0.BackColor = System.Drawing.SystemColors.Control
		Me._OPCItemWriteButton_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._OPCItemWriteButton_0.Enabled = False
		Me._OPCItemWriteButton_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemWriteButton_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._OPCItemWriteButton_0.Location = New System.Drawing.Point(416, 64)
		Me._OPCItemWriteButton_0.Name = "_OPCItemWriteButton_0"
		Me._OPCItemWriteButton_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemWriteButton_0.Size = New System.Drawing.Size(72, 17)
		Me._OPCItemWriteButton_0.TabIndex = 63
		Me._OPCItemWriteButton_0.Text = "Write Value"
		Me._OPCItemWriteButton_0.UseVisualStyleBackColor = False
		'
		'_OPCItemValueToWrite_0
		'
		Me._OPCItemValueToWrite_0.AcceptsReturn = True
		Me._OPCItemValueToWrite_0.BackColor = System.Drawing.SystemColors.Window
		Me._OPCItemValueToWrite_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._OPCItemValueToWrite_0.Enabled = False
		Me._OPCItemValueToWrite_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._OPCItemValueToWrite_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._OPCItemValueToWrite_0.Location = New System.Drawing.Point(304, 64)
		Me._OPCItemValueToWrite_0.MaxLength = 0
		Me._OPCItemValueToWrite_0.Name = "_OPCItemValueToWrite_0"
		Me._OPCItemValueToWrite_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._OPCItemValueToWrite_0.Size = New System.Drawing.Size(97, 19)
		Me._OPCItemValueToWrite_0.TabIndex = 52
		Me._OPCItemValueToWrite_0.Text = "0"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(48, 96)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(80, 17)
		Me.Label6.TabIndex = 12
		Me.Label6.Text = "Deadband  (%)"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(32, 64)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(96, 17)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "Update Rate (ms.)"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(32, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(81, 17)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Group Name"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblOPCNodeName
		'
		Me.lblOPCNodeName.BackColor = System.Drawing.SystemColors.Control
		Me.lblOPCNodeName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOPCNodeName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOPCNodeName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOPCNodeName.Location = New System.Drawing.Point(16, 136)
		Me.lblOPCNodeName.Name = "lblOPCNodeName"
		Me.lblOPCNodeName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOPCNodeName.Size = New System.Drawing.Size(64, 17)
		Me.lblOPCNodeName.TabIndex = 95
		Me.lblOPCNodeName.Text = "Node Name"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(304, 48)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(81, 17)
		Me.Label9.TabIndex = 62
		Me.Label9.Text = "Value to Write"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 48)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(121, 17)
		Me.Label4.TabIndex = 29
		Me.Label4.Text = "Enter OPC Item Names"
		'
		'OPCGroupFrame
		'
		Me.OPCGroupFrame.Controls.Add(Me.AddOPCGroup)
		Me.OPCGroupFrame.Controls.Add(Me.GroupActiveState)
		Me.OPCGroupFrame.Controls.Add(Me.GroupDeadBand)
		Me.OPCGroupFrame.Controls.Add(Me.GroupUpdateRate)
		Me.OPCGroupFrame.Controls.Add(Me.OPCGroupName)
		Me.OPCGroupFrame.Controls.Add(Me.Label6)
		Me.OPCGroupFrame.Controls.Add(Me.Label5)
		Me.OPCGroupFrame.Controls.Add(Me.Label1)
		Me.OPCGroupFrame.BackColor = System.Drawing.SystemColors.Control
		Me.OPCGroupFrame.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OPCGroupFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPCGroupFrame.Location = New System.Drawing.Point(300, 3)
		Me.OPCGroupFrame.Name = "OPCGroupFrame"
		Me.OPCGroupFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPCGroupFrame.Size = New System.Drawing.Size(289, 200)
		Me.OPCGroupFrame.TabIndex = 99
		Me.OPCGroupFrame.TabStop = False
		Me.OPCGroupFrame.Text = "Add Group to OPC Server"
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.OPCNodeName)
		Me.Frame1.Controls.Add(Me.lblOPCNodeName)
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(12, 3)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(264, 200)
		Me.Frame1.TabIndex = 96
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "List Available OPC Servers"
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me._OPCItemWriteButton_0)
		Me.Frame2.Controls.Add(Me._OPCItemValueToWrite_0)
		Me.Frame2.Controls.Add(Me.Label9)
		Me.Frame2.Controls.Add(Me.Label4)
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(12, 203)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(736, 320)
		Me.Frame2.TabIndex = 111
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "OPC Items"
		'
		'SimpleOPCInterface
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(760, 526)
		Me.Controls.Add(Me._OPCItemWriteButton_9)
		Me.Controls.Add(Me._OPCItemWriteButton_8)
		Me.Controls.Add(Me._OPCItemWriteButton_7)
		Me.Controls.Add(Me._OPCItemWriteButton_6)
		Me.Controls.Add(Me._OPCItemWriteButton_5)
		Me.Controls.Add(Me._OPCItemWriteButton_4)
		Me.Controls.Add(Me._OPCItemWriteButton_3)
		Me.Controls.Add(Me._OPCItemWriteButton_2)
		Me.Controls.Add(Me._OPCItemWriteButton_1)
		Me.Controls.Add(Me._OPCItemValueToWrite_9)
		Me.Controls.Add(Me._OPCItemValueToWrite_8)
		Me.Controls.Add(Me._OPCItemValueToWrite_7)
		Me.Controls.Add(Me._OPCItemValueToWrite_6)
		Me.Controls.Add(Me._OPCItemValueToWrite_5)
		Me.Controls.Add(Me._OPCItemValueToWrite_4)
		Me.Controls.Add(Me._OPCItemValueToWrite_3)
		Me.Controls.Add(Me._OPCItemValueToWrite_2)
		Me.Controls.Add(Me._OPCItemValueToWrite_1)
		Me.Controls.Add(Me.OPCAddItems)
		Me.Controls.Add(Me._OPCItemName_9)
		Me.Controls.Add(Me._OPCItemName_8)
		Me.Controls.Add(Me._OPCItemName_7)
		Me.Controls.Add(Me._OPCItemName_6)
		Me.Controls.Add(Me._OPCItemName_5)
		Me.Controls.Add(Me._OPCItemName_4)
		Me.Controls.Add(Me._OPCItemName_3)
		Me.Controls.Add(Me._OPCItemName_2)
		Me.Controls.Add(Me._OPCItemName_1)
		Me.Controls.Add(Me._OPCItemName_0)
		Me.Controls.Add(Me.OPCServerName)
		Me.Controls.Add(Me.OPCServerConnect)
		Me.Controls.Add(Me.OPCGroupFrame)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame2)
		Me.Name = "SimpleOPCInterface"
		Me.Text = "SimpleOPCInterface"
		Me.OPCGroupFrame.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
