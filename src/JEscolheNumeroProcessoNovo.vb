' A dialog that offers the current school's next free student process number, lets the user change
' it and returns the accepted number through OnSave. The caller sets OnSave and calls PopulateForm
' before showing it.
Imports InovarMais.Core.Web
Imports InovarServices.GLOBAL_

Public Class JEscolheNumeroProcessoNovo

    Public Property OnSave As Action(Of Integer)

    Private Sub JEscolheNumeroProcessoNovo_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Sub PopulateForm()
        'Obtem o proximo numero de processo que nao existe
        txtProcesso.Text = (New AlunoService).DaNumeroProcessoDisponivel(ApplicationHelper.GetFromApplication.Escola.ID).ToString()
    End Sub

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        If BadDataOn() Then Return

        Me.Close()
        Me.Dispose()

        ' OnSave is optional; without it the form only closes.
        If OnSave IsNot Nothing Then
            OnSave.Invoke(Utils.CInteger(txtProcesso.Text))
        End If
    End Sub

    Private Function BadDataOn() As Boolean
        Dim baddata As New Dictionary(Of String, Boolean)
        Dim n = Utils.CInteger(txtProcesso.Text)

        ' Each key is the message and True marks that error, so "-3" is numeric but flagged
        ' invalid.
        baddata("Número de processo inválido") = Not IsNumeric(txtProcesso.Text) OrElse n < 0
        ' The existence lookup only runs when the number is valid.
        baddata("O número de processo " & txtProcesso.Text & " já existe.") = Not baddata("Número de processo inválido") AndAlso (New AlunoService).VerificaProcessoExiste(n, ApplicationHelper.GetFromApplication.Escola.ID)
        Return Utils.BadDataOn(baddata)
    End Function

End Class
