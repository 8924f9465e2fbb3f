' Postal-code question control. PopulateForm splits a stored answer across the first part
' (txtCP4), the second part (txtCP3) and the locality box. Each edit of either part re-runs the
' lookup through UtilService, which refills the locality. The EuRespondoPerguntas members then
' report the required check and the lookup result, and rebuild the answer string from the three
' boxes.
Imports Gizmox.WebGUI.Forms
Public Class CustomControlCodigoPostal
    Implements EuRespondoPerguntas

    Public Sub New()
        ' This call is required by the WebGUI Form Designer.
        InitializeComponent()
    End Sub

    Public Property IdPergunta As String Implements EuRespondoPerguntas.IdPergunta

    ''' <summary>
    ''' Set by PopulateForm; when False, FaltaResposta never reports a missing answer.
    ''' </summary>
    Dim obrigatorio As Boolean

    Public Sub PopulateForm(legenda As String, valor As String, uidPergunta As String, obrigatoria As Boolean, isReadOnly As Boolean)
        IdPergunta = uidPergunta
        lblLegenda.Text = legenda
        txtCP4.Enabled = Not isReadOnly
        txtCP3.Enabled = Not isReadOnly
        obrigatorio = obrigatoria
        ' The stored answer comes back as a tuple whose first, second and third items fill txtCP4,
        ' txtCP3 and txtLocalidade in that order.
        Dim cp = InovarServices.Candidaturas.CandidaturasHelper.GetDadosCodigoPostalFromString(valor)
        txtCP4.Text = cp.Item1
        txtCP3.Text = cp.Item2
        txtLocalidade.Text = cp.Item3

        txtCP4.Validator = Utils.PositiveIntegerComVazios()

        txtCP3.Validator = Utils.PositiveIntegerComVazios()

    End Sub

    Public Function GetResposta() As System.Tuple(Of System.String, System.String) Implements EuRespondoPerguntas.GetResposta
        Return System.Tuple.Create(IdPergunta, GetTextoResposta())
    End Function

    Public Function FaltaResposta() As Boolean Implements EuRespondoPerguntas.FaltaResposta
        If Me.obrigatorio Then
            ' Only the two code parts are checked, after trimming; a blank locality does not count
            ' as missing.
            If (New TextBox() {txtCP4, txtCP3}).Any(Function(x) Trim(x.Text) = "") Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Public Function GetLegenda() As System.String Implements EuRespondoPerguntas.GetLegenda
        Return lblLegenda.Text
    End Function

    Public Function PreenchimentoInvalido() As System.String Implements EuRespondoPerguntas.PreenchimentoInvalido
        ' Runs the lookup without touching txtCP3, though it does overwrite txtLocalidade. Two
        ' blank parts count as valid, and an empty lookup result returns the legend as the error
        ' label.
        Dim ok = Me.ValidaCP(False)
        If ok Then
            Return ""
        Else
            Return Me.lblLegenda.Text
        End If
    End Function


    Private Function GetTextoResposta() As String
        ' Without the first part there is no answer at all. A blank second part is sent as 000, so
        ' 1000, blank and X give 1000-000 X.
        If String.IsNullOrWhiteSpace(txtCP4.Text) Then Return ""
        Dim cp3 = txtCP3.Text
        If String.IsNullOrWhiteSpace(cp3) Then cp3 = "000"
        Return String.Format("{0}-{1} {2}", Me.txtCP4.Text, cp3, Me.txtLocalidade.Text)
    End Function


    Private Function ValidaCP(ByVal fromCP4 As Boolean) As Boolean

        ' Two blank parts count as valid and leave all three boxes untouched.
        If String.IsNullOrWhiteSpace(txtCP4.Text) AndAlso String.IsNullOrWhiteSpace(txtCP3.Text) Then Return True
        If fromCP4 Then
            Me.txtCP3.Text = ""
        End If
        ' Cleared before the lookup, so ValidaCodigoPostal always receives an empty locality.
        Me.txtLocalidade.Text = ""


        Dim LocalidadeCP As New InovarServices.GLOBAL_.UtilService
        Dim localid = LocalidadeCP.ValidaCodigoPostal(Me.txtCP4.Text, Me.txtCP3.Text, Me.txtLocalidade.Text)
        ' An empty result means the code is not accepted, and the cleared boxes stay empty.
        If localid.Count = 0 Then
            Return False
        End If
        ' Only an edit of the first part lets the lookup fill the second part from item 2; item 3
        ' always becomes the locality.
        If fromCP4 Then
            Me.txtCP3.Text = localid(2)
        End If
        Me.txtLocalidade.Text = localid(3)
        Return True
    End Function

    Private Sub txtCP4_TextChanged(sender As Object, e As EventArgs) Handles txtCP4.TextChanged
        ValidaCP(True)
    End Sub

    Private Sub txtCP3_TextChanged(sender As Object, e As EventArgs) Handles txtCP3.TextChanged
        ValidaCP(False)
    End Sub
End Class
