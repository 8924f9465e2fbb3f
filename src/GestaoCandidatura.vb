' Lists the pre-enrolment applications for the session's academic year in a grid that can be
' filtered by school year and academic year. From the grid the user can open an application, edit
' its notes, turn it into a student identification record, or export every application to a
' spreadsheet. PopulateForm loads the applications once into the candidaturas list, fills both
' filter combos from that list and then calls FillGrid. Each grid row keeps its application in
' Tag, so the click handlers and AtualizaObs all work on that same object. The populated flag
' stops the combo handlers from rebuilding the grid while the combos are being bound, and
' linhaIndex carries the clicked row into the identification callback.
Imports InovarServices
Imports Vars = EnsinoBasico.Vars
Imports InovarMais.Core.Web.Style
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.Candidaturas.Models
Imports InovarServices.Candidaturas
Imports InovarAlunos.Commons
Imports ManageExcel
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Extensions
Imports NPOI.SS.UserModel
Imports InovarServices.DALDTOs
Imports Gizmox.WebGUI.Common.Resources
Imports InovarAlunos.EmbeddedResources

Public Class GestaoCandidatura : Inherits InovarMais.Core.Web.UserControlBase
    ''' <summary>
    ''' In-memory applications, filled by PopulateForm. FillGrid and Generate_Excel both read this
    ''' list, but only FillGrid applies the filters, so the export always holds every loaded
    ''' application.
    ''' </summary>
    Private candidaturas As New List(Of Candidatura)
    ''' <summary>
    ''' False while the filter combos are being bound, so their SelectedValueChanged handlers skip
    ''' FillGrid. PopulateForm sets it to True just before its own single FillGrid call.
    ''' </summary>
    Private populated As Boolean = False
    ''' <summary>
    ''' Row index of the last clicked icon cell. CriaIdentificacao reads it when the confirmation
    ''' callback runs, not when the click happens, to swap the icon on that row.
    ''' </summary>
    Private linhaIndex As Integer

    ''' <summary>
    ''' Menu identifier passed to ConverterParaIdent together with the user name, user ID and caller
    ''' IP.
    ''' </summary>
    Public Const GUID_LOG_MENU As String = "0e3ca118-dc93-487d-85a6-850bed648651"

    ''' <summary>
    ''' Icon handles are loaded once per control and reused for every row's action cells.
    ''' </summary>
    Private _iconInfo As AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.info)
    Private _iconEdit As AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.AccessorySpreadsheet)
    Private _iconConvertIdent As AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.ConvertIdent)
    Public Sub PopulateForm()
        AplyCustomStyle()
        SetCabecalhos()
        ' The list is fetched only here, for the academic year held in the session. Changing a
        ' filter narrows what is shown but never reloads this list.
        candidaturas = InovarServices.Candidaturas.PreInscricoesService.GetAll(SessionHelper.GetFromSession.AnoLectivo.Inteiro)

        populated = False
        FillCbxAno()
        FillCbxAnoLetivo()
        Dim user = SessionHelper.GetFromSession.User
        ' Shown only when the user name, lower-cased before comparing, matches this support
        ' account and the user also has the E_INOVAR flag.
        btnCorrigirBug.Visible = user.Username.ToLower = "utilizador_suporte" AndAlso user.E_INOVAR
        populated = True
        FillGrid()

    End Sub

    Private Sub FillCbxAno()
        ' Distinct school years taken from the loaded applications. With no applications, the
        ' combo holds only the blank entry.
        Dim anos = candidaturas.Select(Function(x) x.GetAnoEscolar).Distinct
        Dim dt As New DataTable
        dt.SetStructure(Of String, String)()
        ' The blank first row means no filter, because FillGrid treats an empty selected value as
        ' matching every application. Key and Value carry the same text, so SelectedValue is the
        ' year itself.
        dt.Rows.Add("", "")
        anos.ForEach(Sub(x)
                         dt.Rows.Add(x, x)
                     End Sub)

        cbxFiltraAno.SetDataSource(dt, "Key", "Value")
    End Sub

    Private Sub FillCbxAnoLetivo()
        Dim anosLetivos = candidaturas.Select(Function(x) x.GetAnoLetivo).Distinct
        Dim dt As New DataTable
        dt.SetStructure(Of String, String)()
        ' Same blank no-filter entry as the school-year combo.
        dt.Rows.Add("", "")
        anosLetivos.ForEach(Sub(x)
                                dt.Rows.Add(x, x)
                            End Sub)

        cbxFiltraAnoLetivo.SetDataSource(dt, "Key", "Value")
    End Sub
    Private Sub SetCabecalhos()

    End Sub

    Public Sub AplyCustomStyle()
        ' The shared style is forced first, and the header height, fonts and colours below then
        ' override it column by column.
        Styler.ForceApply(DGCandidaturas)
        DGCandidaturas.ColumnHeadersHeight = 50
        DGCandidaturas.BorderColor = Drawing.Color.Silver
        For Each col As Gizmox.WebGUI.Forms.DataGridViewColumn In DGCandidaturas.Columns

            col.DefaultCellStyle.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft

            col.HeaderCell.Style.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
            ' FromArgb with alpha 64 gives a partly transparent dark grey.
            col.HeaderCell.Style.ForeColor = Drawing.Color.FromArgb(64, 64, 64, 64)

            ' Color for texts within cells
            col.DefaultCellStyle.ForeColor = Drawing.Color.FromArgb(64, 64, 64, 64)

        Next
        DGCandidaturas.Update()
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the in-memory list. An application is shown only if it matches each
    ''' filter that is not blank. For example, a school year selected with a blank academic year
    ''' shows that school year's applications from every academic year in the list.
    ''' </summary>
    Private Sub FillGrid()
        DGCandidaturas.Rows.Clear()
        Dim documentos = ConfigDocumentosService.Get
        Dim anoEscolar As String = CStr(cbxFiltraAno.SelectedValue)
        Dim anoLetivo As String = CStr(cbxFiltraAnoLetivo.SelectedValue)

        For Each candidatura In candidaturas
            If anoEscolar <> "" AndAlso candidatura.GetAnoEscolar <> anoEscolar Then Continue For
            If anoLetivo <> "" AndAlso candidatura.GetAnoLetivo <> anoLetivo Then Continue For

            Dim formsOk As Boolean = documentos.Count = candidatura.DocumentosAparesentados.Count

            ' The five values fill the first grid columns in order. The icon columns are set
            ' separately below.
            Dim i = DGCandidaturas.Rows.Add(candidatura.Data,
                                     candidatura.NumeroDeInscricao,
                                     candidatura.GetAnoLetivo,
                                     candidatura.GetAnoEscolar,
                                     candidatura.Nome)


            Dim dgrw = DGCandidaturas.Rows(i)

            SetIconeAndTooltip(dgrw.Cells(dgcConsultar.Index), _iconInfo, "Consultar")
            SetIconeAndTooltip(dgrw.Cells(DGCObs.Index), _iconEdit, "Observações")
            ' The create-identification icon appears only for applications not yet converted. The
            ' click handler checks NaIdentificacao again, so clicking that cell on a converted
            ' application does nothing.
            If Not candidatura.NaIdentificacao Then SetIconeAndTooltip(dgrw.Cells(DGCCriaIdentificacao.Index), _iconConvertIdent, "Criar identificação")

            ' Keeping the application on the row lets the handlers reach it from the row index
            ' alone, whatever filter produced the current row positions.
            dgrw.Tag = candidatura


        Next
    End Sub

    Private Sub SetIconeAndTooltip(cell As Gizmox.WebGUI.Forms.DataGridViewCell, icone As AssemblyResourceHandle, tooltip As String)

        cell.Value = icone
        cell.ToolTipText = tooltip

    End Sub

    ''' <summary>
    ''' Each filter change rebuilds the grid, unless PopulateForm is still binding the combos.
    ''' </summary>
    Private Sub cbxFiltraAno_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxFiltraAno.SelectedValueChanged
        If Not populated Then Exit Sub
        FillGrid()
    End Sub
    Private Sub cbxFiltraAprovadosEntrevista_SelectedValueChanged(sender As Object, e As EventArgs)
        If Not populated Then Exit Sub
        FillGrid()
    End Sub

    Private Sub cbxFiltroReserva_SelectedValueChanged(sender As Object, e As EventArgs)
        If Not populated Then Exit Sub
        FillGrid()
    End Sub

    ''' <summary>
    ''' Dispatches icon clicks by column. The notes icon opens an editor, the consult icon opens the
    ''' application with the year's extra-data configuration, and the identification icon first
    ''' looks for an existing student with the same tax number. Clicks on any other column are
    ''' ignored.
    ''' </summary>
    Private Sub DGCandidaturas_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGCandidaturas.CellClick


        If UiExtensions.SkipCellClick(DGCandidaturas, e) Then Exit Sub

        Dim iconesConsultar = {dgcConsultar.Index}
        Dim iconesObs = {DGCObs.Index}
        Dim iconesIdentificacao = {DGCCriaIdentificacao.Index}

        Dim allIcones = iconesObs.Concat(iconesIdentificacao).Concat(iconesConsultar)

        If Not allIcones.Contains(e.ColumnIndex) Then Exit Sub

        ' Stored before any dialog opens, because the identification path reads it later from a
        ' callback.
        linhaIndex = e.RowIndex

        Dim row = DGCandidaturas.Rows(linhaIndex)

        Dim candidatura = TryCast(row.Tag, Candidatura)

        If iconesObs.Contains(e.ColumnIndex) Then

            Dim obsForm As New JObsCandidatura

            ' The row index goes into the notes form and comes back through InserirValor, which is
            ' how AtualizaObs finds the row to update.
            obsForm.PopulateForm(e.RowIndex, candidatura.Observacoes)

            AddHandler obsForm.InserirValor, AddressOf AtualizaObs
            obsForm.ShowDialog()


        Else

            If iconesConsultar.Contains(e.ColumnIndex) Then

                Dim JConsult As New JResponder

                Dim anoLectivo As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro


                JConsult.PopulateForm(ConfigDadosExtraPreInscricao.Get(anoLectivo), candidatura, True)

                JConsult.ShowDialog()

            Else

                If iconesIdentificacao.Contains(e.ColumnIndex) Then

                    If Not candidatura.NaIdentificacao Then


                        ' The tax number is read from the answer stored under this fixed question
                        ' key, "" when there is none. CriaIdentificacao reads the same key.
                        Dim nif = candidatura.Questionario.Respostas.Try("df1fdef6-c871-443d-9dc9-c85c7d3f5679", "")
                        Dim AlunoCNif = PreInscricoesService.GetAlunoComNIF(nif)

                        ' An IdAluno above zero means a student already has this tax number.
                        ' Confirming then updates that student, passing process number 0 with that
                        ' IdAluno, instead of creating a new student.
                        If Not AlunoCNif Is Nothing AndAlso AlunoCNif.IdAluno > 0 Then
                            Dim msg = "Este n.º de identificação fiscal {0} está associado ao aluno {1} - {2}." + Environment.NewLine + _
                            "Atualizar a informação existente nessa ficha?"
                            msg = String.Format(msg, nif, AlunoCNif.Processo, AlunoCNif.Nome)
                            MyMsg.YN(msg, Sub() CriaIdentificacao(candidatura, 0, AlunoCNif.IdAluno))
                        Else
                            Dim action As System.Action
                            ' When this setting allows choosing the process number, confirming
                            ' opens a chooser whose OnSave passes the chosen number. Otherwise
                            ' both the process number and idAluno are 0.
                            If Vars.SingularCases.PodeEditarNumeroProcessoNovoAluno Then

                                action = Sub()
                                             Dim formEscolheNproc As New JEscolheNumeroProcessoNovo
                                             formEscolheNproc.OnSave = Sub(x)
                                                                           CriaIdentificacao(candidatura, x, 0)
                                                                       End Sub
                                             formEscolheNproc.PopulateForm()

                                             formEscolheNproc.ShowDialog()

                                         End Sub
                            Else
                                action = Sub() CriaIdentificacao(candidatura)
                            End If

                            ' Either path runs only after the user answers yes.
                            MyMsg.YN("Criar identificação para o aluno {0}?".FormatWith(candidatura.Nome), action)
                        End If

                    End If

                End If
            End If
        End If



    End Sub
    Private Sub AtualizaGrid(ByVal coluna As Integer, ByVal linha As Integer, ByVal valor As String)

    End Sub

    ''' <summary>
    ''' Writes the new notes onto the application held in the row's Tag and saves it straight away.
    ''' The linha argument is the row index the notes form was opened with.
    ''' </summary>
    Private Sub AtualizaObs(ByVal linha As Integer, ByVal valor As String)
        Dim row = DGCandidaturas.Rows(linha)

        Dim candidatura = TryCast(row.Tag, Candidatura)

        candidatura.Observacoes = valor
        PreInscricoesService.Save(candidatura)

    End Sub

    ''' <summary>
    ''' Creates a new identification with no chosen process number and no existing student.
    ''' </summary>
    Private Sub CriaIdentificacao(ByVal dto As Candidatura)

        CriaIdentificacao(dto, 0, 0)

    End Sub
    ''' <summary>
    ''' An idAluno above 0 updates that student, and 0 creates a new one, which also picks the
    ''' success message shown.
    ''' </summary>
    Private Sub CriaIdentificacao(ByVal dto As Candidatura, ByVal numeroProcesso As Integer, ByVal idAluno As Integer)
        Try

            Dim nif As String = dto.Questionario.Respostas.Try("df1fdef6-c871-443d-9dc9-c85c7d3f5679", "")
            Dim s = SessionHelper.GetFromSession
            Dim IP As String = General.GetCallerIP(Me)
            InovarServices.Candidaturas.PreInscricoesService.ConverterParaIdent(idAluno, dto, s.User.Username, IP, GUID_LOG_MENU, s.User.ID, Vars.SingularCases.PodeEditarNumeroProcessoNovoAluno, numeroProcesso)
            ' The flag is set and saved only after ConverterParaIdent returns. If that call
            ' throws, the catch shows the error and the application stays unconverted.
            dto.NaIdentificacao = True
            PreInscricoesService.Save(dto)
            ' Only the clicked row's icon changes to the approved image; the rest of the grid is
            ' not rebuilt.
            DGCandidaturas.Rows(linhaIndex).Cells(DGCCriaIdentificacao.Index).Value = MyResources.GetImage(MyResourcesImages._aproved)

            MyMsg.W(If(idAluno > 0, "Identificação atualizada com sucesso", "Identificação criada com sucesso"))

        Catch ex As Exception

            ' Any failure is shown to the user with the full exception text instead of being
            ' passed on.
            MyMsg.W(ex.ToString, "ERRO")

        End Try
    End Sub
    Private Sub DGCandidaturas_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGCandidaturas.CellValueChanged

    End Sub
    Private Sub DGCandidaturas_ColumnStateChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewColumnStateChangedEventArgs) Handles DGCandidaturas.ColumnStateChanged

    End Sub

    ''' <summary>
    ''' Builds a two-row header followed by one row per loaded application, with columns driven by
    ''' the year's extra-data configuration. The first header row holds section names, each spanning
    ''' as many columns as its questions produce, and the second row holds the question names. Both
    ''' header rows start with three fixed columns. For example, a section with one text question
    ''' and one geographic question spans 1 + 3 = 4 columns.
    ''' </summary>
    Private Sub Generate_Excel()

        Dim Controlos As List(Of PretyXLS.Cell()) = New List(Of PretyXLS.Cell())
        Dim currColor As Short = IndexedColors.Automatic.Index
        Dim currAlignment As NPOI.SS.UserModel.HorizontalAlignment = HorizontalAlignment.CENTER
        Dim currHeight = 10
        Dim PxLFile As New PretyXLS

        Dim confDadosExtra = ConfigDadosExtraPreInscricao.Get(SessionHelper.GetFromSession.AnoLectivo.Inteiro)


        Dim row As New List(Of PretyXLS.Cell)
        row.Add(New PretyXLS.Cell("", 1, currColor, currAlignment))
        row.Add(New PretyXLS.Cell("", 1, currColor, currAlignment))
        row.Add(New PretyXLS.Cell("", 1, currColor, currAlignment))

        Dim rw As New List(Of PretyXLS.Cell)
        rw.Add(New PretyXLS.Cell("Data", 1, currColor, currAlignment))
        rw.Add(New PretyXLS.Cell("Numero", 1, currColor, currAlignment))
        rw.Add(New PretyXLS.Cell("Obs", 1, currColor, currAlignment))

        Dim seccoesCount = 0
        ' Sections and questions are sorted by Ordem here and again for each application below.
        ' Both loops must use the same order, or answers would land under the wrong headers.
        For Each seccao In confDadosExtra.Seccoes.OrderBy(Function(x) x.Ordem)
            Dim rwSeccao As New List(Of PretyXLS.Cell)

            For Each pergunta In seccao.Perguntas.OrderBy(Function(x) x.Ordem)
                ' A geographic question expands into three columns: district, municipality and
                ' parish.
                If pergunta.Tipo = TipoReposta.LocalizacaoGeografica Then
                    rwSeccao.Add(New PretyXLS.Cell(pergunta.Pergunta & "-Distrito", 1, currColor, currAlignment))
                    rwSeccao.Add(New PretyXLS.Cell(pergunta.Pergunta & "-Concelho", 1, currColor, currAlignment))
                    rwSeccao.Add(New PretyXLS.Cell(pergunta.Pergunta & "-Freguesia", 1, currColor, currAlignment))
                Else
                    rwSeccao.Add(New PretyXLS.Cell(pergunta.Pergunta, 1, currColor, currAlignment))
                End If

            Next
            rw.AddRange(rwSeccao)
            ' The section colour alternates by position. The 1st, 3rd and later odd sections get
            ' 25% grey; the 2nd, 4th and later even sections get 40% grey.
            Dim rest = seccoesCount Mod 2
            Dim seccColor As Short = IndexedColors.Grey25Percent.Index
            If rest <> 0 Then seccColor = IndexedColors.Grey40Percent.Index
            ' The span is the section's column count, so the section title sits above all of its
            ' question columns.
            row.Add(New PretyXLS.Cell(seccao.Seccao, rwSeccao.Count, seccColor, currAlignment))
            seccoesCount += 1
        Next

        Controlos.Add(row.ToArray)
        Controlos.Add(rw.ToArray)

        For Each candidatura In candidaturas
            Dim rFregCand = candidatura.GetResidenciaFreguesia
            Dim nFregCand = candidatura.GetNaturalidadeFreguesia


            Dim rowData As New List(Of PretyXLS.Cell)
            rowData.Add(New PretyXLS.Cell(CStr(candidatura.Data), 1, currColor, currAlignment))
            rowData.Add(New PretyXLS.Cell(CStr(candidatura.NumeroDeInscricao), 1, currColor, currAlignment))
            rowData.Add(New PretyXLS.Cell(candidatura.Observacoes, 1, currColor, currAlignment))
            For Each seccao In confDadosExtra.Seccoes.OrderBy(Function(x) x.Ordem)

                For Each pergunta In seccao.Perguntas.OrderBy(Function(x) x.Ordem)
                    If pergunta.Tipo = TipoReposta.LocalizacaoGeografica Then
                        Dim fregSec As NaturalidadeResidencia = candidatura.GetDistritoConcelhoFreguesia(pergunta.UID)
                        ' A missing location becomes an empty NaturalidadeResidencia, so the three
                        ' cells are still added and the columns stay aligned with the header.
                        If fregSec Is Nothing Then fregSec = New NaturalidadeResidencia
                        rowData.Add(New PretyXLS.Cell(fregSec.Distrito, 1, currColor, currAlignment))
                        rowData.Add(New PretyXLS.Cell(fregSec.Concelho, 1, currColor, currAlignment))
                        rowData.Add(New PretyXLS.Cell(fregSec.Freguesia, 1, currColor, currAlignment))

                    Else
                        ' Answers are looked up by question UID. A missing answer becomes an empty
                        ' cell, which keeps the column count equal to the header's.
                        Dim resp As String = Dictionaries.Try(Of String, String)(candidatura.Questionario.Respostas, pergunta.UID, "")
                        rowData.Add(New PretyXLS.Cell(resp, 1, currColor, currAlignment))
                    End If

                Next

            Next
            Controlos.Add(rowData.ToArray)
        Next


        ' The workbook is built in memory and then sent to the browser as a download.
        PxLFile.AddShet(Controlos, "Candidaturas", currHeight, 1)

        SendFile(PxLFile.AsByteArray, "Candidaturas.xls", InovarMais.Core.Shared.DownloadContentType.Excel)

    End Sub

    Private Sub AtualizaDocs(ByVal documentos As List(Of String))

    End Sub


    Private Sub btnExportarExcel_Click(sender As Object, e As EventArgs) Handles btnExportarExcel.Click
        Generate_Excel()
    End Sub

    ''' <summary>
    ''' Sends the whole loaded list to UpdateAnoAndNumber, not just the rows currently shown. The
    ''' grid is not refreshed afterwards.
    ''' </summary>
    Private Sub btnCorrigirBug_Click(sender As Object, e As EventArgs) Handles btnCorrigirBug.Click

        PreInscricoesService.UpdateAnoAndNumber(candidaturas)

    End Sub

    Private Sub cbxFiltraAnoLetivo_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxFiltraAnoLetivo.SelectedValueChanged

        If Not populated Then Exit Sub
        FillGrid()

    End Sub
End Class
