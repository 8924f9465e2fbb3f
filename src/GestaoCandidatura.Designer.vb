<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestaoCandidatura
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim dataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.DGCandidaturas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGCData = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGCNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGCAnoLetivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGCAnoEscolar = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcNome = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcConsultar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.DGCObs = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.DGCCriaIdentificacao = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.DGCScrool = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.cbxFiltraAno = New Gizmox.WebGUI.Forms.ComboBox()
        Me.btnExportarExcel = New Gizmox.WebGUI.Forms.Button()
        Me.btnCorrigirBug = New Gizmox.WebGUI.Forms.Button()
        Me.cbxFiltraAnoLetivo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.BarraImpressoesBasico2 = New EnsinoBasico.BarraImpressoesBasico()
        CType(Me.DGCandidaturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGCandidaturas
        '
        Me.DGCandidaturas.AllowDrag = False
        Me.DGCandidaturas.AllowUserToAddRows = False
        Me.DGCandidaturas.AllowUserToDeleteRows = False
        Me.DGCandidaturas.AllowUserToResizeColumns = False
        Me.DGCandidaturas.AllowUserToResizeRows = False
        dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        dataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1
        Me.DGCandidaturas.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or (Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right)), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGCandidaturas.BackgroundColor = System.Drawing.Color.White
        Me.DGCandidaturas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGCandidaturas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
        Me.DGCandidaturas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        dataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        dataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        dataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGCandidaturas.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2
        Me.DGCandidaturas.ColumnHeadersHeight = 50
        Me.DGCandidaturas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn(8) {Me.DGCData, Me.DGCNumero, Me.DGCAnoLetivo, Me.DGCAnoEscolar, Me.dgcNome, Me.dgcConsultar, Me.DGCObs, Me.DGCCriaIdentificacao, Me.DGCScrool})
        Me.DGCandidaturas.CustomTemplate = "NoAlternatingRows"
        Me.DGCandidaturas.Location = New System.Drawing.Point(0, 70)
        Me.DGCandidaturas.Name = "DGCandidaturas"
        Me.DGCandidaturas.RowHeadersVisible = False
        Me.DGCandidaturas.RowHeadersWidth = 50
        dataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle4.ForeColor = System.Drawing.Color.DimGray
        dataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        dataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGCandidaturas.RowsDefaultCellStyle = dataGridViewCellStyle4
        Me.DGCandidaturas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.Size = New System.Drawing.Size(1001, 481)
        Me.DGCandidaturas.TabIndex = 0
        Me.DGCandidaturas.UseInternalPaging = False
        '
        'DGCData
        '
        Me.DGCData.HeaderText = "Data"
        Me.DGCData.Name = "DGCData"
        Me.DGCData.ReadOnly = True
        Me.DGCData.Width = 60
        '
        'DGCNumero
        '
        Me.DGCNumero.HeaderText = "Nº cand."
        Me.DGCNumero.Name = "DGCNumero"
        Me.DGCNumero.ReadOnly = True
        Me.DGCNumero.Width = 48
        '
        'DGCAnoLetivo
        '
        Me.DGCAnoLetivo.HeaderText = "Ano letivo"
        Me.DGCAnoLetivo.Name = "DGCAnoLetivo"
        Me.DGCAnoLetivo.ReadOnly = True
        Me.DGCAnoLetivo.Width = 48
        '
        'DGCAnoEscolar
        '
        Me.DGCAnoEscolar.HeaderText = "Ano escolar"
        Me.DGCAnoEscolar.Name = "DGCAnoEscolar"
        Me.DGCAnoEscolar.ReadOnly = True
        Me.DGCAnoEscolar.Width = 48
        '
        'dgcNome
        '
        Me.dgcNome.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        dataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        dataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgcNome.DefaultCellStyle = dataGridViewCellStyle3
        Me.dgcNome.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgcNome.HeaderText = "Nome candidato"
        Me.dgcNome.Name = "dgcNome"
        Me.dgcNome.ReadOnly = True
        Me.dgcNome.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        '
        'dgcConsultar
        '
        Me.dgcConsultar.HeaderText = " "
        Me.dgcConsultar.Name = "dgcConsultar"
        Me.dgcConsultar.ReadOnly = True
        Me.dgcConsultar.ToolTipText = "Consultar"
        Me.dgcConsultar.Width = 22
        '
        'DGCObs
        '
        Me.DGCObs.HeaderText = "Obs"
        Me.DGCObs.Name = "DGCObs"
        Me.DGCObs.ReadOnly = True
        Me.DGCObs.ToolTipText = "Observações"
        Me.DGCObs.Width = 25
        '
        'DGCCriaIdentificacao
        '
        Me.DGCCriaIdentificacao.HeaderText = "Ident"
        Me.DGCCriaIdentificacao.Name = "DGCCriaIdentificacao"
        Me.DGCCriaIdentificacao.ReadOnly = True
        Me.DGCCriaIdentificacao.ToolTipText = "Criar identificação"
        Me.DGCCriaIdentificacao.Width = 26
        '
        'DGCScrool
        '
        Me.DGCScrool.HeaderText = " "
        Me.DGCScrool.Name = "DGCScrool"
        Me.DGCScrool.ReadOnly = True
        Me.DGCScrool.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGCScrool.Width = 20
        '
        'cbxFiltraAno
        '
        Me.cbxFiltraAno.AllowDrag = False
        Me.cbxFiltraAno.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxFiltraAno.FormattingEnabled = True
        Me.cbxFiltraAno.Location = New System.Drawing.Point(157, 49)
        Me.cbxFiltraAno.Name = "cbxFiltraAno"
        Me.cbxFiltraAno.Size = New System.Drawing.Size(48, 21)
        Me.cbxFiltraAno.TabIndex = 2
        '
        'btnExportarExcel
        '
        Me.btnExportarExcel.CustomTemplate = "BtExcel_Style"
        Me.btnExportarExcel.Location = New System.Drawing.Point(941, 28)
        Me.btnExportarExcel.Name = "btnExportarExcel"
        Me.btnExportarExcel.Size = New System.Drawing.Size(25, 23)
        Me.btnExportarExcel.TabIndex = 5
        Me.btnExportarExcel.Text = "Button1"
        '
        'btnCorrigirBug
        '
        Me.btnCorrigirBug.BackColor = System.Drawing.Color.White
        Me.btnCorrigirBug.CustomTemplate = "BtGravar_Style"
        Me.btnCorrigirBug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorrigirBug.ForeColor = System.Drawing.Color.Blue
        Me.btnCorrigirBug.Location = New System.Drawing.Point(725, 43)
        Me.btnCorrigirBug.Name = "btnCorrigirBug"
        Me.btnCorrigirBug.Size = New System.Drawing.Size(181, 25)
        Me.btnCorrigirBug.TabIndex = 0
        Me.btnCorrigirBug.Text = "Corrige anos"
        Me.btnCorrigirBug.Visible = False
        '
        'cbxFiltraAnoLetivo
        '
        Me.cbxFiltraAnoLetivo.AllowDrag = False
        Me.cbxFiltraAnoLetivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxFiltraAnoLetivo.FormattingEnabled = True
        Me.cbxFiltraAnoLetivo.Location = New System.Drawing.Point(108, 49)
        Me.cbxFiltraAnoLetivo.Name = "cbxFiltraAnoLetivo"
        Me.cbxFiltraAnoLetivo.Size = New System.Drawing.Size(48, 21)
        Me.cbxFiltraAnoLetivo.TabIndex = 2
        '
        'BarraImpressoesBasico2
        '
        Me.BarraImpressoesBasico2.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.BarraImpressoesBasico2.CustomTemplate = "BarraImpressao"
        Me.BarraImpressoesBasico2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.BarraImpressoesBasico2.Location = New System.Drawing.Point(0, 559)
        Me.BarraImpressoesBasico2.Name = "BarraImpressoesBasico1"
        Me.BarraImpressoesBasico2.Size = New System.Drawing.Size(1001, 23)
        Me.BarraImpressoesBasico2.TabIndex = 2
        '
        'GestaoCandidatura
        '
        Me.Controls.Add(Me.cbxFiltraAnoLetivo)
        Me.Controls.Add(Me.btnCorrigirBug)
        Me.Controls.Add(Me.btnExportarExcel)
        Me.Controls.Add(Me.BarraImpressoesBasico2)
        Me.Controls.Add(Me.cbxFiltraAno)
        Me.Controls.Add(Me.DGCandidaturas)
        Me.Size = New System.Drawing.Size(1001, 582)
        CType(Me.DGCandidaturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DGCandidaturas As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgcNome As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCNumero As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCScrool As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbxFiltraAno As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents DGCAnoEscolar As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCObs As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents DGCCriaIdentificacao As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgcConsultar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents BarraImpressoesBasico2 As EnsinoBasico.BarraImpressoesBasico
    Friend WithEvents btnExportarExcel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnCorrigirBug As Gizmox.WebGUI.Forms.Button
    Friend WithEvents DGCData As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCAnoLetivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbxFiltraAnoLetivo As Gizmox.WebGUI.Forms.ComboBox
End Class
