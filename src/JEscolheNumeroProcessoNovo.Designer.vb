<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEscolheNumeroProcessoNovo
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
    Private Sub InitializeComponent()
        Me.txtProcesso = New Gizmox.WebGUI.Forms.TextBox()
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Dim Label31 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label31
        '
        Label31.CustomTemplate = "TemporarioLegendasProcesso"
        Label31.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label31.ForeColor = System.Drawing.Color.Blue
        Label31.Location = New System.Drawing.Point(10, 13)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(54, 23)
        Label31.TabIndex = 0
        Label31.Text = "Processo"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProcesso
        '
        Me.txtProcesso.AllowDrag = False
        Me.txtProcesso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtProcesso.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtProcesso.CustomTemplate = "TemporarioTextBoxProcesso"
        Me.txtProcesso.ForeColor = System.Drawing.Color.DimGray
        Me.txtProcesso.Location = New System.Drawing.Point(70, 14)
        Me.txtProcesso.Margin = New Gizmox.WebGUI.Forms.Padding(0)
        Me.txtProcesso.Name = "txtProcesso"
        Me.txtProcesso.Size = New System.Drawing.Size(113, 21)
        Me.txtProcesso.TabIndex = 0
        Me.txtProcesso.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'btGravar
        '
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomStyle = "F"
        Me.btGravar.CustomTemplate = "AlertGravarGrande"
        Me.btGravar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(193, 10)
        Me.btGravar.Margin = New Gizmox.WebGUI.Forms.Padding(0, 1, 0, 1)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(72, 29)
        Me.btGravar.TabIndex = 1
        Me.btGravar.Text = "G"
        '
        'JEscolheNumeroProcessoNovo
        '
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.txtProcesso)
        Me.Controls.Add(Label31)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedDialog
        Me.Size = New System.Drawing.Size(277, 50)
        Me.Text = "Atribuir número de processo ao aluno"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents txtProcesso As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btGravar As Gizmox.WebGUI.Forms.Button
End Class
