<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WinSpectrum_III
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' The dialogs it owns go first; Mono would finalize them at shutdown, after their owners.
            If disposing Then
                My.Forms.Dlg_Stock = Nothing
                If dlgFreq IsNot Nothing Then dlgFreq.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PnlTop = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnScan = New System.Windows.Forms.Button()
        Me.BtnFreq = New System.Windows.Forms.Button()
        Me.BtnMarkers = New System.Windows.Forms.Button()
        Me.BtnPalette = New System.Windows.Forms.Button()
        Me.BtnView = New System.Windows.Forms.Button()
        Me.LblSeconds = New System.Windows.Forms.Label()
        Me.lblCoordenadas = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox0 = New System.Windows.Forms.PictureBox()
        Me.MiControl1 = New System.Windows.Forms.PictureBox()
        Me.PnlTop.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlTop
        '
        Me.PnlTop.Controls.Add(Me.BtnScan)
        Me.PnlTop.Controls.Add(Me.BtnFreq)
        Me.PnlTop.Controls.Add(Me.BtnMarkers)
        Me.PnlTop.Controls.Add(Me.BtnPalette)
        Me.PnlTop.Controls.Add(Me.BtnView)
        Me.PnlTop.Controls.Add(Me.LblSeconds)
        Me.PnlTop.Controls.Add(Me.lblCoordenadas)
        Me.PnlTop.AutoSize = True
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop.Name = "PnlTop"
        Me.PnlTop.Size = New System.Drawing.Size(900, 34)
        Me.PnlTop.TabIndex = 0
        '
        'BtnScan
        '
        Me.BtnScan.Name = "BtnScan"
        Me.BtnScan.Size = New System.Drawing.Size(100, 26)
        Me.BtnScan.TabIndex = 0
        Me.BtnScan.Text = "Scan"
        '
        'BtnFreq
        '
        Me.BtnFreq.Name = "BtnFreq"
        Me.BtnFreq.Size = New System.Drawing.Size(100, 26)
        Me.BtnFreq.TabIndex = 1
        Me.BtnFreq.Text = "Frequency"
        '
        'BtnMarkers
        '
        Me.BtnMarkers.Name = "BtnMarkers"
        Me.BtnMarkers.Size = New System.Drawing.Size(100, 26)
        Me.BtnMarkers.TabIndex = 2
        Me.BtnMarkers.Text = "Markers"
        '
        'BtnPalette
        '
        Me.BtnPalette.Name = "BtnPalette"
        Me.BtnPalette.Size = New System.Drawing.Size(100, 26)
        Me.BtnPalette.TabIndex = 3
        Me.BtnPalette.Text = "Palette"
        '
        'BtnView
        '
        Me.BtnView.Name = "BtnView"
        Me.BtnView.Size = New System.Drawing.Size(100, 26)
        Me.BtnView.TabIndex = 4
        Me.BtnView.Text = "Waterfall"
        '
        'LblSeconds
        '
        Me.LblSeconds.Margin = New System.Windows.Forms.Padding(8, 8, 3, 0)
        Me.LblSeconds.Name = "LblSeconds"
        Me.LblSeconds.Size = New System.Drawing.Size(200, 20)
        Me.LblSeconds.TabIndex = 5
        '
        'lblCoordenadas
        '
        Me.lblCoordenadas.Margin = New System.Windows.Forms.Padding(8, 8, 3, 0)
        Me.lblCoordenadas.Name = "lblCoordenadas"
        Me.lblCoordenadas.Size = New System.Drawing.Size(220, 20)
        Me.lblCoordenadas.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.MiControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 626)
        Me.SplitContainer1.SplitterDistance = 460
        Me.SplitContainer1.TabIndex = 1
        '
        'PictureBox0
        '
        Me.PictureBox0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox0.Name = "PictureBox0"
        Me.PictureBox0.TabStop = False
        '
        'MiControl1
        '
        Me.MiControl1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.MiControl1.Size = New System.Drawing.Size(710, 162)
        Me.MiControl1.Name = "MiControl1"
        Me.MiControl1.TabStop = False
        '
        'WinSpectrum_III
        '
        Me.ClientSize = New System.Drawing.Size(900, 660)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PnlTop)
        Me.MinimumSize = New System.Drawing.Size(1000, 640)
        Me.Name = "WinSpectrum_III"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "WinSpectrum III"
        Me.PnlTop.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PnlTop As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnScan As System.Windows.Forms.Button
    Friend WithEvents BtnFreq As System.Windows.Forms.Button
    Friend WithEvents BtnMarkers As System.Windows.Forms.Button
    Friend WithEvents BtnPalette As System.Windows.Forms.Button
    Friend WithEvents BtnView As System.Windows.Forms.Button
    Friend WithEvents LblSeconds As System.Windows.Forms.Label
    Friend WithEvents lblCoordenadas As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox0 As System.Windows.Forms.PictureBox
    Friend WithEvents MiControl1 As System.Windows.Forms.PictureBox
End Class
