Imports Gizmox.WebGUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomControlComboBox
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblLegenda = New Gizmox.WebGUI.Forms.Label()
        Me.cbxValor = New Gizmox.WebGUI.Forms.ComboBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblLegenda)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbxValor)
        Me.FlowLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(597, 25)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'lblLegenda
        '
        Me.lblLegenda.Location = New System.Drawing.Point(0, 0)
        Me.lblLegenda.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 2, 0)
        Me.lblLegenda.Name = "lblLegenda"
        Me.lblLegenda.Size = New System.Drawing.Size(200, 25)
        Me.lblLegenda.TabIndex = 0
        Me.lblLegenda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbxValor
        '
        Me.cbxValor.AllowDrag = False
        Me.cbxValor.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cbxValor.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxValor.FormattingEnabled = True
        Me.cbxValor.Location = New System.Drawing.Point(202, 0)
        Me.cbxValor.Name = "cbxValor"
        Me.cbxValor.Size = New System.Drawing.Size(391, 21)
        Me.cbxValor.TabIndex = 0
        '
        'CustomControlComboBox
        '
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Size = New System.Drawing.Size(597, 25)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblLegenda As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxValor As Gizmox.WebGUI.Forms.ComboBox

End Class
