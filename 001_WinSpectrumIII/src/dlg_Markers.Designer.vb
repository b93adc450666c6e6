<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlg_Markers
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbGHz = New System.Windows.Forms.RadioButton()
        Me.rbMHz = New System.Windows.Forms.RadioButton()
        Me.rbKHz = New System.Windows.Forms.RadioButton()
        Me.rbHz = New System.Windows.Forms.RadioButton()
        Me.TbFreq = New System.Windows.Forms.TextBox()
        Me.LblFrequency = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.LblTolerance = New System.Windows.Forms.Label()
        Me.NumTolerance = New System.Windows.Forms.NumericUpDown()
        Me.LblPercentage = New System.Windows.Forms.Label()
        Me.CBoxOnOff = New System.Windows.Forms.ComboBox()
        Me.LblNum = New System.Windows.Forms.Label()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.LblDelta = New System.Windows.Forms.Label()
        Me.CBoxDelta = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumTolerance, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(546, 304)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(219, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Aceptar"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(114, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 32)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancelar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbGHz)
        Me.GroupBox1.Controls.Add(Me.rbMHz)
        Me.GroupBox1.Controls.Add(Me.rbKHz)
        Me.GroupBox1.Controls.Add(Me.rbHz)
        Me.GroupBox1.Location = New System.Drawing.Point(271, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(228, 44)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "0"
        '
        'rbGHz
        '
        Me.rbGHz.AutoSize = True
        Me.rbGHz.Location = New System.Drawing.Point(167, 13)
        Me.rbGHz.Margin = New System.Windows.Forms.Padding(4)
        Me.rbGHz.Name = "rbGHz"
        Me.rbGHz.Size = New System.Drawing.Size(57, 22)
        Me.rbGHz.TabIndex = 3
        Me.rbGHz.Tag = "0"
        Me.rbGHz.Text = "GHz"
        Me.rbGHz.UseVisualStyleBackColor = True
        '
        'rbMHz
        '
        Me.rbMHz.AutoSize = True
        Me.rbMHz.Checked = True
        Me.rbMHz.Location = New System.Drawing.Point(107, 13)
        Me.rbMHz.Margin = New System.Windows.Forms.Padding(4)
        Me.rbMHz.Name = "rbMHz"
        Me.rbMHz.Size = New System.Drawing.Size(58, 22)
        Me.rbMHz.TabIndex = 2
        Me.rbMHz.TabStop = True
        Me.rbMHz.Tag = "0"
        Me.rbMHz.Text = "MHz"
        Me.rbMHz.UseVisualStyleBackColor = True
        '
        'rbKHz
        '
        Me.rbKHz.AutoSize = True
        Me.rbKHz.Location = New System.Drawing.Point(51, 13)
        Me.rbKHz.Margin = New System.Windows.Forms.Padding(4)
        Me.rbKHz.Name = "rbKHz"
        Me.rbKHz.Size = New System.Drawing.Size(55, 22)
        Me.rbKHz.TabIndex = 1
        Me.rbKHz.Tag = "0"
        Me.rbKHz.Text = "KHz"
        Me.rbKHz.UseVisualStyleBackColor = True
        '
        'rbHz
        '
        Me.rbHz.AutoSize = True
        Me.rbHz.Location = New System.Drawing.Point(4, 13)
        Me.rbHz.Margin = New System.Windows.Forms.Padding(4)
        Me.rbHz.Name = "rbHz"
        Me.rbHz.Size = New System.Drawing.Size(45, 22)
        Me.rbHz.TabIndex = 0
        Me.rbHz.Tag = "0"
        Me.rbHz.Text = "Hz"
        Me.rbHz.UseVisualStyleBackColor = True
        '
        'TbFreq
        '
        Me.TbFreq.Location = New System.Drawing.Point(201, 15)
        Me.TbFreq.Margin = New System.Windows.Forms.Padding(4)
        Me.TbFreq.Name = "TbFreq"
        Me.TbFreq.Size = New System.Drawing.Size(62, 24)
        Me.TbFreq.TabIndex = 10
        Me.TbFreq.Tag = "0"
        '
        'LblFrequency
        '
        Me.LblFrequency.AutoSize = True
        Me.LblFrequency.Location = New System.Drawing.Point(107, 18)
        Me.LblFrequency.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFrequency.Name = "LblFrequency"
        Me.LblFrequency.Size = New System.Drawing.Size(81, 18)
        Me.LblFrequency.TabIndex = 9
        Me.LblFrequency.Text = "Frequency:"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(27, 186)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 18)
        Me.lblMsg.TabIndex = 13
        '
        'LblTolerance
        '
        Me.LblTolerance.AutoSize = True
        Me.LblTolerance.Location = New System.Drawing.Point(507, 18)
        Me.LblTolerance.Name = "LblTolerance"
        Me.LblTolerance.Size = New System.Drawing.Size(78, 18)
        Me.LblTolerance.TabIndex = 14
        Me.LblTolerance.Text = "Tolerance:"
        '
        'NumTolerance
        '
        Me.NumTolerance.DecimalPlaces = 4
        Me.NumTolerance.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumTolerance.Location = New System.Drawing.Point(596, 15)
        Me.NumTolerance.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumTolerance.Name = "NumTolerance"
        Me.NumTolerance.Size = New System.Drawing.Size(66, 24)
        Me.NumTolerance.TabIndex = 15
        Me.NumTolerance.Tag = "0"
        Me.NumTolerance.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'LblPercentage
        '
        Me.LblPercentage.AutoSize = True
        Me.LblPercentage.Location = New System.Drawing.Point(669, 18)
        Me.LblPercentage.Name = "LblPercentage"
        Me.LblPercentage.Size = New System.Drawing.Size(21, 18)
        Me.LblPercentage.TabIndex = 16
        Me.LblPercentage.Text = "%"
        '
        'CBoxOnOff
        '
        Me.CBoxOnOff.FormattingEnabled = True
        Me.CBoxOnOff.Items.AddRange(New Object() {"Off", "Peak", "Frequency"})
        Me.CBoxOnOff.Location = New System.Drawing.Point(27, 14)
        Me.CBoxOnOff.Name = "CBoxOnOff"
        Me.CBoxOnOff.Size = New System.Drawing.Size(73, 26)
        Me.CBoxOnOff.TabIndex = 17
        Me.CBoxOnOff.Tag = "0"
        '
        'LblNum
        '
        Me.LblNum.AutoSize = True
        Me.LblNum.Location = New System.Drawing.Point(2, 18)
        Me.LblNum.Name = "LblNum"
        Me.LblNum.Size = New System.Drawing.Size(20, 18)
        Me.LblNum.TabIndex = 18
        Me.LblNum.Text = "1."
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(263, 308)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(100, 32)
        Me.BtnApply.TabIndex = 19
        Me.BtnApply.Text = "Apply"
        Me.BtnApply.UseVisualStyleBackColor = True
        '
        'LblDelta
        '
        Me.LblDelta.AutoSize = True
        Me.LblDelta.Location = New System.Drawing.Point(706, 18)
        Me.LblDelta.Name = "LblDelta"
        Me.LblDelta.Size = New System.Drawing.Size(21, 18)
        Me.LblDelta.TabIndex = 20
        Me.LblDelta.Text = "Δ:"
        '
        'CBoxDelta
        '
        Me.CBoxDelta.FormattingEnabled = True
        Me.CBoxDelta.Location = New System.Drawing.Point(729, 14)
        Me.CBoxDelta.Name = "CBoxDelta"
        Me.CBoxDelta.Size = New System.Drawing.Size(47, 26)
        Me.CBoxDelta.TabIndex = 21
        Me.CBoxDelta.Tag = "0"
        '
        'dlg_Markers
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(782, 361)
        Me.Controls.Add(Me.CBoxDelta)
        Me.Controls.Add(Me.LblDelta)
        Me.Controls.Add(Me.BtnApply)
        Me.Controls.Add(Me.LblNum)
        Me.Controls.Add(Me.CBoxOnOff)
        Me.Controls.Add(Me.LblPercentage)
        Me.Controls.Add(Me.NumTolerance)
        Me.Controls.Add(Me.LblTolerance)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TbFreq)
        Me.Controls.Add(Me.LblFrequency)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlg_Markers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Markers"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumTolerance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbGHz As System.Windows.Forms.RadioButton
    Friend WithEvents rbMHz As System.Windows.Forms.RadioButton
    Friend WithEvents rbKHz As System.Windows.Forms.RadioButton
    Friend WithEvents rbHz As System.Windows.Forms.RadioButton
    Friend WithEvents TbFreq As System.Windows.Forms.TextBox
    Friend WithEvents LblFrequency As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents LblTolerance As System.Windows.Forms.Label
    Friend WithEvents NumTolerance As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblPercentage As System.Windows.Forms.Label
    Friend WithEvents CBoxOnOff As System.Windows.Forms.ComboBox
    Friend WithEvents LblNum As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents LblDelta As System.Windows.Forms.Label
    Friend WithEvents CBoxDelta As System.Windows.Forms.ComboBox
End Class
