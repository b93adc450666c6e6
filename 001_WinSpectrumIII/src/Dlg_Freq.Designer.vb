<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Dlg_Freq
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LblStart = New System.Windows.Forms.Label()
        Me.LblStop = New System.Windows.Forms.Label()
        Me.LblCenterFreq = New System.Windows.Forms.Label()
        Me.LblSpan = New System.Windows.Forms.Label()
        Me.TbStartFr = New System.Windows.Forms.TextBox()
        Me.TbStopFr = New System.Windows.Forms.TextBox()
        Me.TbCenterFreq = New System.Windows.Forms.TextBox()
        Me.TbBW = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RbGHz = New System.Windows.Forms.RadioButton()
        Me.RbMHz = New System.Windows.Forms.RadioButton()
        Me.RbKHz = New System.Windows.Forms.RadioButton()
        Me.rbHz = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RbGHz2 = New System.Windows.Forms.RadioButton()
        Me.RbMHz2 = New System.Windows.Forms.RadioButton()
        Me.RbKHz2 = New System.Windows.Forms.RadioButton()
        Me.rbHz2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RbGHz4 = New System.Windows.Forms.RadioButton()
        Me.RbMHz4 = New System.Windows.Forms.RadioButton()
        Me.RbKHz4 = New System.Windows.Forms.RadioButton()
        Me.rbHz4 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblPoints = New System.Windows.Forms.Label()
        Me.NumUpDwnPoints = New System.Windows.Forms.NumericUpDown()
        Me.LblMsg = New System.Windows.Forms.Label()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CB_VBW = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CB_RBW = New System.Windows.Forms.ComboBox()
        Me.LblRepeat = New System.Windows.Forms.Label()
        Me.ChkRaw = New System.Windows.Forms.CheckBox()
        Me.LblShift = New System.Windows.Forms.Label()
        Me.BtnShiftPlus = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RbShiftGHz = New System.Windows.Forms.RadioButton()
        Me.RbShiftMHz = New System.Windows.Forms.RadioButton()
        Me.RbShiftKHz = New System.Windows.Forms.RadioButton()
        Me.RbShiftHz = New System.Windows.Forms.RadioButton()
        Me.NumShift = New System.Windows.Forms.NumericUpDown()
        Me.BtnShiftMinus = New System.Windows.Forms.Button()
        Me.BtnStock = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblUp = New System.Windows.Forms.Label()
        Me.tbUp = New System.Windows.Forms.TextBox()
        Me.tbBottom = New System.Windows.Forms.TextBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.ChkSpur = New System.Windows.Forms.CheckBox()
        Me.LblAttenuate = New System.Windows.Forms.Label()
        Me.CB_Attenuate = New System.Windows.Forms.ComboBox()
        Me.ChkCustomSamples = New System.Windows.Forms.CheckBox()
        Me.NumOffset = New System.Windows.Forms.NumericUpDown()
        Me.LblOffset = New System.Windows.Forms.Label()
        Me.LblNoramlization = New System.Windows.Forms.Label()
        Me.CBoxNormalization = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblTop = New System.Windows.Forms.Label()
        Me.LblCorrection = New System.Windows.Forms.Label()
        Me.NumCorrection = New System.Windows.Forms.NumericUpDown()
        Me.NumRepeat = New System.Windows.Forms.NumericUpDown()
        Me.rbHz3 = New System.Windows.Forms.RadioButton()
        Me.RbKHz3 = New System.Windows.Forms.RadioButton()
        Me.RbMHz3 = New System.Windows.Forms.RadioButton()
        Me.RbGHz3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CB_Unit = New System.Windows.Forms.ComboBox()
        Me.LblUnit = New System.Windows.Forms.Label()
        Me.NumAverage = New System.Windows.Forms.NumericUpDown()
        Me.LblAverage = New System.Windows.Forms.Label()
        Me.ChkLNA = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NumUpDwnPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumShift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRepeat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumAverage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(284, 424)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 45)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 5)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Aceptar"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 5)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancelar"
        '
        'LblStart
        '
        Me.LblStart.AutoSize = True
        Me.LblStart.Location = New System.Drawing.Point(5, 18)
        Me.LblStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblStart.Name = "LblStart"
        Me.LblStart.Size = New System.Drawing.Size(76, 20)
        Me.LblStart.TabIndex = 1
        Me.LblStart.Text = "Start Freq."
        '
        'LblStop
        '
        Me.LblStop.AutoSize = True
        Me.LblStop.Location = New System.Drawing.Point(5, 62)
        Me.LblStop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblStop.Name = "LblStop"
        Me.LblStop.Size = New System.Drawing.Size(76, 20)
        Me.LblStop.TabIndex = 2
        Me.LblStop.Text = "Stop Freq."
        '
        'LblCenterFreq
        '
        Me.LblCenterFreq.AutoSize = True
        Me.LblCenterFreq.Location = New System.Drawing.Point(5, 117)
        Me.LblCenterFreq.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCenterFreq.Name = "LblCenterFreq"
        Me.LblCenterFreq.Size = New System.Drawing.Size(88, 20)
        Me.LblCenterFreq.TabIndex = 3
        Me.LblCenterFreq.Text = "Center Freq."
        '
        'LblSpan
        '
        Me.LblSpan.AutoSize = True
        Me.LblSpan.Location = New System.Drawing.Point(5, 165)
        Me.LblSpan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSpan.Name = "LblSpan"
        Me.LblSpan.Size = New System.Drawing.Size(42, 20)
        Me.LblSpan.TabIndex = 4
        Me.LblSpan.Text = "Span"
        '
        'TbStartFr
        '
        Me.TbStartFr.Location = New System.Drawing.Point(135, 15)
        Me.TbStartFr.Name = "TbStartFr"
        Me.TbStartFr.Size = New System.Drawing.Size(86, 27)
        Me.TbStartFr.TabIndex = 5
        '
        'TbStopFr
        '
        Me.TbStopFr.Location = New System.Drawing.Point(135, 62)
        Me.TbStopFr.Name = "TbStopFr"
        Me.TbStopFr.Size = New System.Drawing.Size(86, 27)
        Me.TbStopFr.TabIndex = 6
        '
        'TbCenterFreq
        '
        Me.TbCenterFreq.Location = New System.Drawing.Point(135, 117)
        Me.TbCenterFreq.Name = "TbCenterFreq"
        Me.TbCenterFreq.Size = New System.Drawing.Size(86, 27)
        Me.TbCenterFreq.TabIndex = 7
        '
        'TbBW
        '
        Me.TbBW.Location = New System.Drawing.Point(135, 162)
        Me.TbBW.Name = "TbBW"
        Me.TbBW.Size = New System.Drawing.Size(86, 27)
        Me.TbBW.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RbGHz)
        Me.GroupBox1.Controls.Add(Me.RbMHz)
        Me.GroupBox1.Controls.Add(Me.RbKHz)
        Me.GroupBox1.Controls.Add(Me.rbHz)
        Me.GroupBox1.Location = New System.Drawing.Point(232, -7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'RbGHz
        '
        Me.RbGHz.AutoSize = True
        Me.RbGHz.Location = New System.Drawing.Point(179, 23)
        Me.RbGHz.Name = "RbGHz"
        Me.RbGHz.Size = New System.Drawing.Size(55, 24)
        Me.RbGHz.TabIndex = 3
        Me.RbGHz.Text = "GHz"
        Me.RbGHz.UseVisualStyleBackColor = True
        '
        'RbMHz
        '
        Me.RbMHz.AutoSize = True
        Me.RbMHz.Checked = True
        Me.RbMHz.Location = New System.Drawing.Point(112, 23)
        Me.RbMHz.Name = "RbMHz"
        Me.RbMHz.Size = New System.Drawing.Size(58, 24)
        Me.RbMHz.TabIndex = 2
        Me.RbMHz.TabStop = True
        Me.RbMHz.Text = "MHz"
        Me.RbMHz.UseVisualStyleBackColor = True
        '
        'RbKHz
        '
        Me.RbKHz.AutoSize = True
        Me.RbKHz.Location = New System.Drawing.Point(59, 23)
        Me.RbKHz.Name = "RbKHz"
        Me.RbKHz.Size = New System.Drawing.Size(52, 24)
        Me.RbKHz.TabIndex = 1
        Me.RbKHz.Text = "kHz"
        Me.RbKHz.UseVisualStyleBackColor = True
        '
        'rbHz
        '
        Me.rbHz.AutoSize = True
        Me.rbHz.Location = New System.Drawing.Point(8, 23)
        Me.rbHz.Name = "rbHz"
        Me.rbHz.Size = New System.Drawing.Size(45, 24)
        Me.rbHz.TabIndex = 0
        Me.rbHz.Text = "Hz"
        Me.rbHz.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RbGHz2)
        Me.GroupBox2.Controls.Add(Me.RbMHz2)
        Me.GroupBox2.Controls.Add(Me.RbKHz2)
        Me.GroupBox2.Controls.Add(Me.rbHz2)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'RbGHz2
        '
        Me.RbGHz2.AutoSize = True
        Me.RbGHz2.Location = New System.Drawing.Point(179, 23)
        Me.RbGHz2.Name = "RbGHz2"
        Me.RbGHz2.Size = New System.Drawing.Size(55, 24)
        Me.RbGHz2.TabIndex = 3
        Me.RbGHz2.Text = "GHz"
        Me.RbGHz2.UseVisualStyleBackColor = True
        '
        'RbMHz2
        '
        Me.RbMHz2.AutoSize = True
        Me.RbMHz2.Checked = True
        Me.RbMHz2.Location = New System.Drawing.Point(112, 23)
        Me.RbMHz2.Name = "RbMHz2"
        Me.RbMHz2.Size = New System.Drawing.Size(58, 24)
        Me.RbMHz2.TabIndex = 2
        Me.RbMHz2.TabStop = True
        Me.RbMHz2.Text = "MHz"
        Me.RbMHz2.UseVisualStyleBackColor = True
        '
        'RbKHz2
        '
        Me.RbKHz2.AutoSize = True
        Me.RbKHz2.Location = New System.Drawing.Point(59, 23)
        Me.RbKHz2.Name = "RbKHz2"
        Me.RbKHz2.Size = New System.Drawing.Size(52, 24)
        Me.RbKHz2.TabIndex = 1
        Me.RbKHz2.Text = "kHz"
        Me.RbKHz2.UseVisualStyleBackColor = True
        '
        'rbHz2
        '
        Me.rbHz2.AutoSize = True
        Me.rbHz2.Location = New System.Drawing.Point(8, 23)
        Me.rbHz2.Name = "rbHz2"
        Me.rbHz2.Size = New System.Drawing.Size(45, 24)
        Me.rbHz2.TabIndex = 0
        Me.rbHz2.Text = "Hz"
        Me.rbHz2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RbGHz4)
        Me.GroupBox4.Controls.Add(Me.RbMHz4)
        Me.GroupBox4.Controls.Add(Me.RbKHz4)
        Me.GroupBox4.Controls.Add(Me.rbHz4)
        Me.GroupBox4.Location = New System.Drawing.Point(232, 140)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        '
        'RbGHz4
        '
        Me.RbGHz4.AutoSize = True
        Me.RbGHz4.Location = New System.Drawing.Point(179, 23)
        Me.RbGHz4.Name = "RbGHz4"
        Me.RbGHz4.Size = New System.Drawing.Size(55, 24)
        Me.RbGHz4.TabIndex = 3
        Me.RbGHz4.Text = "GHz"
        Me.RbGHz4.UseVisualStyleBackColor = True
        '
        'RbMHz4
        '
        Me.RbMHz4.AutoSize = True
        Me.RbMHz4.Checked = True
        Me.RbMHz4.Location = New System.Drawing.Point(112, 23)
        Me.RbMHz4.Name = "RbMHz4"
        Me.RbMHz4.Size = New System.Drawing.Size(58, 24)
        Me.RbMHz4.TabIndex = 2
        Me.RbMHz4.TabStop = True
        Me.RbMHz4.Text = "MHz"
        Me.RbMHz4.UseVisualStyleBackColor = True
        '
        'RbKHz4
        '
        Me.RbKHz4.AutoSize = True
        Me.RbKHz4.Location = New System.Drawing.Point(59, 23)
        Me.RbKHz4.Name = "RbKHz4"
        Me.RbKHz4.Size = New System.Drawing.Size(52, 24)
        Me.RbKHz4.TabIndex = 1
        Me.RbKHz4.Text = "kHz"
        Me.RbKHz4.UseVisualStyleBackColor = True
        '
        'rbHz4
        '
        Me.rbHz4.AutoSize = True
        Me.rbHz4.Location = New System.Drawing.Point(8, 23)
        Me.rbHz4.Name = "rbHz4"
        Me.rbHz4.Size = New System.Drawing.Size(45, 24)
        Me.rbHz4.TabIndex = 0
        Me.rbHz4.Text = "Hz"
        Me.rbHz4.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(24, 95)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(445, 2)
        Me.Panel1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(24, 195)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(445, 2)
        Me.Panel2.TabIndex = 12
        '
        'LblPoints
        '
        Me.LblPoints.AutoSize = True
        Me.LblPoints.Location = New System.Drawing.Point(135, 251)
        Me.LblPoints.Name = "LblPoints"
        Me.LblPoints.Size = New System.Drawing.Size(48, 20)
        Me.LblPoints.TabIndex = 12
        Me.LblPoints.Text = "Points"
        '
        'NumUpDwnPoints
        '
        Me.NumUpDwnPoints.Location = New System.Drawing.Point(221, 248)
        Me.NumUpDwnPoints.Maximum = New Decimal(New Integer() {450, 0, 0, 0})
        Me.NumUpDwnPoints.Minimum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumUpDwnPoints.Name = "NumUpDwnPoints"
        Me.NumUpDwnPoints.Size = New System.Drawing.Size(77, 27)
        Me.NumUpDwnPoints.TabIndex = 0
        Me.NumUpDwnPoints.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LblMsg
        '
        Me.LblMsg.ForeColor = System.Drawing.Color.Red
        Me.LblMsg.Location = New System.Drawing.Point(5, 412)
        Me.LblMsg.Name = "LblMsg"
        Me.LblMsg.Size = New System.Drawing.Size(248, 61)
        Me.LblMsg.TabIndex = 13
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(390, 381)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(89, 35)
        Me.BtnApply.TabIndex = 14
        Me.BtnApply.Text = "Apply"
        Me.BtnApply.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 284)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "VBW:"
        '
        'CB_VBW
        '
        Me.CB_VBW.FormattingEnabled = True
        Me.CB_VBW.Items.AddRange(New Object() {"auto", "0.01 RBW", "0.03 RBW", "0.1 RBW", "0.33 RBW", "1 RBW"})
        Me.CB_VBW.Location = New System.Drawing.Point(52, 280)
        Me.CB_VBW.Name = "CB_VBW"
        Me.CB_VBW.Size = New System.Drawing.Size(77, 28)
        Me.CB_VBW.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 251)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "RBW:"
        '
        'CB_RBW
        '
        Me.CB_RBW.FormattingEnabled = True
        Me.CB_RBW.Items.AddRange(New Object() {"auto", "0.2", "1", "3", "10", "30", "100", "300", "600", "850"})
        Me.CB_RBW.Location = New System.Drawing.Point(52, 247)
        Me.CB_RBW.Name = "CB_RBW"
        Me.CB_RBW.Size = New System.Drawing.Size(77, 28)
        Me.CB_RBW.TabIndex = 19
        '
        'LblRepeat
        '
        Me.LblRepeat.AutoSize = True
        Me.LblRepeat.Location = New System.Drawing.Point(365, 315)
        Me.LblRepeat.Name = "LblRepeat"
        Me.LblRepeat.Size = New System.Drawing.Size(59, 20)
        Me.LblRepeat.TabIndex = 66
        Me.LblRepeat.Text = "Repeat:"
        '
        'ChkRaw
        '
        Me.ChkRaw.AutoSize = True
        Me.ChkRaw.Enabled = False
        Me.ChkRaw.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkRaw.Location = New System.Drawing.Point(139, 314)
        Me.ChkRaw.Name = "ChkRaw"
        Me.ChkRaw.Size = New System.Drawing.Size(56, 24)
        Me.ChkRaw.TabIndex = 68
        Me.ChkRaw.Text = "Raw"
        Me.ChkRaw.UseVisualStyleBackColor = True
        Me.ChkRaw.Visible = False
        '
        'LblShift
        '
        Me.LblShift.AutoSize = True
        Me.LblShift.Location = New System.Drawing.Point(5, 213)
        Me.LblShift.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblShift.Name = "LblShift"
        Me.LblShift.Size = New System.Drawing.Size(39, 20)
        Me.LblShift.TabIndex = 70
        Me.LblShift.Text = "Shift"
        '
        'BtnShiftPlus
        '
        Me.BtnShiftPlus.Location = New System.Drawing.Point(173, 211)
        Me.BtnShiftPlus.Name = "BtnShiftPlus"
        Me.BtnShiftPlus.Size = New System.Drawing.Size(27, 27)
        Me.BtnShiftPlus.TabIndex = 71
        Me.BtnShiftPlus.Text = "+"
        Me.BtnShiftPlus.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RbShiftGHz)
        Me.GroupBox5.Controls.Add(Me.RbShiftMHz)
        Me.GroupBox5.Controls.Add(Me.RbShiftKHz)
        Me.GroupBox5.Controls.Add(Me.RbShiftHz)
        Me.GroupBox5.Location = New System.Drawing.Point(232, 194)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(240, 50)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        '
        'RbShiftGHz
        '
        Me.RbShiftGHz.AutoSize = True
        Me.RbShiftGHz.Location = New System.Drawing.Point(179, 23)
        Me.RbShiftGHz.Name = "RbShiftGHz"
        Me.RbShiftGHz.Size = New System.Drawing.Size(55, 24)
        Me.RbShiftGHz.TabIndex = 3
        Me.RbShiftGHz.Text = "GHz"
        Me.RbShiftGHz.UseVisualStyleBackColor = True
        '
        'RbShiftMHz
        '
        Me.RbShiftMHz.AutoSize = True
        Me.RbShiftMHz.Checked = True
        Me.RbShiftMHz.Location = New System.Drawing.Point(112, 23)
        Me.RbShiftMHz.Name = "RbShiftMHz"
        Me.RbShiftMHz.Size = New System.Drawing.Size(58, 24)
        Me.RbShiftMHz.TabIndex = 2
        Me.RbShiftMHz.TabStop = True
        Me.RbShiftMHz.Text = "MHz"
        Me.RbShiftMHz.UseVisualStyleBackColor = True
        '
        'RbShiftKHz
        '
        Me.RbShiftKHz.AutoSize = True
        Me.RbShiftKHz.Location = New System.Drawing.Point(59, 23)
        Me.RbShiftKHz.Name = "RbShiftKHz"
        Me.RbShiftKHz.Size = New System.Drawing.Size(52, 24)
        Me.RbShiftKHz.TabIndex = 1
        Me.RbShiftKHz.Text = "kHz"
        Me.RbShiftKHz.UseVisualStyleBackColor = True
        '
        'RbShiftHz
        '
        Me.RbShiftHz.AutoSize = True
        Me.RbShiftHz.Location = New System.Drawing.Point(8, 23)
        Me.RbShiftHz.Name = "RbShiftHz"
        Me.RbShiftHz.Size = New System.Drawing.Size(45, 24)
        Me.RbShiftHz.TabIndex = 0
        Me.RbShiftHz.Text = "Hz"
        Me.RbShiftHz.UseVisualStyleBackColor = True
        '
        'NumShift
        '
        Me.NumShift.Location = New System.Drawing.Point(116, 211)
        Me.NumShift.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumShift.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumShift.Name = "NumShift"
        Me.NumShift.Size = New System.Drawing.Size(51, 27)
        Me.NumShift.TabIndex = 72
        Me.NumShift.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BtnShiftMinus
        '
        Me.BtnShiftMinus.Location = New System.Drawing.Point(199, 211)
        Me.BtnShiftMinus.Name = "BtnShiftMinus"
        Me.BtnShiftMinus.Size = New System.Drawing.Size(27, 27)
        Me.BtnShiftMinus.TabIndex = 73
        Me.BtnShiftMinus.Text = "-"
        Me.BtnShiftMinus.UseVisualStyleBackColor = True
        '
        'BtnStock
        '
        Me.BtnStock.Location = New System.Drawing.Point(390, 345)
        Me.BtnStock.Name = "BtnStock"
        Me.BtnStock.Size = New System.Drawing.Size(89, 35)
        Me.BtnStock.TabIndex = 74
        Me.BtnStock.Text = "Stock"
        Me.BtnStock.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(445, 284)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 20)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "dBm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(445, 252)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 94
        Me.Label5.Text = "dBm"
        '
        'LblUp
        '
        Me.LblUp.AutoSize = True
        Me.LblUp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUp.Location = New System.Drawing.Point(307, 251)
        Me.LblUp.Name = "LblUp"
        Me.LblUp.Size = New System.Drawing.Size(31, 20)
        Me.LblUp.TabIndex = 93
        Me.LblUp.Text = "Up:"
        '
        'tbUp
        '
        Me.tbUp.AcceptsReturn = True
        Me.tbUp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbUp.Location = New System.Drawing.Point(394, 248)
        Me.tbUp.Name = "tbUp"
        Me.tbUp.Size = New System.Drawing.Size(49, 27)
        Me.tbUp.TabIndex = 92
        Me.tbUp.Text = "0"
        Me.tbUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbBottom
        '
        Me.tbBottom.AcceptsReturn = True
        Me.tbBottom.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbBottom.Location = New System.Drawing.Point(394, 281)
        Me.tbBottom.Name = "tbBottom"
        Me.tbBottom.Size = New System.Drawing.Size(49, 27)
        Me.tbBottom.TabIndex = 91
        Me.tbBottom.Text = "-120"
        Me.tbBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBottom
        '
        Me.lblBottom.AutoSize = True
        Me.lblBottom.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.Location = New System.Drawing.Point(307, 284)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(66, 20)
        Me.lblBottom.TabIndex = 90
        Me.lblBottom.Text = "Bottom: "
        '
        'ChkSpur
        '
        Me.ChkSpur.AutoSize = True
        Me.ChkSpur.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSpur.Location = New System.Drawing.Point(9, 314)
        Me.ChkSpur.Name = "ChkSpur"
        Me.ChkSpur.Size = New System.Drawing.Size(81, 24)
        Me.ChkSpur.TabIndex = 96
        Me.ChkSpur.Text = "Spur On"
        Me.ChkSpur.UseVisualStyleBackColor = True
        '
        'LblAttenuate
        '
        Me.LblAttenuate.AutoSize = True
        Me.LblAttenuate.Location = New System.Drawing.Point(135, 284)
        Me.LblAttenuate.Name = "LblAttenuate"
        Me.LblAttenuate.Size = New System.Drawing.Size(77, 20)
        Me.LblAttenuate.TabIndex = 98
        Me.LblAttenuate.Text = "Attenuate:"
        '
        'CB_Attenuate
        '
        Me.CB_Attenuate.FormattingEnabled = True
        Me.CB_Attenuate.Items.AddRange(New Object() {"auto", "0.01 RBW", "0.03 RBW", "0.1 RBW", "0.33 RBW", "1 RBW"})
        Me.CB_Attenuate.Location = New System.Drawing.Point(220, 280)
        Me.CB_Attenuate.Name = "CB_Attenuate"
        Me.CB_Attenuate.Size = New System.Drawing.Size(79, 28)
        Me.CB_Attenuate.TabIndex = 97
        '
        'ChkCustomSamples
        '
        Me.ChkCustomSamples.AutoSize = True
        Me.ChkCustomSamples.Checked = True
        Me.ChkCustomSamples.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCustomSamples.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCustomSamples.Location = New System.Drawing.Point(12, 411)
        Me.ChkCustomSamples.Name = "ChkCustomSamples"
        Me.ChkCustomSamples.Size = New System.Drawing.Size(165, 24)
        Me.ChkCustomSamples.TabIndex = 99
        Me.ChkCustomSamples.Text = "Custom #of Samples"
        Me.ChkCustomSamples.UseVisualStyleBackColor = True
        Me.ChkCustomSamples.Visible = False
        '
        'NumOffset
        '
        Me.NumOffset.DecimalPlaces = 2
        Me.NumOffset.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumOffset.Location = New System.Drawing.Point(311, 346)
        Me.NumOffset.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumOffset.Name = "NumOffset"
        Me.NumOffset.Size = New System.Drawing.Size(47, 27)
        Me.NumOffset.TabIndex = 101
        Me.NumOffset.Visible = False
        '
        'LblOffset
        '
        Me.LblOffset.AutoSize = True
        Me.LblOffset.Location = New System.Drawing.Point(217, 348)
        Me.LblOffset.Name = "LblOffset"
        Me.LblOffset.Size = New System.Drawing.Size(52, 20)
        Me.LblOffset.TabIndex = 102
        Me.LblOffset.Text = "Offset:"
        Me.LblOffset.Visible = False
        '
        'LblNoramlization
        '
        Me.LblNoramlization.AutoSize = True
        Me.LblNoramlization.Location = New System.Drawing.Point(5, 348)
        Me.LblNoramlization.Name = "LblNoramlization"
        Me.LblNoramlization.Size = New System.Drawing.Size(107, 20)
        Me.LblNoramlization.TabIndex = 104
        Me.LblNoramlization.Text = "Normalization:"
        '
        'CBoxNormalization
        '
        Me.CBoxNormalization.FormattingEnabled = True
        Me.CBoxNormalization.Items.AddRange(New Object() {"none", "Maximum", "dB"})
        Me.CBoxNormalization.Location = New System.Drawing.Point(131, 345)
        Me.CBoxNormalization.Name = "CBoxNormalization"
        Me.CBoxNormalization.Size = New System.Drawing.Size(85, 28)
        Me.CBoxNormalization.TabIndex = 103
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(135, 251)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Points"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 251)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 20)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "RBW:"
        '
        'LblTop
        '
        Me.LblTop.AutoSize = True
        Me.LblTop.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop.Location = New System.Drawing.Point(307, 251)
        Me.LblTop.Name = "LblTop"
        Me.LblTop.Size = New System.Drawing.Size(31, 20)
        Me.LblTop.TabIndex = 93
        Me.LblTop.Text = "Up:"
        '
        'LblCorrection
        '
        Me.LblCorrection.AutoSize = True
        Me.LblCorrection.Location = New System.Drawing.Point(216, 381)
        Me.LblCorrection.Name = "LblCorrection"
        Me.LblCorrection.Size = New System.Drawing.Size(81, 20)
        Me.LblCorrection.TabIndex = 106
        Me.LblCorrection.Text = "Correction:"
        Me.LblCorrection.Visible = False
        '
        'NumCorrection
        '
        Me.NumCorrection.DecimalPlaces = 2
        Me.NumCorrection.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumCorrection.Location = New System.Drawing.Point(311, 381)
        Me.NumCorrection.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumCorrection.Name = "NumCorrection"
        Me.NumCorrection.Size = New System.Drawing.Size(47, 27)
        Me.NumCorrection.TabIndex = 105
        Me.NumCorrection.Visible = False
        '
        'NumRepeat
        '
        Me.NumRepeat.Location = New System.Drawing.Point(428, 313)
        Me.NumRepeat.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumRepeat.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumRepeat.Name = "NumRepeat"
        Me.NumRepeat.Size = New System.Drawing.Size(51, 27)
        Me.NumRepeat.TabIndex = 107
        Me.NumRepeat.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbHz3
        '
        Me.rbHz3.AutoSize = True
        Me.rbHz3.Location = New System.Drawing.Point(8, 23)
        Me.rbHz3.Name = "rbHz3"
        Me.rbHz3.Size = New System.Drawing.Size(45, 24)
        Me.rbHz3.TabIndex = 0
        Me.rbHz3.Text = "Hz"
        Me.rbHz3.UseVisualStyleBackColor = True
        '
        'RbKHz3
        '
        Me.RbKHz3.AutoSize = True
        Me.RbKHz3.Location = New System.Drawing.Point(59, 23)
        Me.RbKHz3.Name = "RbKHz3"
        Me.RbKHz3.Size = New System.Drawing.Size(52, 24)
        Me.RbKHz3.TabIndex = 1
        Me.RbKHz3.Text = "kHz"
        Me.RbKHz3.UseVisualStyleBackColor = True
        '
        'RbMHz3
        '
        Me.RbMHz3.AutoSize = True
        Me.RbMHz3.Checked = True
        Me.RbMHz3.Location = New System.Drawing.Point(112, 23)
        Me.RbMHz3.Name = "RbMHz3"
        Me.RbMHz3.Size = New System.Drawing.Size(58, 24)
        Me.RbMHz3.TabIndex = 2
        Me.RbMHz3.TabStop = True
        Me.RbMHz3.Text = "MHz"
        Me.RbMHz3.UseVisualStyleBackColor = True
        '
        'RbGHz3
        '
        Me.RbGHz3.AutoSize = True
        Me.RbGHz3.Location = New System.Drawing.Point(179, 23)
        Me.RbGHz3.Name = "RbGHz3"
        Me.RbGHz3.Size = New System.Drawing.Size(55, 24)
        Me.RbGHz3.TabIndex = 3
        Me.RbGHz3.Text = "GHz"
        Me.RbGHz3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RbGHz3)
        Me.GroupBox3.Controls.Add(Me.RbMHz3)
        Me.GroupBox3.Controls.Add(Me.RbKHz3)
        Me.GroupBox3.Controls.Add(Me.rbHz3)
        Me.GroupBox3.Location = New System.Drawing.Point(232, 94)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'CB_Unit
        '
        Me.CB_Unit.FormattingEnabled = True
        Me.CB_Unit.Items.AddRange(New Object() {"dBm", "dBmV", "dBµV", "W"})
        Me.CB_Unit.Location = New System.Drawing.Point(131, 381)
        Me.CB_Unit.Name = "CB_Unit"
        Me.CB_Unit.Size = New System.Drawing.Size(85, 28)
        Me.CB_Unit.TabIndex = 108
        '
        'LblUnit
        '
        Me.LblUnit.AutoSize = True
        Me.LblUnit.Location = New System.Drawing.Point(5, 381)
        Me.LblUnit.Name = "LblUnit"
        Me.LblUnit.Size = New System.Drawing.Size(39, 20)
        Me.LblUnit.TabIndex = 109
        Me.LblUnit.Text = "Unit:"
        '
        'NumAverage
        '
        Me.NumAverage.Location = New System.Drawing.Point(312, 315)
        Me.NumAverage.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.NumAverage.Name = "NumAverage"
        Me.NumAverage.Size = New System.Drawing.Size(47, 27)
        Me.NumAverage.TabIndex = 110
        Me.NumAverage.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumAverage.Visible = False
        '
        'LblAverage
        '
        Me.LblAverage.AutoSize = True
        Me.LblAverage.Location = New System.Drawing.Point(216, 315)
        Me.LblAverage.Name = "LblAverage"
        Me.LblAverage.Size = New System.Drawing.Size(67, 20)
        Me.LblAverage.TabIndex = 111
        Me.LblAverage.Text = "Average:"
        Me.LblAverage.Visible = False
        '
        'ChkLNA
        '
        Me.ChkLNA.AutoSize = True
        Me.ChkLNA.Location = New System.Drawing.Point(144, 314)
        Me.ChkLNA.Name = "ChkLNA"
        Me.ChkLNA.Size = New System.Drawing.Size(56, 24)
        Me.ChkLNA.TabIndex = 112
        Me.ChkLNA.Text = "LNA"
        Me.ChkLNA.UseVisualStyleBackColor = True
        '
        'Dlg_Freq
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(491, 485)
        Me.Controls.Add(Me.ChkLNA)
        Me.Controls.Add(Me.LblAverage)
        Me.Controls.Add(Me.NumAverage)
        Me.Controls.Add(Me.LblUnit)
        Me.Controls.Add(Me.CB_Unit)
        Me.Controls.Add(Me.ChkCustomSamples)
        Me.Controls.Add(Me.NumRepeat)
        Me.Controls.Add(Me.LblCorrection)
        Me.Controls.Add(Me.NumCorrection)
        Me.Controls.Add(Me.LblNoramlization)
        Me.Controls.Add(Me.CBoxNormalization)
        Me.Controls.Add(Me.LblOffset)
        Me.Controls.Add(Me.NumOffset)
        Me.Controls.Add(Me.LblAttenuate)
        Me.Controls.Add(Me.CB_Attenuate)
        Me.Controls.Add(Me.ChkSpur)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LblTop)
        Me.Controls.Add(Me.LblUp)
        Me.Controls.Add(Me.tbUp)
        Me.Controls.Add(Me.tbBottom)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.BtnStock)
        Me.Controls.Add(Me.BtnShiftMinus)
        Me.Controls.Add(Me.NumShift)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.BtnShiftPlus)
        Me.Controls.Add(Me.LblShift)
        Me.Controls.Add(Me.ChkRaw)
        Me.Controls.Add(Me.LblRepeat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CB_VBW)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_RBW)
        Me.Controls.Add(Me.BtnApply)
        Me.Controls.Add(Me.LblMsg)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NumUpDwnPoints)
        Me.Controls.Add(Me.LblPoints)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TbBW)
        Me.Controls.Add(Me.TbCenterFreq)
        Me.Controls.Add(Me.TbStopFr)
        Me.Controls.Add(Me.TbStartFr)
        Me.Controls.Add(Me.LblSpan)
        Me.Controls.Add(Me.LblCenterFreq)
        Me.Controls.Add(Me.LblStop)
        Me.Controls.Add(Me.LblStart)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(507, 660)
        Me.MinimumSize = New System.Drawing.Size(507, 519)
        Me.Name = "Dlg_Freq"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.NumUpDwnPoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NumShift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumCorrection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRepeat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumAverage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LblStart As System.Windows.Forms.Label
    Friend WithEvents LblStop As System.Windows.Forms.Label
    Friend WithEvents LblCenterFreq As System.Windows.Forms.Label
    Friend WithEvents LblSpan As System.Windows.Forms.Label
    Friend WithEvents TbStartFr As System.Windows.Forms.TextBox
    Friend WithEvents TbStopFr As System.Windows.Forms.TextBox
    Friend WithEvents TbCenterFreq As System.Windows.Forms.TextBox
    Friend WithEvents TbBW As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RbGHz As System.Windows.Forms.RadioButton
    Friend WithEvents RbMHz As System.Windows.Forms.RadioButton
    Friend WithEvents RbKHz As System.Windows.Forms.RadioButton
    Friend WithEvents rbHz As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RbGHz2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbMHz2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbKHz2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbHz2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RbGHz4 As System.Windows.Forms.RadioButton
    Friend WithEvents RbMHz4 As System.Windows.Forms.RadioButton
    Friend WithEvents RbKHz4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbHz4 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblPoints As System.Windows.Forms.Label
    Friend WithEvents NumUpDwnPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblMsg As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CB_VBW As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CB_RBW As System.Windows.Forms.ComboBox
    Friend WithEvents LblRepeat As System.Windows.Forms.Label
    Friend WithEvents ChkRaw As System.Windows.Forms.CheckBox
    Friend WithEvents LblShift As System.Windows.Forms.Label
    Friend WithEvents BtnShiftPlus As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RbShiftGHz As System.Windows.Forms.RadioButton
    Friend WithEvents RbShiftMHz As System.Windows.Forms.RadioButton
    Friend WithEvents RbShiftKHz As System.Windows.Forms.RadioButton
    Friend WithEvents RbShiftHz As System.Windows.Forms.RadioButton
    Friend WithEvents NumShift As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnShiftMinus As System.Windows.Forms.Button
    Friend WithEvents BtnStock As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblUp As System.Windows.Forms.Label
    Friend WithEvents tbUp As System.Windows.Forms.TextBox
    Friend WithEvents tbBottom As System.Windows.Forms.TextBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents ChkSpur As System.Windows.Forms.CheckBox
    Friend WithEvents LblAttenuate As System.Windows.Forms.Label
    Friend WithEvents CB_Attenuate As System.Windows.Forms.ComboBox
    Friend WithEvents ChkCustomSamples As System.Windows.Forms.CheckBox
    Friend WithEvents NumOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblOffset As System.Windows.Forms.Label
    Friend WithEvents LblNoramlization As System.Windows.Forms.Label
    Friend WithEvents CBoxNormalization As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblTop As System.Windows.Forms.Label
    Friend WithEvents LblCorrection As System.Windows.Forms.Label
    Friend WithEvents NumCorrection As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumRepeat As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbHz3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbKHz3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbMHz3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbGHz3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CB_Unit As System.Windows.Forms.ComboBox
    Friend WithEvents LblUnit As System.Windows.Forms.Label
    Friend WithEvents NumAverage As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblAverage As System.Windows.Forms.Label
    Friend WithEvents ChkLNA As System.Windows.Forms.CheckBox
End Class
