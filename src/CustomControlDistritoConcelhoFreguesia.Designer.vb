<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomControlDistritoConcelhoFreguesia
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel2 = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxDistrito = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblDistrito = New Gizmox.WebGUI.Forms.Label()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxConcelho = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblConcelho = New Gizmox.WebGUI.Forms.Label()
        Me.Panel3 = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxFreguesia = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblFreguesia = New Gizmox.WebGUI.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(597, 7)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cbxDistrito)
        Me.Panel2.Controls.Add(Me.lblDistrito)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(597, 25)
        Me.Panel2.TabIndex = 0
        '
        'cbxDistrito
        '
        Me.cbxDistrito.AllowDrag = False
        Me.cbxDistrito.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.cbxDistrito.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxDistrito.FormattingEnabled = True
        Me.cbxDistrito.Location = New System.Drawing.Point(202, 0)
        Me.cbxDistrito.Name = "cbxDistrito"
        Me.cbxDistrito.Size = New System.Drawing.Size(391, 21)
        Me.cbxDistrito.TabIndex = 0
        '
        'lblDistrito
        '
        Me.lblDistrito.Location = New System.Drawing.Point(0, 0)
        Me.lblDistrito.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 2, 0)
        Me.lblDistrito.Name = "lblDistrito"
        Me.lblDistrito.Size = New System.Drawing.Size(200, 21)
        Me.lblDistrito.TabIndex = 0
        Me.lblDistrito.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbxConcelho)
        Me.Panel1.Controls.Add(Me.lblConcelho)
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 25)
        Me.Panel1.TabIndex = 0
        '
        'cbxConcelho
        '
        Me.cbxConcelho.AllowDrag = False
        Me.cbxConcelho.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.cbxConcelho.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxConcelho.FormattingEnabled = True
        Me.cbxConcelho.Location = New System.Drawing.Point(202, 0)
        Me.cbxConcelho.Name = "cbxConcelho"
        Me.cbxConcelho.Size = New System.Drawing.Size(391, 21)
        Me.cbxConcelho.TabIndex = 0
        '
        'lblConcelho
        '
        Me.lblConcelho.Location = New System.Drawing.Point(0, 0)
        Me.lblConcelho.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 2, 0)
        Me.lblConcelho.Name = "lblConcelho"
        Me.lblConcelho.Size = New System.Drawing.Size(200, 21)
        Me.lblConcelho.TabIndex = 0
        Me.lblConcelho.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cbxFreguesia)
        Me.Panel3.Controls.Add(Me.lblFreguesia)
        Me.Panel3.Location = New System.Drawing.Point(0, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(597, 25)
        Me.Panel3.TabIndex = 0
        '
        'cbxFreguesia
        '
        Me.cbxFreguesia.AllowDrag = False
        Me.cbxFreguesia.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.cbxFreguesia.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxFreguesia.FormattingEnabled = True
        Me.cbxFreguesia.Location = New System.Drawing.Point(202, 0)
        Me.cbxFreguesia.Name = "cbxFreguesia"
        Me.cbxFreguesia.Size = New System.Drawing.Size(391, 21)
        Me.cbxFreguesia.TabIndex = 0
        '
        'lblFreguesia
        '
        Me.lblFreguesia.Location = New System.Drawing.Point(0, 0)
        Me.lblFreguesia.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 2, 0)
        Me.lblFreguesia.Name = "lblFreguesia"
        Me.lblFreguesia.Size = New System.Drawing.Size(200, 21)
        Me.lblFreguesia.TabIndex = 0
        Me.lblFreguesia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CustomControlDistritoConcelhoFreguesia
        '
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Size = New System.Drawing.Size(597, 75)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents cbxFreguesia As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents lblFreguesia As Gizmox.WebGUI.Forms.Label
	Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents cbxConcelho As Gizmox.WebGUI.Forms.ComboBox
	Friend WithEvents lblConcelho As Gizmox.WebGUI.Forms.Label
	Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents cbxDistrito As Gizmox.WebGUI.Forms.ComboBox
	Friend WithEvents lblDistrito As Gizmox.WebGUI.Forms.Label
End Class
