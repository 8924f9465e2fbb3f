<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigDocumentosCandidaturas
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the web Form Designer
    'It can be modified using the web form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdicionar = New Gizmox.WebGUI.Forms.Button()
        Me.DGCandidaturas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGCDocumento = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGCApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgcsc = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGCandidaturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(318, 190)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'btnAdicionar
        '
        Me.btnAdicionar.BackColor = System.Drawing.Color.White
        Me.btnAdicionar.CustomTemplate = " "
        Me.btnAdicionar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionar.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionar.Location = New System.Drawing.Point(9, 8)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(86, 25)
        Me.btnAdicionar.TabIndex = 0
        Me.btnAdicionar.Text = "Adicionar"
        Me.ToolTip1.SetToolTip(Me.btnAdicionar, "Adicionar")
        '
        'DGCandidaturas
        '
        Me.DGCandidaturas.AllowDrag = False
        Me.DGCandidaturas.AllowUserToAddRows = False
        Me.DGCandidaturas.AllowUserToDeleteRows = False
        Me.DGCandidaturas.AllowUserToResizeColumns = False
        Me.DGCandidaturas.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGCandidaturas.BackgroundColor = System.Drawing.Color.White
        Me.DGCandidaturas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGCandidaturas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.DGCandidaturas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGCandidaturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGCandidaturas.ColumnHeadersHeight = 20
        Me.DGCandidaturas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DGCDocumento, Me.DGCApagar, Me.dgcsc})
        Me.DGCandidaturas.CustomTemplate = "NoAlternatingRows"
        Me.DGCandidaturas.Location = New System.Drawing.Point(9, 35)
        Me.DGCandidaturas.Name = "DGCandidaturas"
        Me.DGCandidaturas.RowHeadersVisible = False
        Me.DGCandidaturas.RowHeadersWidth = 20
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGCandidaturas.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGCandidaturas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.Size = New System.Drawing.Size(332, 142)
        Me.DGCandidaturas.TabIndex = 0
        Me.DGCandidaturas.UseInternalPaging = False
        '
        'DGCDocumento
        '
        Me.DGCDocumento.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCDocumento.HeaderText = "Documento"
        Me.DGCDocumento.Name = "DGCDocumento"
        '
        'DGCApagar
        '
        Me.DGCApagar.HeaderText = " "
        Me.DGCApagar.Name = "DGCApagar"
        Me.DGCApagar.Width = 20
        '
        'dgcsc
        '
        Me.dgcsc.HeaderText = " "
        Me.dgcsc.Name = "dgcsc"
        Me.dgcsc.Width = 20
        '
        'JConfigDocumentosCandidaturas
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.DGCandidaturas)
        Me.Controls.Add(Me.btnAdicionar)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(351, 224)
        Me.Text = " DOCUMENTOS A ENTREGAR"
        CType(Me.DGCandidaturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdicionar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGCandidaturas As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents DGCDocumento As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgcsc As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
