<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dlg_Stock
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LstStock = New System.Windows.Forms.ListBox()
        Me.BtnStore = New System.Windows.Forms.Button()
        Me.BtnLoad = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.Close_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LstStock
        '
        Me.LstStock.Location = New System.Drawing.Point(12, 12)
        Me.LstStock.Name = "LstStock"
        Me.LstStock.Size = New System.Drawing.Size(360, 212)
        Me.LstStock.TabIndex = 0
        '
        'BtnStore
        '
        Me.BtnStore.Location = New System.Drawing.Point(12, 232)
        Me.BtnStore.Name = "BtnStore"
        Me.BtnStore.Size = New System.Drawing.Size(84, 28)
        Me.BtnStore.TabIndex = 1
        Me.BtnStore.Text = "Store"
        '
        'BtnLoad
        '
        Me.BtnLoad.Location = New System.Drawing.Point(104, 232)
        Me.BtnLoad.Name = "BtnLoad"
        Me.BtnLoad.Size = New System.Drawing.Size(84, 28)
        Me.BtnLoad.TabIndex = 2
        Me.BtnLoad.Text = "Load"
        '
        'BtnDelete
        '
        Me.BtnDelete.Location = New System.Drawing.Point(196, 232)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(84, 28)
        Me.BtnDelete.TabIndex = 3
        Me.BtnDelete.Text = "Delete"
        '
        'Close_Button
        '
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.Location = New System.Drawing.Point(288, 232)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(84, 28)
        Me.Close_Button.TabIndex = 4
        Me.Close_Button.Text = "Close"
        '
        'Dlg_Stock
        '
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(384, 272)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.BtnLoad)
        Me.Controls.Add(Me.BtnStore)
        Me.Controls.Add(Me.LstStock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dlg_Stock"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LstStock As System.Windows.Forms.ListBox
    Friend WithEvents BtnStore As System.Windows.Forms.Button
    Friend WithEvents BtnLoad As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
End Class
