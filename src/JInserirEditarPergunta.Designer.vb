<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInserirEditarPergunta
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
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdicionaOpcao = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.txtPergunta = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label4 = New Gizmox.WebGUI.Forms.Label()
        Me.cbxSeccao = New Gizmox.WebGUI.Forms.ComboBox()
        Me.txtAdicionaOpcao = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label3 = New Gizmox.WebGUI.Forms.Label()
        Me.gbOpcoes = New Gizmox.WebGUI.Forms.GroupBox()
        Me.dgvOpcoes = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.gbPergunta = New Gizmox.WebGUI.Forms.GroupBox()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.cbRespostaObrigatoria = New Gizmox.WebGUI.Forms.CheckBox()
        Me.cbxTipoDeReposta = New Gizmox.WebGUI.Forms.ComboBox()
        Me.Label5 = New Gizmox.WebGUI.Forms.Label()
        Me.pnlPergunta = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlObrigatoria = New Gizmox.WebGUI.Forms.Panel()
        Me.gbOpcoes.SuspendLayout()
        CType(Me.dgvOpcoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPergunta.SuspendLayout()
        Me.pnlPergunta.SuspendLayout()
        Me.pnlObrigatoria.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(329, 413)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'btnAdicionaOpcao
        '
        Me.btnAdicionaOpcao.BackColor = System.Drawing.Color.White
        Me.btnAdicionaOpcao.CustomTemplate = "BtGravar_Style"
        Me.btnAdicionaOpcao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionaOpcao.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionaOpcao.Location = New System.Drawing.Point(309, 18)
        Me.btnAdicionaOpcao.Name = "btnAdicionaOpcao"
        Me.btnAdicionaOpcao.Size = New System.Drawing.Size(23, 25)
        Me.btnAdicionaOpcao.TabIndex = 0
        Me.btnAdicionaOpcao.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdicionaOpcao, "Gravar")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pergunta"
        '
        'txtPergunta
        '
        Me.txtPergunta.AllowDrag = False
        Me.txtPergunta.Location = New System.Drawing.Point(99, 35)
        Me.txtPergunta.Multiline = True
        Me.txtPergunta.Name = "txtPergunta"
        Me.txtPergunta.Size = New System.Drawing.Size(235, 67)
        Me.txtPergunta.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(55, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Secção"
        '
        'cbxSeccao
        '
        Me.cbxSeccao.AllowDrag = False
        Me.cbxSeccao.FormattingEnabled = True
        Me.cbxSeccao.Location = New System.Drawing.Point(99, 4)
        Me.cbxSeccao.Name = "cbxSeccao"
        Me.cbxSeccao.Size = New System.Drawing.Size(235, 21)
        Me.cbxSeccao.TabIndex = 6
        '
        'txtAdicionaOpcao
        '
        Me.txtAdicionaOpcao.AllowDrag = False
        Me.txtAdicionaOpcao.Location = New System.Drawing.Point(96, 20)
        Me.txtAdicionaOpcao.Name = "txtAdicionaOpcao"
        Me.txtAdicionaOpcao.Size = New System.Drawing.Size(210, 20)
        Me.txtAdicionaOpcao.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Adicionar opção:"
        '
        'gbOpcoes
        '
        Me.gbOpcoes.Controls.Add(Me.btnAdicionaOpcao)
        Me.gbOpcoes.Controls.Add(Me.dgvOpcoes)
        Me.gbOpcoes.Controls.Add(Me.txtAdicionaOpcao)
        Me.gbOpcoes.Controls.Add(Me.Label3)
        Me.gbOpcoes.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.gbOpcoes.Location = New System.Drawing.Point(5, 192)
        Me.gbOpcoes.Name = "gbOpcoes"
        Me.gbOpcoes.Size = New System.Drawing.Size(347, 217)
        Me.gbOpcoes.TabIndex = 7
        Me.gbOpcoes.TabStop = False
        Me.gbOpcoes.Text = "Opções de resposta"
        '
        'dgvOpcoes
        '
        Me.dgvOpcoes.AllowDrag = False
        Me.dgvOpcoes.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOpcoes.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn2})
        Me.dgvOpcoes.Location = New System.Drawing.Point(9, 43)
        Me.dgvOpcoes.Name = "dgvOpcoes"
        Me.dgvOpcoes.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgvOpcoes.Size = New System.Drawing.Size(323, 171)
        Me.dgvOpcoes.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Opção"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = " "
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = " "
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 20
        '
        'gbPergunta
        '
        Me.gbPergunta.Controls.Add(Me.pnlObrigatoria)
        Me.gbPergunta.Controls.Add(Me.pnlPergunta)
        Me.gbPergunta.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.gbPergunta.Location = New System.Drawing.Point(5, 0)
        Me.gbPergunta.Name = "gbPergunta"
        Me.gbPergunta.Size = New System.Drawing.Size(347, 181)
        Me.gbPergunta.TabIndex = 8
        Me.gbPergunta.TabStop = False
        Me.gbPergunta.Text = "Pergunta"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Obrigatória"
        '
        'cbRespostaObrigatoria
        '
        Me.cbRespostaObrigatoria.AutoSize = True
        Me.cbRespostaObrigatoria.Location = New System.Drawing.Point(99, 5)
        Me.cbRespostaObrigatoria.Name = "cbRespostaObrigatoria"
        Me.cbRespostaObrigatoria.Size = New System.Drawing.Size(29, 17)
        Me.cbRespostaObrigatoria.TabIndex = 9
        Me.cbRespostaObrigatoria.Text = " "
        '
        'cbxTipoDeReposta
        '
        Me.cbxTipoDeReposta.AllowDrag = False
        Me.cbxTipoDeReposta.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoDeReposta.FormattingEnabled = True
        Me.cbxTipoDeReposta.Location = New System.Drawing.Point(99, 107)
        Me.cbxTipoDeReposta.Name = "cbxTipoDeReposta"
        Me.cbxTipoDeReposta.Size = New System.Drawing.Size(235, 21)
        Me.cbxTipoDeReposta.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Tipo de resposta"
        '
        'pnlPergunta
        '
        Me.pnlPergunta.Controls.Add(Me.txtPergunta)
        Me.pnlPergunta.Controls.Add(Me.cbxSeccao)
        Me.pnlPergunta.Controls.Add(Me.cbxTipoDeReposta)
        Me.pnlPergunta.Controls.Add(Me.Label4)
        Me.pnlPergunta.Controls.Add(Me.Label5)
        Me.pnlPergunta.Controls.Add(Me.Label1)
        Me.pnlPergunta.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.pnlPergunta.Location = New System.Drawing.Point(3, 17)
        Me.pnlPergunta.Name = "pnlPergunta"
        Me.pnlPergunta.Size = New System.Drawing.Size(341, 134)
        Me.pnlPergunta.TabIndex = 9
        '
        'pnlObrigatoria
        '
        Me.pnlObrigatoria.Controls.Add(Me.cbRespostaObrigatoria)
        Me.pnlObrigatoria.Controls.Add(Me.Label2)
        Me.pnlObrigatoria.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.pnlObrigatoria.Location = New System.Drawing.Point(3, 151)
        Me.pnlObrigatoria.Name = "pnlObrigatoria"
        Me.pnlObrigatoria.Size = New System.Drawing.Size(341, 23)
        Me.pnlObrigatoria.TabIndex = 10
        '
        'JInserirEditarPergunta
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gbPergunta)
        Me.Controls.Add(Me.gbOpcoes)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(356, 447)
        Me.gbOpcoes.ResumeLayout(False)
        CType(Me.dgvOpcoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPergunta.ResumeLayout(False)
        Me.pnlPergunta.ResumeLayout(False)
        Me.pnlObrigatoria.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtPergunta As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents Label4 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxSeccao As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents txtAdicionaOpcao As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents Label3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents gbOpcoes As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents dgvOpcoes As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents gbPergunta As Gizmox.WebGUI.Forms.GroupBox
    Private WithEvents btnAdicionaOpcao As Gizmox.WebGUI.Forms.Button
    Friend WithEvents cbxTipoDeReposta As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents Label5 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbRespostaObrigatoria As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents DataGridViewImageColumn1 As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents pnlObrigatoria As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlPergunta As Gizmox.WebGUI.Forms.Panel
End Class
