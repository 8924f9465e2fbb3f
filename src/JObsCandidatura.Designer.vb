<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JObsCandidatura
    Inherits InovarMais.Core.Web.FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Criador de Formulários do Windows
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado com o uso do Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.txt = New Gizmox.WebGUI.Forms.TextBox
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.AllowDrag = False
        Me.txt.Location = New System.Drawing.Point(12, 14)
        Me.txt.Multiline = True
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(506, 145)
        Me.txt.TabIndex = 0
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(495, 164)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'JObsCandidatura
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.txt)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(532, 197)
        Me.Text = " "
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents txt As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
End Class
