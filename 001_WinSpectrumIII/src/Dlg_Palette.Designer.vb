<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dlg_Palette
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
        Me.LblGrid = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Pnl0 = New System.Windows.Forms.Panel()
        Me.Button0 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Pnl1 = New System.Windows.Forms.Panel()
        Me.LblGraph = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Pnl2 = New System.Windows.Forms.Panel()
        Me.LblMarker1 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Pnl3 = New System.Windows.Forms.Panel()
        Me.LblMarker2 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Pnl4 = New System.Windows.Forms.Panel()
        Me.LblMarker3 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Pnl5 = New System.Windows.Forms.Panel()
        Me.LblMarker4 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Pnl6 = New System.Windows.Forms.Panel()
        Me.LblCursorLines = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Pnl7 = New System.Windows.Forms.Panel()
        Me.LblBackColor = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Pnl8 = New System.Windows.Forms.Panel()
        Me.LblGraphLabels = New System.Windows.Forms.Label()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Pnl9 = New System.Windows.Forms.Panel()
        Me.LblGraphBkGnd = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Pnl11 = New System.Windows.Forms.Panel()
        Me.LblMarker6 = New System.Windows.Forms.Label()
        Me.Pnl10 = New System.Windows.Forms.Panel()
        Me.LblMarker5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(87, 534)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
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
        Me.OK_Button.Text = "Acept"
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
        'LblGrid
        '
        Me.LblGrid.AutoSize = True
        Me.LblGrid.Location = New System.Drawing.Point(23, 14)
        Me.LblGrid.Name = "LblGrid"
        Me.LblGrid.Size = New System.Drawing.Size(40, 20)
        Me.LblGrid.TabIndex = 1
        Me.LblGrid.Text = "Grid:"
        '
        'Pnl0
        '
        Me.Pnl0.Location = New System.Drawing.Point(136, 9)
        Me.Pnl0.Name = "Pnl0"
        Me.Pnl0.Size = New System.Drawing.Size(41, 31)
        Me.Pnl0.TabIndex = 2
        '
        'Button0
        '
        Me.Button0.Location = New System.Drawing.Point(199, 9)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(75, 31)
        Me.Button0.TabIndex = 0
        Me.Button0.Text = "Change"
        Me.Button0.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(23, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(235, 2)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(23, 84)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(235, 2)
        Me.Panel2.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(199, 49)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 31)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Change"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Pnl1
        '
        Me.Pnl1.Location = New System.Drawing.Point(136, 49)
        Me.Pnl1.Name = "Pnl1"
        Me.Pnl1.Size = New System.Drawing.Size(41, 31)
        Me.Pnl1.TabIndex = 6
        '
        'LblGraph
        '
        Me.LblGraph.AutoSize = True
        Me.LblGraph.Location = New System.Drawing.Point(23, 54)
        Me.LblGraph.Name = "LblGraph"
        Me.LblGraph.Size = New System.Drawing.Size(52, 20)
        Me.LblGraph.TabIndex = 5
        Me.LblGraph.Text = "Graph:"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(23, 220)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(235, 2)
        Me.Panel4.TabIndex = 11
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(199, 184)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 31)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Change"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Pnl2
        '
        Me.Pnl2.Location = New System.Drawing.Point(136, 184)
        Me.Pnl2.Name = "Pnl2"
        Me.Pnl2.Size = New System.Drawing.Size(41, 31)
        Me.Pnl2.TabIndex = 10
        '
        'LblMarker1
        '
        Me.LblMarker1.AutoSize = True
        Me.LblMarker1.Location = New System.Drawing.Point(23, 189)
        Me.LblMarker1.Name = "LblMarker1"
        Me.LblMarker1.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker1.TabIndex = 9
        Me.LblMarker1.Text = "Marker 1:"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Black
        Me.Panel6.Location = New System.Drawing.Point(23, 264)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(235, 2)
        Me.Panel6.TabIndex = 15
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(199, 228)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 31)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Change"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Pnl3
        '
        Me.Pnl3.Location = New System.Drawing.Point(136, 228)
        Me.Pnl3.Name = "Pnl3"
        Me.Pnl3.Size = New System.Drawing.Size(41, 31)
        Me.Pnl3.TabIndex = 14
        '
        'LblMarker2
        '
        Me.LblMarker2.AutoSize = True
        Me.LblMarker2.Location = New System.Drawing.Point(23, 233)
        Me.LblMarker2.Name = "LblMarker2"
        Me.LblMarker2.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker2.TabIndex = 13
        Me.LblMarker2.Text = "Marker 2:"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Black
        Me.Panel8.Location = New System.Drawing.Point(23, 309)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(235, 2)
        Me.Panel8.TabIndex = 19
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(199, 272)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 31)
        Me.Button4.TabIndex = 16
        Me.Button4.Text = "Change"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Pnl4
        '
        Me.Pnl4.Location = New System.Drawing.Point(136, 272)
        Me.Pnl4.Name = "Pnl4"
        Me.Pnl4.Size = New System.Drawing.Size(41, 31)
        Me.Pnl4.TabIndex = 18
        '
        'LblMarker3
        '
        Me.LblMarker3.AutoSize = True
        Me.LblMarker3.Location = New System.Drawing.Point(23, 277)
        Me.LblMarker3.Name = "LblMarker3"
        Me.LblMarker3.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker3.TabIndex = 17
        Me.LblMarker3.Text = "Marker 3:"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Black
        Me.Panel10.Location = New System.Drawing.Point(23, 354)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(235, 2)
        Me.Panel10.TabIndex = 7
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(199, 318)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 31)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Change"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Pnl5
        '
        Me.Pnl5.Location = New System.Drawing.Point(136, 318)
        Me.Pnl5.Name = "Pnl5"
        Me.Pnl5.Size = New System.Drawing.Size(41, 31)
        Me.Pnl5.TabIndex = 6
        '
        'LblMarker4
        '
        Me.LblMarker4.AutoSize = True
        Me.LblMarker4.Location = New System.Drawing.Point(23, 323)
        Me.LblMarker4.Name = "LblMarker4"
        Me.LblMarker4.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker4.TabIndex = 5
        Me.LblMarker4.Text = "Marker 4:"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Black
        Me.Panel12.Location = New System.Drawing.Point(23, 482)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(235, 2)
        Me.Panel12.TabIndex = 23
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(199, 446)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 31)
        Me.Button6.TabIndex = 20
        Me.Button6.Text = "Change"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Pnl6
        '
        Me.Pnl6.Location = New System.Drawing.Point(136, 448)
        Me.Pnl6.Name = "Pnl6"
        Me.Pnl6.Size = New System.Drawing.Size(41, 31)
        Me.Pnl6.TabIndex = 22
        '
        'LblCursorLines
        '
        Me.LblCursorLines.AutoSize = True
        Me.LblCursorLines.Location = New System.Drawing.Point(23, 451)
        Me.LblCursorLines.Name = "LblCursorLines"
        Me.LblCursorLines.Size = New System.Drawing.Size(72, 20)
        Me.LblCursorLines.TabIndex = 21
        Me.LblCursorLines.Text = "Crosshair:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(23, 130)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(235, 2)
        Me.Panel3.TabIndex = 27
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(199, 489)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 31)
        Me.Button7.TabIndex = 24
        Me.Button7.Text = "Change"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Pnl7
        '
        Me.Pnl7.Location = New System.Drawing.Point(136, 489)
        Me.Pnl7.Name = "Pnl7"
        Me.Pnl7.Size = New System.Drawing.Size(41, 31)
        Me.Pnl7.TabIndex = 26
        '
        'LblBackColor
        '
        Me.LblBackColor.AutoSize = True
        Me.LblBackColor.Location = New System.Drawing.Point(23, 494)
        Me.LblBackColor.Name = "LblBackColor"
        Me.LblBackColor.Size = New System.Drawing.Size(91, 20)
        Me.LblBackColor.TabIndex = 25
        Me.LblBackColor.Text = "Background:"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(199, 92)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 31)
        Me.Button8.TabIndex = 28
        Me.Button8.Text = "Change"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Pnl8
        '
        Me.Pnl8.Location = New System.Drawing.Point(136, 92)
        Me.Pnl8.Name = "Pnl8"
        Me.Pnl8.Size = New System.Drawing.Size(41, 31)
        Me.Pnl8.TabIndex = 30
        '
        'LblGraphLabels
        '
        Me.LblGraphLabels.AutoSize = True
        Me.LblGraphLabels.Location = New System.Drawing.Point(23, 97)
        Me.LblGraphLabels.Name = "LblGraphLabels"
        Me.LblGraphLabels.Size = New System.Drawing.Size(98, 20)
        Me.LblGraphLabels.TabIndex = 29
        Me.LblGraphLabels.Text = "Graph Labels:"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(5, 541)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(75, 31)
        Me.BtnApply.TabIndex = 31
        Me.BtnApply.Text = "Apply"
        Me.BtnApply.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(199, 138)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 31)
        Me.Button9.TabIndex = 33
        Me.Button9.Text = "Change"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Pnl9
        '
        Me.Pnl9.Location = New System.Drawing.Point(136, 138)
        Me.Pnl9.Name = "Pnl9"
        Me.Pnl9.Size = New System.Drawing.Size(41, 31)
        Me.Pnl9.TabIndex = 35
        '
        'LblGraphBkGnd
        '
        Me.LblGraphBkGnd.AutoSize = True
        Me.LblGraphBkGnd.Location = New System.Drawing.Point(23, 143)
        Me.LblGraphBkGnd.Name = "LblGraphBkGnd"
        Me.LblGraphBkGnd.Size = New System.Drawing.Size(91, 20)
        Me.LblGraphBkGnd.TabIndex = 34
        Me.LblGraphBkGnd.Text = "Background:"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Black
        Me.Panel7.Location = New System.Drawing.Point(23, 176)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(235, 2)
        Me.Panel7.TabIndex = 32
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Black
        Me.Panel5.Location = New System.Drawing.Point(23, 444)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(235, 2)
        Me.Panel5.TabIndex = 23
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Black
        Me.Panel9.Location = New System.Drawing.Point(23, 399)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(235, 2)
        Me.Panel9.TabIndex = 27
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(199, 408)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 31)
        Me.Button11.TabIndex = 20
        Me.Button11.Text = "Change"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(199, 362)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(75, 31)
        Me.Button10.TabIndex = 24
        Me.Button10.Text = "Change"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Pnl11
        '
        Me.Pnl11.Location = New System.Drawing.Point(136, 408)
        Me.Pnl11.Name = "Pnl11"
        Me.Pnl11.Size = New System.Drawing.Size(41, 31)
        Me.Pnl11.TabIndex = 22
        '
        'LblMarker6
        '
        Me.LblMarker6.AutoSize = True
        Me.LblMarker6.Location = New System.Drawing.Point(23, 413)
        Me.LblMarker6.Name = "LblMarker6"
        Me.LblMarker6.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker6.TabIndex = 21
        Me.LblMarker6.Text = "Marker 6:"
        '
        'Pnl10
        '
        Me.Pnl10.Location = New System.Drawing.Point(136, 362)
        Me.Pnl10.Name = "Pnl10"
        Me.Pnl10.Size = New System.Drawing.Size(41, 31)
        Me.Pnl10.TabIndex = 26
        '
        'LblMarker5
        '
        Me.LblMarker5.AutoSize = True
        Me.LblMarker5.Location = New System.Drawing.Point(23, 367)
        Me.LblMarker5.Name = "LblMarker5"
        Me.LblMarker5.Size = New System.Drawing.Size(70, 20)
        Me.LblMarker5.TabIndex = 25
        Me.LblMarker5.Text = "Marker 5:"
        '
        'Dlg_Palette
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(298, 597)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Pnl9)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.LblGraphBkGnd)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Pnl11)
        Me.Controls.Add(Me.BtnApply)
        Me.Controls.Add(Me.LblMarker6)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Pnl10)
        Me.Controls.Add(Me.LblMarker5)
        Me.Controls.Add(Me.Pnl8)
        Me.Controls.Add(Me.LblGraphLabels)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Pnl7)
        Me.Controls.Add(Me.LblBackColor)
        Me.Controls.Add(Me.Pnl6)
        Me.Controls.Add(Me.LblCursorLines)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Pnl5)
        Me.Controls.Add(Me.LblMarker4)
        Me.Controls.Add(Me.Pnl4)
        Me.Controls.Add(Me.LblMarker3)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Pnl3)
        Me.Controls.Add(Me.LblMarker2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Pnl2)
        Me.Controls.Add(Me.LblMarker1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl1)
        Me.Controls.Add(Me.Button0)
        Me.Controls.Add(Me.LblGraph)
        Me.Controls.Add(Me.Pnl0)
        Me.Controls.Add(Me.LblGrid)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dlg_Palette"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Palette"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LblGrid As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Pnl0 As System.Windows.Forms.Panel
    Friend WithEvents Button0 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Pnl1 As System.Windows.Forms.Panel
    Friend WithEvents LblGraph As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Pnl2 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Pnl3 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker2 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Pnl4 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker3 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Pnl5 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker4 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Pnl6 As System.Windows.Forms.Panel
    Friend WithEvents LblCursorLines As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Pnl7 As System.Windows.Forms.Panel
    Friend WithEvents LblBackColor As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Pnl8 As System.Windows.Forms.Panel
    Friend WithEvents LblGraphLabels As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Pnl9 As System.Windows.Forms.Panel
    Friend WithEvents LblGraphBkGnd As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Pnl11 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker6 As System.Windows.Forms.Label
    Friend WithEvents Pnl10 As System.Windows.Forms.Panel
    Friend WithEvents LblMarker5 As System.Windows.Forms.Label

End Class
