<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpectrumForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpectrumForm))
        Me.Sr = New System.IO.Ports.SerialPort(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Center = New System.Windows.Forms.TextBox()
        Me.Span = New System.Windows.Forms.TextBox()
        Me.SG = New System.Windows.Forms.TextBox()
        Me.RBW = New System.Windows.Forms.ComboBox()
        Me.Mode = New System.Windows.Forms.ComboBox()
        Me.F_Flat = New System.Windows.Forms.CheckBox()
        Me.F_Pause = New System.Windows.Forms.CheckBox()
        Me.F_Hold = New System.Windows.Forms.CheckBox()
        Me.F_Single = New System.Windows.Forms.Button()
        Me.dMouse = New System.Windows.Forms.Label()
        Me.Vs = New System.Windows.Forms.VScrollBar()
        Me.Test = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GPIB = New System.IO.Ports.SerialPort(Me.components)
        Me.F_sweep = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Sr
        '
        Me.Sr.BaudRate = 1000000
        Me.Sr.ReadBufferSize = 25000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(628, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.LoadToolStripMenuItem.Text = "Load"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(62, 22)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(42, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Center
        '
        Me.Center.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Center.Location = New System.Drawing.Point(551, 76)
        Me.Center.Name = "Center"
        Me.Center.Size = New System.Drawing.Size(65, 19)
        Me.Center.TabIndex = 1
        Me.Center.Text = "500"
        Me.Center.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Span
        '
        Me.Span.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Span.Location = New System.Drawing.Point(551, 117)
        Me.Span.Name = "Span"
        Me.Span.Size = New System.Drawing.Size(65, 19)
        Me.Span.TabIndex = 2
        Me.Span.Text = "50"
        Me.Span.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SG
        '
        Me.SG.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SG.Location = New System.Drawing.Point(551, 153)
        Me.SG.Name = "SG"
        Me.SG.Size = New System.Drawing.Size(65, 19)
        Me.SG.TabIndex = 3
        Me.SG.Text = "1500"
        Me.SG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RBW
        '
        Me.RBW.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBW.FormattingEnabled = True
        Me.RBW.Items.AddRange(New Object() {"180", "30", "15"})
        Me.RBW.Location = New System.Drawing.Point(551, 189)
        Me.RBW.Name = "RBW"
        Me.RBW.Size = New System.Drawing.Size(65, 20)
        Me.RBW.TabIndex = 4
        Me.RBW.Text = "180"
        '
        'Mode
        '
        Me.Mode.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mode.FormattingEnabled = True
        Me.Mode.Items.AddRange(New Object() {"Off", "TG", "SG", "NF"})
        Me.Mode.Location = New System.Drawing.Point(551, 230)
        Me.Mode.Name = "Mode"
        Me.Mode.Size = New System.Drawing.Size(65, 20)
        Me.Mode.TabIndex = 5
        Me.Mode.Text = "Off"
        '
        'F_Flat
        '
        Me.F_Flat.AutoSize = True
        Me.F_Flat.Location = New System.Drawing.Point(551, 268)
        Me.F_Flat.Name = "F_Flat"
        Me.F_Flat.Size = New System.Drawing.Size(15, 14)
        Me.F_Flat.TabIndex = 7
        Me.F_Flat.UseVisualStyleBackColor = True
        '
        'F_Pause
        '
        Me.F_Pause.AutoSize = True
        Me.F_Pause.Location = New System.Drawing.Point(551, 297)
        Me.F_Pause.Name = "F_Pause"
        Me.F_Pause.Size = New System.Drawing.Size(15, 14)
        Me.F_Pause.TabIndex = 8
        Me.F_Pause.UseVisualStyleBackColor = True
        '
        'F_Hold
        '
        Me.F_Hold.AutoSize = True
        Me.F_Hold.Location = New System.Drawing.Point(551, 326)
        Me.F_Hold.Name = "F_Hold"
        Me.F_Hold.Size = New System.Drawing.Size(15, 14)
        Me.F_Hold.TabIndex = 9
        Me.F_Hold.UseVisualStyleBackColor = True
        '
        'F_Single
        '
        Me.F_Single.Location = New System.Drawing.Point(551, 358)
        Me.F_Single.Name = "F_Single"
        Me.F_Single.Size = New System.Drawing.Size(15, 15)
        Me.F_Single.TabIndex = 10
        Me.F_Single.Tag = "0"
        Me.F_Single.UseVisualStyleBackColor = True
        '
        'dMouse
        '
        Me.dMouse.AutoSize = True
        Me.dMouse.BackColor = System.Drawing.Color.White
        Me.dMouse.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dMouse.Location = New System.Drawing.Point(258, 43)
        Me.dMouse.Name = "dMouse"
        Me.dMouse.Size = New System.Drawing.Size(66, 15)
        Me.dMouse.TabIndex = 11
        Me.dMouse.Text = "MHz/dB"
        '
        'Vs
        '
        Me.Vs.Location = New System.Drawing.Point(0, 43)
        Me.Vs.Maximum = 79
        Me.Vs.Name = "Vs"
        Me.Vs.Size = New System.Drawing.Size(16, 400)
        Me.Vs.TabIndex = 13
        Me.Vs.TabStop = True
        '
        'Test
        '
        Me.Test.AutoSize = True
        Me.Test.Location = New System.Drawing.Point(311, 24)
        Me.Test.Name = "Test"
        Me.Test.Size = New System.Drawing.Size(0, 12)
        Me.Test.TabIndex = 14
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.CheckFileExists = False
        Me.OpenFileDialog1.DefaultExt = "txt"
        Me.OpenFileDialog1.Filter = "*.TXT|*.txt"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'GPIB
        '
        Me.GPIB.PortName = "com4"
        Me.GPIB.ReadTimeout = 5000
        Me.GPIB.WriteTimeout = 5000
        '
        'F_sweep
        '
        Me.F_sweep.AutoSize = True
        Me.F_sweep.Location = New System.Drawing.Point(587, 268)
        Me.F_sweep.Name = "F_sweep"
        Me.F_sweep.Size = New System.Drawing.Size(15, 14)
        Me.F_sweep.TabIndex = 15
        Me.F_sweep.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        Me.SaveFileDialog1.Filter = "*.txt|*.txt"
        '
        'SpectrumForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(628, 503)
        Me.Controls.Add(Me.F_sweep)
        Me.Controls.Add(Me.Test)
        Me.Controls.Add(Me.Vs)
        Me.Controls.Add(Me.dMouse)
        Me.Controls.Add(Me.F_Single)
        Me.Controls.Add(Me.F_Hold)
        Me.Controls.Add(Me.F_Pause)
        Me.Controls.Add(Me.F_Flat)
        Me.Controls.Add(Me.Mode)
        Me.Controls.Add(Me.RBW)
        Me.Controls.Add(Me.SG)
        Me.Controls.Add(Me.Span)
        Me.Controls.Add(Me.Center)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Cross
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "SpectrumForm"
        Me.Text = "GigaSt v5_u2"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Sr As System.IO.Ports.SerialPort
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Center As System.Windows.Forms.TextBox
    Friend WithEvents Span As System.Windows.Forms.TextBox
    Friend WithEvents SG As System.Windows.Forms.TextBox
    Friend WithEvents RBW As System.Windows.Forms.ComboBox
    Friend WithEvents Mode As System.Windows.Forms.ComboBox
    Friend WithEvents F_Flat As System.Windows.Forms.CheckBox
    Friend WithEvents F_Pause As System.Windows.Forms.CheckBox
    Friend WithEvents F_Hold As System.Windows.Forms.CheckBox
    Friend WithEvents F_Single As System.Windows.Forms.Button
    Friend WithEvents dMouse As System.Windows.Forms.Label
    Friend WithEvents Vs As System.Windows.Forms.VScrollBar
    Friend WithEvents Test As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GPIB As System.IO.Ports.SerialPort
    Friend WithEvents F_sweep As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
