<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestaoFormularioDeCandidatura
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
        Me.colCategoria = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colLegenda = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colOpcoes = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ColumnHeader3 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colApagar = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.lvConfig = New Gizmox.WebGUI.Forms.ListView()
        Me.btnAdicionarPergunta = New Gizmox.WebGUI.Forms.Button()
        Me.btnPreview = New Gizmox.WebGUI.Forms.Button()
        Me.btnConfigEmail = New Gizmox.WebGUI.Forms.Button()
        Me.btnDocumentos = New Gizmox.WebGUI.Forms.Button()
        Me.ColumnHeader2 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ContextMenu1 = New Gizmox.WebGUI.Forms.ContextMenu()
        Me.miSubirSeccao = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miDescerSeccao = New Gizmox.WebGUI.Forms.MenuItem()
        Me.MenuItem4 = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miSubirLegenda = New Gizmox.WebGUI.Forms.MenuItem()
        Me.miDescerLegenda = New Gizmox.WebGUI.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'colCategoria
        '
        Me.colCategoria.Image = Nothing
        Me.colCategoria.Text = "Secção"
        Me.colCategoria.Width = 240
        '
        'colLegenda
        '
        Me.colLegenda.Image = Nothing
        Me.colLegenda.Text = "Legenda"
        Me.colLegenda.Width = 358
        '
        'colOpcoes
        '
        Me.colOpcoes.Image = Nothing
        Me.colOpcoes.Text = "Opções"
        Me.colOpcoes.Width = 270
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Image = Nothing
        Me.ColumnHeader3.Text = "Ativo"
        Me.ColumnHeader3.Type = CType(4, Gizmox.WebGUI.Forms.ListViewColumnType)
        Me.ColumnHeader3.Width = 38
        '
        'colApagar
        '
        Me.colApagar.Image = Nothing
        Me.colApagar.Text = ""
        Me.colApagar.Type = CType(4, Gizmox.WebGUI.Forms.ListViewColumnType)
        Me.colApagar.Width = 24
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Image = Nothing
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Type = CType(3, Gizmox.WebGUI.Forms.ListViewColumnType)
        Me.ColumnHeader1.Width = 30
        '
        'lvConfig
        '
        Me.lvConfig.AllowDrop = True
        Me.lvConfig.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lvConfig.AutoGenerateColumns = True
        Me.lvConfig.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer)))
        Me.lvConfig.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.lvConfig.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.colCategoria, Me.colLegenda, Me.colOpcoes, Me.ColumnHeader3, Me.ColumnHeader2, Me.colApagar, Me.ColumnHeader1})
        Me.lvConfig.CustomTemplate = "NoStyler"
        Me.lvConfig.DataMember = Nothing
        Me.lvConfig.FullRowSelect = True
        Me.lvConfig.HeaderStyle = Gizmox.WebGUI.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvConfig.ItemsPerPage = 20
        Me.lvConfig.Location = New System.Drawing.Point(2, 51)
        Me.lvConfig.MultiSelect = False
        Me.lvConfig.Name = "lvConfig"
        Me.lvConfig.SelectOnRightClick = True
        Me.lvConfig.ShowItemToolTips = True
        Me.lvConfig.Size = New System.Drawing.Size(994, 433)
        Me.lvConfig.TabIndex = 0
        '
        'btnAdicionarPergunta
        '
        Me.btnAdicionarPergunta.BackColor = System.Drawing.Color.White
        Me.btnAdicionarPergunta.CustomStyle = "F"
        Me.btnAdicionarPergunta.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnAdicionarPergunta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionarPergunta.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionarPergunta.Location = New System.Drawing.Point(9, 23)
        Me.btnAdicionarPergunta.Name = "btnAdicionarPergunta"
        Me.btnAdicionarPergunta.Size = New System.Drawing.Size(143, 23)
        Me.btnAdicionarPergunta.TabIndex = 1
        Me.btnAdicionarPergunta.Text = "Adicionar pergunta"
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.White
        Me.btnPreview.CustomStyle = "F"
        Me.btnPreview.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.ForeColor = System.Drawing.Color.Blue
        Me.btnPreview.Location = New System.Drawing.Point(170, 23)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(143, 23)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Pré visualizar"
        '
        'btnConfigEmail
        '
        Me.btnConfigEmail.BackColor = System.Drawing.Color.White
        Me.btnConfigEmail.CustomStyle = "F"
        Me.btnConfigEmail.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnConfigEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfigEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnConfigEmail.Location = New System.Drawing.Point(694, 23)
        Me.btnConfigEmail.Name = "btnConfigEmail"
        Me.btnConfigEmail.Size = New System.Drawing.Size(111, 23)
        Me.btnConfigEmail.TabIndex = 1
        Me.btnConfigEmail.Text = "Destinatários"
        Me.btnConfigEmail.Visible = False
        '
        'btnDocumentos
        '
        Me.btnDocumentos.BackColor = System.Drawing.Color.White
        Me.btnDocumentos.CustomStyle = "F"
        Me.btnDocumentos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnDocumentos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocumentos.ForeColor = System.Drawing.Color.Blue
        Me.btnDocumentos.Location = New System.Drawing.Point(822, 23)
        Me.btnDocumentos.Name = "btnDocumentos"
        Me.btnDocumentos.Size = New System.Drawing.Size(111, 23)
        Me.btnDocumentos.TabIndex = 1
        Me.btnDocumentos.Text = "Documentos"
        Me.btnDocumentos.Visible = False
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Image = Nothing
        Me.ColumnHeader2.Text = "Obrigatória"
        Me.ColumnHeader2.Type = CType(4, Gizmox.WebGUI.Forms.ListViewColumnType)
        Me.ColumnHeader2.Width = 75
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New Gizmox.WebGUI.Forms.MenuItem() {Me.miSubirSeccao, Me.miDescerSeccao, Me.MenuItem4, Me.miSubirLegenda, Me.miDescerLegenda})
        '
        'miSubirSeccao
        '
        Me.miSubirSeccao.Index = 0
        Me.miSubirSeccao.Text = "Subir secção"
        '
        'miDescerSeccao
        '
        Me.miDescerSeccao.Index = 1
        Me.miDescerSeccao.Text = "Descer secção"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'miSubirLegenda
        '
        Me.miSubirLegenda.Index = 3
        Me.miSubirLegenda.Text = "Subir pergunta"
        '
        'miDescerLegenda
        '
        Me.miDescerLegenda.Index = 4
        Me.miDescerLegenda.Text = "Descer pergunta"
        '
        'GestaoFormularioDeCandidatura
        '
        Me.Controls.Add(Me.btnDocumentos)
        Me.Controls.Add(Me.btnConfigEmail)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnAdicionarPergunta)
        Me.Controls.Add(Me.lvConfig)
        Me.Size = New System.Drawing.Size(1000, 505)
        Me.Text = "GestaoFormularioDeCandidatura"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents colCategoria As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colLegenda As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colOpcoes As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colApagar As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents lvConfig As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents btnAdicionarPergunta As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnPreview As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnConfigEmail As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnDocumentos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ColumnHeader2 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ContextMenu1 As Gizmox.WebGUI.Forms.ContextMenu
    Friend WithEvents miSubirSeccao As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miDescerSeccao As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents MenuItem4 As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miSubirLegenda As Gizmox.WebGUI.Forms.MenuItem
    Friend WithEvents miDescerLegenda As Gizmox.WebGUI.Forms.MenuItem
End Class
