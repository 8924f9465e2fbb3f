' Shows one grid cell value for editing and reports the result back. PopulateForm must run first,
' because it stores the target column and row and shows the current value. Pressing Enter raises
' InserirValor with those coordinates and the typed text, then closes the form.
Imports InovarMais.Core.Web

Public Class JEditaCelulaGrid
    Inherits FormBase

    Public Event InserirValor(ByVal coluna As Integer, ByVal linha As Integer, ByVal valor As String)

    Public Property Linha As Integer
    Public Property Coluna As Integer
    Public Property Numerico As Boolean

    Public Sub PopulateForm(ByVal coluna As Int32, ByVal linha As Int32, ByVal numerico As Boolean, ByVal valor As String)
        Me.Linha = linha
        Me.Coluna = coluna

        Me.txtValor.Text = valor

        ' The numerico argument only chooses the validator and leaves the Numerico property
        ' unchanged.
        If numerico Then
            Me.txtValor.Validator = Utils.PositiveIntegerComVazios
        End If
    End Sub

    Private Sub txtValor_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtValor.EnterKeyDown
        ' Empty text raises nothing and keeps the form open.
        If txtValor.Text = "" Then
            Exit Sub
        End If
        RaiseEvent InserirValor(Coluna, Linha, txtValor.Text)
        Me.Close()
        Me.Dispose()
        Me.DisposeChildren()
    End Sub

    Public Sub SetLabelText(ByVal txt As String)
    End Sub
End Class
