' Edits one text value for a row: PopulateForm stores the row and text, and saving raises
' InserirValor with both before closing and disposing the form.
Imports InovarServices
Imports Gizmox.WebGUI.Forms
Public Class JObsCandidatura
    Inherits InovarMais.Core.Web.FormBase

    Public Event InserirValor(ByVal linha As Integer, ByVal valor As String)


    Public Property Linha() As Integer
    Public Property Numerico() As Boolean

    Sub PopulateForm(ByVal linha As Integer, ByVal valor As String)
        Me.Linha = linha
        txt.Text = valor

    End Sub
    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click

        ' Empty text leaves the dialog open without raising the event.
        If txt.Text = "" Then Exit Sub


        RaiseEvent InserirValor(Linha, txt.Text)
        Me.Close()
        Me.Dispose()
        UiExtensions.DisposeChildren(Me)
    End Sub
End Class
