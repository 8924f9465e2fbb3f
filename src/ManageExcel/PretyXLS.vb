Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Global.ManageExcel

    ''' <summary>An .xls workbook built from rows of cells, each cell spanning columns and coloured.</summary>
    Public Class PretyXLS

        ''' <summary>A cell in the automatic colour (IndexedColors.Automatic) gets no fill.</summary>
        Public Class Cell
            Public Property Text As String
            Public Property Colunas As Integer
            Public Property Cor As Short
            Public Property Alinhamento As HorizontalAlignment

            Public Sub New(text As String, colunas As Integer, cor As Short, alinhamento As HorizontalAlignment)
                Me.Text = text
                Me.Colunas = colunas
                Me.Cor = cor
                Me.Alinhamento = alinhamento
            End Sub
        End Class

        Private ReadOnly workbook As New HSSFWorkbook()

        ''' <summary>
        ''' Adds a sheet with the rows from row n (1 being the first), each altura points high. A
        ''' cell that spans columns is merged over them.
        ''' </summary>
        Public Sub AddShet(rows As List(Of Cell()), sheetName As String, altura As Integer, n As Integer)
            Dim sheet = workbook.CreateSheet(sheetName)
            Dim estilos As New Dictionary(Of String, ICellStyle)
            Dim r = n - 1
            For Each linha In rows
                Dim row = sheet.CreateRow(r)
                row.HeightInPoints = altura
                Dim c = 0
                For Each celula In linha
                    ' A cell that spans no column (a title over nothing) takes no place.
                    If celula.Colunas < 1 Then Continue For
                    Dim chave = celula.Cor & "|" & celula.Alinhamento
                    If Not estilos.ContainsKey(chave) Then
                        Dim estilo = workbook.CreateCellStyle()
                        estilo.Alignment = celula.Alinhamento
                        If celula.Cor <> IndexedColors.Automatic.Index Then
                            estilo.FillForegroundColor = celula.Cor
                            estilo.FillPattern = FillPattern.SolidForeground
                        End If
                        estilos(chave) = estilo
                    End If
                    Dim cell = row.CreateCell(c)
                    cell.SetCellValue(celula.Text)
                    cell.CellStyle = estilos(chave)
                    If celula.Colunas > 1 Then sheet.AddMergedRegion(New CellRangeAddress(r, r, c, c + celula.Colunas - 1))
                    c += celula.Colunas
                Next
                r += 1
            Next
        End Sub

        Public Function AsByteArray() As Byte()
            Using ms As New MemoryStream()
                workbook.Write(ms)
                Return ms.ToArray()
            End Using
        End Function

    End Class

End Namespace
