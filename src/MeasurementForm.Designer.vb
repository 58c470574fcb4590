<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeasurementForm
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
        Me.BiasGrp = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.H0 = New System.Windows.Forms.TextBox
        Me.H1 = New System.Windows.Forms.TextBox
        Me.BiasC = New System.Windows.Forms.TextBox
        Me.HT10 = New System.Windows.Forms.Label
        Me.HT9 = New System.Windows.Forms.Label
        Me.HT8 = New System.Windows.Forms.Label
        Me.HT7 = New System.Windows.Forms.Label
        Me.HT6 = New System.Windows.Forms.Label
        Me.HT5 = New System.Windows.Forms.Label
        Me.HT4 = New System.Windows.Forms.Label
        Me.HT3 = New System.Windows.Forms.Label
        Me.HT2 = New System.Windows.Forms.Label
        Me.HT1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.HT0 = New System.Windows.Forms.Label
        Me.Band = New System.Windows.Forms.ComboBox
        Me.H2 = New System.Windows.Forms.TextBox
        Me.H3 = New System.Windows.Forms.TextBox
        Me.H4 = New System.Windows.Forms.TextBox
        Me.H5 = New System.Windows.Forms.TextBox
        Me.H6 = New System.Windows.Forms.TextBox
        Me.H7 = New System.Windows.Forms.TextBox
        Me.H8 = New System.Windows.Forms.TextBox
        Me.H9 = New System.Windows.Forms.TextBox
        Me.H10 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AutoAdj = New System.Windows.Forms.RadioButton
        Me.GPIB = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.DispsizeY = New System.Windows.Forms.TextBox
        Me.DispsizeX = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Gmode = New System.Windows.Forms.ComboBox
        Me.Color = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Back = New System.Windows.Forms.Button
        Me.Hold = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Line = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Plot = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.CenterStep = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.RBW15 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.RBW30 = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.ComP = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Div = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dBvalue = New System.Windows.Forms.TextBox
        Me.dBunit = New System.Windows.Forms.TextBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GAIN = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ENR = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Pol = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.OffSet = New System.Windows.Forms.TextBox
        Me.SAVEs = New System.Windows.Forms.Button
        Me.EXITs = New System.Windows.Forms.Button
        Me.Test = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Av = New System.Windows.Forms.RadioButton
        Me.Ic = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BiasGrp.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.Color.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BiasGrp
        '
        Me.BiasGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BiasGrp.Controls.Add(Me.Label19)
        Me.BiasGrp.Controls.Add(Me.Label18)
        Me.BiasGrp.Controls.Add(Me.H0)
        Me.BiasGrp.Controls.Add(Me.H1)
        Me.BiasGrp.Controls.Add(Me.BiasC)
        Me.BiasGrp.Controls.Add(Me.HT10)
        Me.BiasGrp.Controls.Add(Me.HT9)
        Me.BiasGrp.Controls.Add(Me.HT8)
        Me.BiasGrp.Controls.Add(Me.HT7)
        Me.BiasGrp.Controls.Add(Me.HT6)
        Me.BiasGrp.Controls.Add(Me.HT5)
        Me.BiasGrp.Controls.Add(Me.HT4)
        Me.BiasGrp.Controls.Add(Me.HT3)
        Me.BiasGrp.Controls.Add(Me.HT2)
        Me.BiasGrp.Controls.Add(Me.HT1)
        Me.BiasGrp.Controls.Add(Me.Label3)
        Me.BiasGrp.Controls.Add(Me.Label2)
        Me.BiasGrp.Controls.Add(Me.HT0)
        Me.BiasGrp.Controls.Add(Me.Band)
        Me.BiasGrp.Controls.Add(Me.H2)
        Me.BiasGrp.Controls.Add(Me.H3)
        Me.BiasGrp.Controls.Add(Me.H4)
        Me.BiasGrp.Controls.Add(Me.H5)
        Me.BiasGrp.Controls.Add(Me.H6)
        Me.BiasGrp.Controls.Add(Me.H7)
        Me.BiasGrp.Controls.Add(Me.H8)
        Me.BiasGrp.Controls.Add(Me.H9)
        Me.BiasGrp.Controls.Add(Me.H10)
        Me.BiasGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BiasGrp.Location = New System.Drawing.Point(12, 12)
        Me.BiasGrp.Name = "BiasGrp"
        Me.BiasGrp.Size = New System.Drawing.Size(100, 392)
        Me.BiasGrp.TabIndex = 24
        Me.BiasGrp.TabStop = False
        Me.BiasGrp.Text = "BIAS-ADJ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(59, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 12)
        Me.Label19.TabIndex = 112
        Me.Label19.Text = "dB"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(27, 12)
        Me.Label18.TabIndex = 111
        Me.Label18.Text = "MHz"
        '
        'H0
        '
        Me.H0.Location = New System.Drawing.Point(51, 110)
        Me.H0.Name = "H0"
        Me.H0.Size = New System.Drawing.Size(36, 19)
        Me.H0.TabIndex = 100
        Me.H0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H1
        '
        Me.H1.Location = New System.Drawing.Point(51, 135)
        Me.H1.Name = "H1"
        Me.H1.Size = New System.Drawing.Size(36, 19)
        Me.H1.TabIndex = 101
        Me.H1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BiasC
        '
        Me.BiasC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BiasC.Location = New System.Drawing.Point(16, 31)
        Me.BiasC.Name = "BiasC"
        Me.BiasC.Size = New System.Drawing.Size(71, 19)
        Me.BiasC.TabIndex = 22
        Me.BiasC.TabStop = False
        Me.BiasC.Text = "15"
        Me.BiasC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'HT10
        '
        Me.HT10.AutoSize = True
        Me.HT10.Location = New System.Drawing.Point(11, 367)
        Me.HT10.Name = "HT10"
        Me.HT10.Size = New System.Drawing.Size(29, 12)
        Me.HT10.TabIndex = 40
        Me.HT10.Text = "6000"
        '
        'HT9
        '
        Me.HT9.AutoSize = True
        Me.HT9.Location = New System.Drawing.Point(11, 342)
        Me.HT9.Name = "HT9"
        Me.HT9.Size = New System.Drawing.Size(29, 12)
        Me.HT9.TabIndex = 39
        Me.HT9.Text = "6000"
        '
        'HT8
        '
        Me.HT8.AutoSize = True
        Me.HT8.Location = New System.Drawing.Point(11, 317)
        Me.HT8.Name = "HT8"
        Me.HT8.Size = New System.Drawing.Size(29, 12)
        Me.HT8.TabIndex = 38
        Me.HT8.Text = "6000"
        '
        'HT7
        '
        Me.HT7.AutoSize = True
        Me.HT7.Location = New System.Drawing.Point(11, 292)
        Me.HT7.Name = "HT7"
        Me.HT7.Size = New System.Drawing.Size(29, 12)
        Me.HT7.TabIndex = 37
        Me.HT7.Text = "6000"
        '
        'HT6
        '
        Me.HT6.AutoSize = True
        Me.HT6.Location = New System.Drawing.Point(11, 267)
        Me.HT6.Name = "HT6"
        Me.HT6.Size = New System.Drawing.Size(29, 12)
        Me.HT6.TabIndex = 36
        Me.HT6.Text = "6000"
        '
        'HT5
        '
        Me.HT5.AutoSize = True
        Me.HT5.Location = New System.Drawing.Point(11, 242)
        Me.HT5.Name = "HT5"
        Me.HT5.Size = New System.Drawing.Size(29, 12)
        Me.HT5.TabIndex = 35
        Me.HT5.Text = "6000"
        '
        'HT4
        '
        Me.HT4.AutoSize = True
        Me.HT4.Location = New System.Drawing.Point(11, 217)
        Me.HT4.Name = "HT4"
        Me.HT4.Size = New System.Drawing.Size(29, 12)
        Me.HT4.TabIndex = 34
        Me.HT4.Text = "6000"
        '
        'HT3
        '
        Me.HT3.AutoSize = True
        Me.HT3.Location = New System.Drawing.Point(11, 192)
        Me.HT3.Name = "HT3"
        Me.HT3.Size = New System.Drawing.Size(29, 12)
        Me.HT3.TabIndex = 33
        Me.HT3.Text = "6000"
        '
        'HT2
        '
        Me.HT2.AutoSize = True
        Me.HT2.Location = New System.Drawing.Point(11, 167)
        Me.HT2.Name = "HT2"
        Me.HT2.Size = New System.Drawing.Size(29, 12)
        Me.HT2.TabIndex = 32
        Me.HT2.Text = "6000"
        '
        'HT1
        '
        Me.HT1.AutoSize = True
        Me.HT1.Location = New System.Drawing.Point(11, 142)
        Me.HT1.Name = "HT1"
        Me.HT1.Size = New System.Drawing.Size(29, 12)
        Me.HT1.TabIndex = 31
        Me.HT1.Text = "6000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Band"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Common dB"
        '
        'HT0
        '
        Me.HT0.AutoSize = True
        Me.HT0.Location = New System.Drawing.Point(11, 117)
        Me.HT0.Name = "HT0"
        Me.HT0.Size = New System.Drawing.Size(29, 12)
        Me.HT0.TabIndex = 30
        Me.HT0.Text = "6000"
        '
        'Band
        '
        Me.Band.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Band.FormattingEnabled = True
        Me.Band.Items.AddRange(New Object() {"Off", " 0-1", " 1-2", " 2-3", " 3-4", " 4-5", " 5-6", " 6-7", " 7-8", " 8-9", " 9-10", "10-11", "11-12"})
        Me.Band.Location = New System.Drawing.Point(16, 70)
        Me.Band.Name = "Band"
        Me.Band.Size = New System.Drawing.Size(71, 20)
        Me.Band.TabIndex = 23
        Me.Band.TabStop = False
        Me.Band.Text = "Off"
        '
        'H2
        '
        Me.H2.Location = New System.Drawing.Point(51, 160)
        Me.H2.Name = "H2"
        Me.H2.Size = New System.Drawing.Size(36, 19)
        Me.H2.TabIndex = 102
        Me.H2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H3
        '
        Me.H3.Location = New System.Drawing.Point(51, 185)
        Me.H3.Name = "H3"
        Me.H3.Size = New System.Drawing.Size(36, 19)
        Me.H3.TabIndex = 103
        Me.H3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H4
        '
        Me.H4.Location = New System.Drawing.Point(51, 210)
        Me.H4.Name = "H4"
        Me.H4.Size = New System.Drawing.Size(36, 19)
        Me.H4.TabIndex = 104
        Me.H4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H5
        '
        Me.H5.Location = New System.Drawing.Point(51, 235)
        Me.H5.Name = "H5"
        Me.H5.Size = New System.Drawing.Size(36, 19)
        Me.H5.TabIndex = 105
        Me.H5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H6
        '
        Me.H6.Location = New System.Drawing.Point(51, 260)
        Me.H6.Name = "H6"
        Me.H6.Size = New System.Drawing.Size(36, 19)
        Me.H6.TabIndex = 106
        Me.H6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H7
        '
        Me.H7.Location = New System.Drawing.Point(51, 285)
        Me.H7.Name = "H7"
        Me.H7.Size = New System.Drawing.Size(36, 19)
        Me.H7.TabIndex = 107
        Me.H7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H8
        '
        Me.H8.Location = New System.Drawing.Point(51, 310)
        Me.H8.Name = "H8"
        Me.H8.Size = New System.Drawing.Size(36, 19)
        Me.H8.TabIndex = 108
        Me.H8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H9
        '
        Me.H9.Location = New System.Drawing.Point(51, 335)
        Me.H9.Name = "H9"
        Me.H9.Size = New System.Drawing.Size(36, 19)
        Me.H9.TabIndex = 109
        Me.H9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'H10
        '
        Me.H10.Location = New System.Drawing.Point(51, 360)
        Me.H10.Name = "H10"
        Me.H10.Size = New System.Drawing.Size(36, 19)
        Me.H10.TabIndex = 110
        Me.H10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AutoAdj)
        Me.GroupBox2.Controls.Add(Me.GPIB)
        Me.GroupBox2.Location = New System.Drawing.Point(223, 333)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(180, 41)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Debug"
        '
        'AutoAdj
        '
        Me.AutoAdj.AutoSize = True
        Me.AutoAdj.Location = New System.Drawing.Point(112, 17)
        Me.AutoAdj.Name = "AutoAdj"
        Me.AutoAdj.Size = New System.Drawing.Size(47, 16)
        Me.AutoAdj.TabIndex = 1
        Me.AutoAdj.TabStop = True
        Me.AutoAdj.Text = "Auto"
        Me.AutoAdj.UseVisualStyleBackColor = True
        '
        'GPIB
        '
        Me.GPIB.AutoSize = True
        Me.GPIB.Location = New System.Drawing.Point(15, 19)
        Me.GPIB.Name = "GPIB"
        Me.GPIB.Size = New System.Drawing.Size(49, 16)
        Me.GPIB.TabIndex = 0
        Me.GPIB.Text = "GPIB"
        Me.GPIB.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.DispsizeY)
        Me.GroupBox3.Controls.Add(Me.DispsizeX)
        Me.GroupBox3.Location = New System.Drawing.Point(118, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(99, 94)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(43, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Y"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(43, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "X"
        '
        'DispsizeY
        '
        Me.DispsizeY.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispsizeY.Location = New System.Drawing.Point(16, 61)
        Me.DispsizeY.Name = "DispsizeY"
        Me.DispsizeY.Size = New System.Drawing.Size(66, 19)
        Me.DispsizeY.TabIndex = 15
        Me.DispsizeY.TabStop = False
        Me.DispsizeY.Text = "537"
        Me.DispsizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DispsizeX
        '
        Me.DispsizeX.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispsizeX.Location = New System.Drawing.Point(15, 28)
        Me.DispsizeX.Name = "DispsizeX"
        Me.DispsizeX.Size = New System.Drawing.Size(66, 19)
        Me.DispsizeX.TabIndex = 14
        Me.DispsizeX.TabStop = False
        Me.DispsizeX.Text = "636"
        Me.DispsizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.GroupBox16)
        Me.GroupBox4.Controls.Add(Me.Color)
        Me.GroupBox4.Location = New System.Drawing.Point(118, 106)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(99, 253)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Graph"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Gmode)
        Me.GroupBox16.Location = New System.Drawing.Point(15, 16)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(71, 49)
        Me.GroupBox16.TabIndex = 9
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Mode"
        '
        'Gmode
        '
        Me.Gmode.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Gmode.FormattingEnabled = True
        Me.Gmode.Items.AddRange(New Object() {"Line", "Dot"})
        Me.Gmode.Location = New System.Drawing.Point(10, 16)
        Me.Gmode.Name = "Gmode"
        Me.Gmode.Size = New System.Drawing.Size(46, 20)
        Me.Gmode.TabIndex = 0
        Me.Gmode.TabStop = False
        Me.Gmode.Text = "Line"
        '
        'Color
        '
        Me.Color.BackColor = System.Drawing.SystemColors.Control
        Me.Color.Controls.Add(Me.Label6)
        Me.Color.Controls.Add(Me.Label5)
        Me.Color.Controls.Add(Me.Back)
        Me.Color.Controls.Add(Me.Hold)
        Me.Color.Controls.Add(Me.Label4)
        Me.Color.Controls.Add(Me.Line)
        Me.Color.Controls.Add(Me.Label1)
        Me.Color.Controls.Add(Me.Plot)
        Me.Color.Location = New System.Drawing.Point(9, 65)
        Me.Color.Name = "Color"
        Me.Color.Size = New System.Drawing.Size(82, 175)
        Me.Color.TabIndex = 5
        Me.Color.TabStop = False
        Me.Color.Text = "Color"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 12)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Back"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 12)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Hold"
        '
        'Back
        '
        Me.Back.BackColor = System.Drawing.Color.White
        Me.Back.Location = New System.Drawing.Point(17, 142)
        Me.Back.Name = "Back"
        Me.Back.Size = New System.Drawing.Size(44, 23)
        Me.Back.TabIndex = 21
        Me.Back.TabStop = False
        Me.Back.UseVisualStyleBackColor = False
        '
        'Hold
        '
        Me.Hold.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Hold.Location = New System.Drawing.Point(17, 104)
        Me.Hold.Name = "Hold"
        Me.Hold.Size = New System.Drawing.Size(44, 23)
        Me.Hold.TabIndex = 20
        Me.Hold.TabStop = False
        Me.Hold.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 12)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Line"
        '
        'Line
        '
        Me.Line.BackColor = System.Drawing.Color.Black
        Me.Line.Location = New System.Drawing.Point(17, 66)
        Me.Line.Name = "Line"
        Me.Line.Size = New System.Drawing.Size(44, 23)
        Me.Line.TabIndex = 18
        Me.Line.TabStop = False
        Me.Line.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Plot"
        '
        'Plot
        '
        Me.Plot.BackColor = System.Drawing.Color.Blue
        Me.Plot.Location = New System.Drawing.Point(17, 28)
        Me.Plot.Name = "Plot"
        Me.Plot.Size = New System.Drawing.Size(44, 23)
        Me.Plot.TabIndex = 12
        Me.Plot.TabStop = False
        Me.Plot.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CenterStep)
        Me.GroupBox6.Location = New System.Drawing.Point(223, 13)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(92, 49)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Step MHz"
        '
        'CenterStep
        '
        Me.CenterStep.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CenterStep.Location = New System.Drawing.Point(10, 18)
        Me.CenterStep.Name = "CenterStep"
        Me.CenterStep.Size = New System.Drawing.Size(66, 19)
        Me.CenterStep.TabIndex = 13
        Me.CenterStep.TabStop = False
        Me.CenterStep.Text = "10"
        Me.CenterStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.RBW15)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.RBW30)
        Me.GroupBox7.Location = New System.Drawing.Point(223, 121)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(92, 95)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "RBW-ADJ"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "15KHz"
        '
        'RBW15
        '
        Me.RBW15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBW15.Location = New System.Drawing.Point(12, 64)
        Me.RBW15.Name = "RBW15"
        Me.RBW15.Size = New System.Drawing.Size(57, 19)
        Me.RBW15.TabIndex = 14
        Me.RBW15.TabStop = False
        Me.RBW15.Text = "3"
        Me.RBW15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "30KHz"
        '
        'RBW30
        '
        Me.RBW30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBW30.Location = New System.Drawing.Point(12, 26)
        Me.RBW30.Name = "RBW30"
        Me.RBW30.Size = New System.Drawing.Size(57, 19)
        Me.RBW30.TabIndex = 14
        Me.RBW30.TabStop = False
        Me.RBW30.Text = "3"
        Me.RBW30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ComP)
        Me.GroupBox8.Location = New System.Drawing.Point(223, 66)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(92, 49)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "COM"
        '
        'ComP
        '
        Me.ComP.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComP.FormattingEnabled = True
        Me.ComP.Location = New System.Drawing.Point(12, 18)
        Me.ComP.Name = "ComP"
        Me.ComP.Size = New System.Drawing.Size(68, 20)
        Me.ComP.TabIndex = 0
        Me.ComP.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.Div)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.dBvalue)
        Me.GroupBox9.Controls.Add(Me.dBunit)
        Me.GroupBox9.Location = New System.Drawing.Point(322, 13)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(81, 128)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "dB"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 83)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 12)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Div dB"
        '
        'Div
        '
        Me.Div.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Div.FormattingEnabled = True
        Me.Div.Items.AddRange(New Object() {"10", "2"})
        Me.Div.Location = New System.Drawing.Point(14, 95)
        Me.Div.Name = "Div"
        Me.Div.Size = New System.Drawing.Size(57, 20)
        Me.Div.TabIndex = 15
        Me.Div.TabStop = False
        Me.Div.Text = "10"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 12)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Value dB"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(25, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 12)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Unit"
        '
        'dBvalue
        '
        Me.dBvalue.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dBvalue.Location = New System.Drawing.Point(14, 59)
        Me.dBvalue.Name = "dBvalue"
        Me.dBvalue.Size = New System.Drawing.Size(57, 19)
        Me.dBvalue.TabIndex = 13
        Me.dBvalue.TabStop = False
        Me.dBvalue.Text = "0"
        Me.dBvalue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dBunit
        '
        Me.dBunit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dBunit.Location = New System.Drawing.Point(13, 23)
        Me.dBunit.Name = "dBunit"
        Me.dBunit.Size = New System.Drawing.Size(57, 19)
        Me.dBunit.TabIndex = 13
        Me.dBunit.TabStop = False
        Me.dBunit.Text = "dBm"
        Me.dBunit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox10.Controls.Add(Me.Label17)
        Me.GroupBox10.Controls.Add(Me.GAIN)
        Me.GroupBox10.Controls.Add(Me.Label16)
        Me.GroupBox10.Controls.Add(Me.ENR)
        Me.GroupBox10.Location = New System.Drawing.Point(322, 147)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(81, 94)
        Me.GroupBox10.TabIndex = 9
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "NF"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 53)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 12)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Amp*10dB"
        '
        'GAIN
        '
        Me.GAIN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GAIN.Location = New System.Drawing.Point(14, 65)
        Me.GAIN.Name = "GAIN"
        Me.GAIN.Size = New System.Drawing.Size(57, 19)
        Me.GAIN.TabIndex = 13
        Me.GAIN.TabStop = False
        Me.GAIN.Text = "100"
        Me.GAIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 12)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "ENR*10dB"
        '
        'ENR
        '
        Me.ENR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ENR.Location = New System.Drawing.Point(13, 29)
        Me.ENR.Name = "ENR"
        Me.ENR.Size = New System.Drawing.Size(57, 19)
        Me.ENR.TabIndex = 13
        Me.ENR.TabStop = False
        Me.ENR.Text = "14"
        Me.ENR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox11.Controls.Add(Me.Label12)
        Me.GroupBox11.Controls.Add(Me.Pol)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.OffSet)
        Me.GroupBox11.Location = New System.Drawing.Point(223, 224)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(92, 103)
        Me.GroupBox11.TabIndex = 10
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "OffSet"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 12)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Pol"
        '
        'Pol
        '
        Me.Pol.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pol.FormattingEnabled = True
        Me.Pol.Items.AddRange(New Object() {"Off", "+", "-"})
        Me.Pol.Location = New System.Drawing.Point(11, 68)
        Me.Pol.Name = "Pol"
        Me.Pol.Size = New System.Drawing.Size(60, 20)
        Me.Pol.TabIndex = 0
        Me.Pol.TabStop = False
        Me.Pol.Text = "Off"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 12)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Freq. MHz"
        '
        'OffSet
        '
        Me.OffSet.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OffSet.Location = New System.Drawing.Point(10, 33)
        Me.OffSet.Name = "OffSet"
        Me.OffSet.Size = New System.Drawing.Size(66, 19)
        Me.OffSet.TabIndex = 13
        Me.OffSet.TabStop = False
        Me.OffSet.Text = "1000"
        Me.OffSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SAVEs
        '
        Me.SAVEs.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SAVEs.Location = New System.Drawing.Point(223, 379)
        Me.SAVEs.Name = "SAVEs"
        Me.SAVEs.Size = New System.Drawing.Size(77, 26)
        Me.SAVEs.TabIndex = 11
        Me.SAVEs.TabStop = False
        Me.SAVEs.Text = "SAVE"
        Me.SAVEs.UseVisualStyleBackColor = True
        '
        'EXITs
        '
        Me.EXITs.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EXITs.Location = New System.Drawing.Point(326, 378)
        Me.EXITs.Name = "EXITs"
        Me.EXITs.Size = New System.Drawing.Size(77, 26)
        Me.EXITs.TabIndex = 12
        Me.EXITs.TabStop = False
        Me.EXITs.Text = "EXIT"
        Me.EXITs.UseVisualStyleBackColor = True
        '
        'Test
        '
        Me.Test.AutoSize = True
        Me.Test.Location = New System.Drawing.Point(50, 432)
        Me.Test.Name = "Test"
        Me.Test.Size = New System.Drawing.Size(28, 12)
        Me.Test.TabIndex = 13
        Me.Test.Text = "Test"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Av)
        Me.GroupBox5.Location = New System.Drawing.Point(322, 286)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(81, 41)
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Average"
        '
        'Av
        '
        Me.Av.AutoSize = True
        Me.Av.Location = New System.Drawing.Point(34, 18)
        Me.Av.Name = "Av"
        Me.Av.Size = New System.Drawing.Size(14, 13)
        Me.Av.TabIndex = 0
        Me.Av.UseVisualStyleBackColor = True
        '
        'Ic
        '
        Me.Ic.AutoSize = True
        Me.Ic.Location = New System.Drawing.Point(34, 18)
        Me.Ic.Name = "Ic"
        Me.Ic.Size = New System.Drawing.Size(14, 13)
        Me.Ic.TabIndex = 1
        Me.Ic.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Ic)
        Me.GroupBox1.Location = New System.Drawing.Point(322, 243)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(81, 41)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Im-Cancel"
        '
        'MeasurementForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(413, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Test)
        Me.Controls.Add(Me.EXITs)
        Me.Controls.Add(Me.SAVEs)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BiasGrp)
        Me.KeyPreview = True
        Me.Name = "MeasurementForm"
        Me.Text = "Zs"
        Me.BiasGrp.ResumeLayout(False)
        Me.BiasGrp.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.Color.ResumeLayout(False)
        Me.Color.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BiasGrp As System.Windows.Forms.GroupBox
    Friend WithEvents BiasC As System.Windows.Forms.TextBox
    Friend WithEvents H2 As System.Windows.Forms.TextBox
    Friend WithEvents H3 As System.Windows.Forms.TextBox
    Friend WithEvents H4 As System.Windows.Forms.TextBox
    Friend WithEvents H5 As System.Windows.Forms.TextBox
    Friend WithEvents H6 As System.Windows.Forms.TextBox
    Friend WithEvents H7 As System.Windows.Forms.TextBox
    Friend WithEvents H8 As System.Windows.Forms.TextBox
    Friend WithEvents H9 As System.Windows.Forms.TextBox
    Friend WithEvents H10 As System.Windows.Forms.TextBox
    Friend WithEvents HT0 As System.Windows.Forms.Label
    Friend WithEvents Band As System.Windows.Forms.ComboBox
    Friend WithEvents HT9 As System.Windows.Forms.Label
    Friend WithEvents HT8 As System.Windows.Forms.Label
    Friend WithEvents HT7 As System.Windows.Forms.Label
    Friend WithEvents HT6 As System.Windows.Forms.Label
    Friend WithEvents HT5 As System.Windows.Forms.Label
    Friend WithEvents HT4 As System.Windows.Forms.Label
    Friend WithEvents HT3 As System.Windows.Forms.Label
    Friend WithEvents HT2 As System.Windows.Forms.Label
    Friend WithEvents HT1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HT10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GPIB As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Color As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents ComP As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents CenterStep As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Gmode As System.Windows.Forms.ComboBox
    Friend WithEvents Pol As System.Windows.Forms.ComboBox
    Friend WithEvents OffSet As System.Windows.Forms.TextBox
    Friend WithEvents SAVEs As System.Windows.Forms.Button
    Friend WithEvents EXITs As System.Windows.Forms.Button
    Friend WithEvents dBunit As System.Windows.Forms.TextBox
    Friend WithEvents dBvalue As System.Windows.Forms.TextBox
    Friend WithEvents GAIN As System.Windows.Forms.TextBox
    Friend WithEvents ENR As System.Windows.Forms.TextBox
    Friend WithEvents Test As System.Windows.Forms.Label
    Friend WithEvents Back As System.Windows.Forms.Button
    Friend WithEvents Hold As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Line As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Plot As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents H0 As System.Windows.Forms.TextBox
    Friend WithEvents H1 As System.Windows.Forms.TextBox
    Friend WithEvents DispsizeX As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DispsizeY As System.Windows.Forms.TextBox
    Friend WithEvents RBW30 As System.Windows.Forms.TextBox
    Friend WithEvents RBW15 As System.Windows.Forms.TextBox
    Friend WithEvents Div As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Av As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Ic As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AutoAdj As System.Windows.Forms.RadioButton
End Class
