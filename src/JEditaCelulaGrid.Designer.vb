<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditaCelulaGrid
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.txtValor = New Gizmox.WebGUI.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtValor
        '
        Me.txtValor.AllowDrag = False
        Me.txtValor.Location = New System.Drawing.Point(38, 24)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(147, 20)
        Me.txtValor.TabIndex = 0
        '
        'JEditaCelulaGrid
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtValor)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(216, 67)
        Me.Text = " "
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents txtValor As Gizmox.WebGUI.Forms.TextBox
End Class
