' Lets the user tick which configured documents were delivered: PopulateForm lists each configured
' document, ticked when the given list holds it, and saving raises AlterouDocumentosApresentados
' with the ticked names, then closes and disposes the form.
Imports InovarServices
Imports Gizmox.WebGUI.Forms
Public Class JRegistarDocumentosEntregues
    Inherits InovarMais.Core.Web.FormBase

    Public Event AlterouDocumentosApresentados(ByVal documentos As List(Of String))

    Private documentos As New List(Of String)

    Sub PopulateForm(ByVal documentosApresentados As List(Of String))
        ' The field refers to the caller's list, but saving builds a new local list rather than
        ' changing it.
        documentos = documentosApresentados

        Dim existentes As List(Of String)
        existentes = Candidaturas.ConfigDocumentosService.Get

        For Each Documento As String In existentes
            ' Names in the given list that are not configured get no row, so saving drops them.
            Dim entregue As Boolean = documentos.Contains(Documento)
            DGCandidaturas.Rows.Add(Documento, entregue)
            DGCandidaturas.LastRow.Tag = Documento
        Next
    End Sub

    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim documentos As New List(Of String)
        For Each linha As DataGridViewRow In DGCandidaturas.Rows
            If CBool(linha.Cells(DGCEntregue.Index).Value) Then
                documentos.Add(linha.Cells(Me.DGCDocumento.Index).Value.ToString)
            End If
        Next
        RaiseEvent AlterouDocumentosApresentados(documentos)
        Me.Close()
        Me.Dispose()
        UiExtensions.DisposeChildren(Me)
    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DGCandidaturas.Rows.Add("")
    End Sub
End Class
