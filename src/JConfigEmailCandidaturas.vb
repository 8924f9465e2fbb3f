' Lets the user edit the list of candidature e-mail settings, each a name and an e-mail address,
' in a grid that is loaded from ConfigEmailsService and written back in a single save. Each grid
' row keeps its ConfigEmailsCandidaturas object in its Tag. Rows that are loaded or added carry
' such an object, and saving copies the cell values back into those objects. Deleting a row asks
' the user first and then calls ApagaLinha with the clicked row index.
Imports InovarMais.Core.Web
Imports InovarServices.Candidaturas
Imports InovarServices.Candidaturas.Models
Imports InovarAlunos.EmbeddedResources
Imports InovarAlunos.Commons.Utils
Imports InovarServices
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms

Public Class JConfigEmailCandidaturas
    Inherits FormBase

    Public Sub PopulateForm()
        DGCApagar.Image = MyResources.GetIcon(MyResourcesIcons.delete_icon)
        DGCApagar.ImageLayout = DataGridViewImageCellLayout.Stretch
        DGCApagar.ToolTipText = "Apagar"
        DGCApagar.ValuesAreIcons = True
        DGCApagar.IsExcludedFromColumnChooser = True
        Dim lista As List(Of ConfigEmailsCandidaturas) = ConfigEmailsService.Get()

        For Each cand As ConfigEmailsCandidaturas In lista
            DGCandidaturas.Rows.Add(cand.Nome, cand.Email)
            ' Keeps the loaded object on the row, so saving updates this same object instead of
            ' building a new one.
            DGCandidaturas.LastRow.Tag = cand
        Next
    End Sub


    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim listConfigEmails As List(Of ConfigEmailsCandidaturas) = New List(Of ConfigEmailsCandidaturas)
        Dim novoConfigEmail As ConfigEmailsCandidaturas
        For Each linha As DataGridViewRow In DGCandidaturas.Rows
            ' One row with an empty name or e-mail stops the whole save, so nothing is written and
            ' the form stays open.
            If linha.Cells(DGCNome.Index).Value = "" OrElse linha.Cells(DGCEmail.Index).Value = "" Then
                MyMsg.W("Existem campo vazios")
                Exit Sub
            End If
            novoConfigEmail = TryCast(linha.Tag, ConfigEmailsCandidaturas)
            novoConfigEmail.Nome = linha.Cells(DGCNome.Index).Value
            novoConfigEmail.Email = linha.Cells(DGCEmail.Index).Value
            listConfigEmails.Add(novoConfigEmail)
        Next
        ' The list holds only the rows still in the grid, so rows removed through ApagaLinha are
        ' not in it.
        ConfigEmailsService.Save(listConfigEmails)
        Me.Close()
        Me.Dispose()
        Me.DisposeChildren()
    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        Dim config As New ConfigEmailsCandidaturas
        config.Nome = ""
        config.Email = ""
        DGCandidaturas.Rows.Add(config.Nome, config.Email)
        ' A blank object is tagged just like a loaded row, so saving it before the cells are
        ' filled fails the empty-field check.
        DGCandidaturas.LastRow.Tag = config
    End Sub

    '/ Eventos Grelha
    Private Sub DGCandidaturas_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGCandidaturas.CellClick
        If DGCandidaturas.SkipCellClick(e) Then Exit Sub
        ' Clicks in any other column are ignored.
        If e.ColumnIndex <> DGCApagar.Index Then Exit Sub
        ' The clicked row index is passed along with ApagaLinha as the argument it later receives.
        MyMsg.YN("Deseja apagar o registo selecionado", AddressOf Me.ApagaLinha, e.RowIndex)
    End Sub

    Public Sub ApagaLinha(ByVal indexLinha As Integer)
        Me.DGCandidaturas.Rows.RemoveAt(indexLinha)
    End Sub

End Class
