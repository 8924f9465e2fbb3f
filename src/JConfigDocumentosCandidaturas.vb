' Shows an editable grid of candidature document names, loaded by PopulateForm from
' ConfigDocumentosService.Get. Adicionar appends a blank row. Clicking the delete column asks for
' confirmation and passes the row index to ApagaLinha. Gravar sends every name to
' ConfigDocumentosService.Save in grid order and closes the form.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.Candidaturas
Imports InovarAlunos.Commons

Public Class JConfigDocumentosCandidaturas

    Public Sub PopulateForm()
        DGCApagar.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.Apagar)
        DGCApagar.ImageLayout = DataGridViewImageCellLayout.Stretch
        DGCApagar.ToolTipText = "Apagar"
        DGCApagar.ValuesAreIcons = True
        DGCApagar.IsExcludedFromColumnChooser = True

        Dim docs = ConfigDocumentosService.Get()

        For Each d In docs
            DGCandidaturas.Rows.Add(d)
            ' The Tag keeps the loaded item, but Gravar reads only the cell text.
            DGCandidaturas.LastRow().Tag = d
        Next

    End Sub


    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click

        Dim documentos = New List(Of String)
        For Each row As DataGridViewRow In DGCandidaturas.Rows
            ' One empty cell aborts the whole save with a warning, so nothing is saved and the
            ' form stays open.
            If row.Cells(DGCDocumento.Index).Value = "" Then MyMsg.W("Existem campo vazios") : Exit Sub
            documentos.Add(row.Cells(DGCDocumento.Index).Value)
        Next

        ConfigDocumentosService.Save(documentos)


        Me.Close()
        Me.Dispose()
        Me.DisposeChildren()

    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        ' The new row starts empty, so Gravar rejects it until a name is typed.
        DGCandidaturas.Rows.Add("")
    End Sub


    Private Sub DGCandidaturas_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGCandidaturas.CellClick
        If DGCandidaturas.SkipCellClick(e) Then Exit Sub

        If e.ColumnIndex <> DGCApagar.Index Then Exit Sub

        ' The clicked row index is handed to ApagaLinha as the callback argument.
        MyMsg.YN("Deseja apagar o registo selecionado", AddressOf ApagaLinha, e.RowIndex)

    End Sub

    Public Sub ApagaLinha(ByVal indexLinha As Integer)

        ' Later rows shift up by one: deleting row 1 of 3 makes old row 2 index 1.
        DGCandidaturas.Rows.RemoveAt(indexLinha)

    End Sub

End Class
