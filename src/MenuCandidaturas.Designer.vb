<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenuCandidaturas
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.TabControl1 = New Gizmox.WebGUI.Forms.TabControl()
        Me.TabPageQuestionarios = New Gizmox.WebGUI.Forms.TabPage()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.TabPageCandidaturas = New Gizmox.WebGUI.Forms.TabPage()
        Me.GestaoFormularioDeCandidatura1 = New GestaoFormularioDeCandidatura()
        Me.GestaoCandidatura1 = New GestaoCandidatura()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageQuestionarios.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPageCandidaturas.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageQuestionarios)
        Me.TabControl1.Controls.Add(Me.TabPageCandidaturas)
        Me.TabControl1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1000, 696)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageQuestionarios
        '
        Me.TabPageQuestionarios.Controls.Add(Me.Panel1)
        Me.TabPageQuestionarios.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabPageQuestionarios.Location = New System.Drawing.Point(0, 0)
        Me.TabPageQuestionarios.Name = "TabPageQuestionarios"
        Me.TabPageQuestionarios.Size = New System.Drawing.Size(992, 670)
        Me.TabPageQuestionarios.TabIndex = 0
        Me.TabPageQuestionarios.Text = "Questionários de candidatura"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GestaoFormularioDeCandidatura1)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 670)
        Me.Panel1.TabIndex = 0
        '
        'TabPageCandidaturas
        '
        Me.TabPageCandidaturas.Controls.Add(Me.GestaoCandidatura1)
        Me.TabPageCandidaturas.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabPageCandidaturas.Location = New System.Drawing.Point(4, 22)
        Me.TabPageCandidaturas.Name = "TabPageCandidaturas"
        Me.TabPageCandidaturas.Size = New System.Drawing.Size(992, 670)
        Me.TabPageCandidaturas.TabIndex = 1
        Me.TabPageCandidaturas.Text = "Candidaturas"
        '
        'GestaoFormularioDeCandidatura1
        '
        Me.GestaoFormularioDeCandidatura1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.Inherit
        Me.GestaoFormularioDeCandidatura1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.GestaoFormularioDeCandidatura1.Location = New System.Drawing.Point(0, 0)
        Me.GestaoFormularioDeCandidatura1.Name = "GestaoFormularioDeCandidatura1"
        Me.GestaoFormularioDeCandidatura1.Size = New System.Drawing.Size(992, 670)
        Me.GestaoFormularioDeCandidatura1.TabIndex = 0
        Me.GestaoFormularioDeCandidatura1.Text = "GestaoFormularioDeCandidatura"
        '
        'GestaoCandidatura1
        '
        Me.GestaoCandidatura1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.GestaoCandidatura1.Location = New System.Drawing.Point(0, 0)
        Me.GestaoCandidatura1.Name = "GestaoCandidatura1"
        Me.GestaoCandidatura1.Size = New System.Drawing.Size(992, 670)
        Me.GestaoCandidatura1.TabIndex = 0
        '
        'MenuCandidaturas
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Size = New System.Drawing.Size(1000, 696)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageQuestionarios.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPageCandidaturas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As Gizmox.WebGUI.Forms.TabControl
    Friend WithEvents TabPageCandidaturas As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents TabPageQuestionarios As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents GestaoFormularioDeCandidatura1 As GestaoFormularioDeCandidatura
    Friend WithEvents GestaoCandidatura1 As GestaoCandidatura

End Class
