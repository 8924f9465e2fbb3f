<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JRegistarDocumentosEntregues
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button
        Me.DGCandidaturas = New Gizmox.WebGUI.Forms.DataGridView
        Me.DGCDocumento = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.DGCEntregue = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
        Me.dgcsc = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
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
        'DGCandidaturas
        '
        Me.DGCandidaturas.AllowDrag = False
        Me.DGCandidaturas.AllowUserToAddRows = False
        Me.DGCandidaturas.AllowUserToDeleteRows = False
        Me.DGCandidaturas.AllowUserToResizeColumns = False
        Me.DGCandidaturas.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGCandidaturas.BackgroundColor = System.Drawing.Color.White
        Me.DGCandidaturas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGCandidaturas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGCandidaturas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGCandidaturas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGCandidaturas.ColumnHeadersHeight = 20
        Me.DGCandidaturas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DGCDocumento, Me.DGCEntregue, Me.dgcsc})
        Me.DGCandidaturas.CustomTemplate = "NoAlternatingRows"
        Me.DGCandidaturas.Location = New System.Drawing.Point(9, 21)
        Me.DGCandidaturas.Name = "DGCandidaturas"
        Me.DGCandidaturas.RowHeadersVisible = False
        Me.DGCandidaturas.RowHeadersWidth = 20
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGCandidaturas.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGCandidaturas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGCandidaturas.Size = New System.Drawing.Size(332, 156)
        Me.DGCandidaturas.TabIndex = 0
        Me.DGCandidaturas.UseInternalPaging = False
        '
        'DGCDocumento
        '
        Me.DGCDocumento.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCDocumento.HeaderText = "Documento"
        Me.DGCDocumento.Name = "DGCDocumento"
        '
        'DGCEntregue
        '
        Me.DGCEntregue.HeaderText = " "
        Me.DGCEntregue.Name = "DGCEntregue"
        Me.DGCEntregue.Width = 20
        '
        'dgcsc
        '
        Me.dgcsc.HeaderText = " "
        Me.dgcsc.Name = "dgcsc"
        Me.dgcsc.Width = 20
        '
        'JRegistarDocumentosEntregues
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.DGCandidaturas)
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
    Private WithEvents DGCandidaturas As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents DGCDocumento As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcsc As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGCEntregue As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
End Class
