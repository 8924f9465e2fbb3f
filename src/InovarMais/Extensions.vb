Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Global.InovarMais.Core.Extensions
    Public Module StringAndDataExtensions
        <Extension()>
        Public Function FormatWith(format As String, ParamArray args As Object()) As String
            Return String.Format(format, args)
        End Function

        ''' <summary>Gives the table the two columns Key and Value, of the given types.</summary>
        <Extension()>
        Public Sub SetStructure(Of TKey, TValue)(dt As DataTable)
            dt.Columns.Add("Key", GetType(TKey))
            dt.Columns.Add("Value", GetType(TValue))
        End Sub

        ''' <summary>One Key/Value row for each entry, in the dictionary's order.</summary>
        <Extension()>
        Public Function ToDataTable(Of TKey, TValue)(d As Dictionary(Of TKey, TValue)) As DataTable
            Dim dt As New DataTable
            dt.SetStructure(Of TKey, TValue)()
            For Each kv In d
                dt.Rows.Add(kv.Key, kv.Value)
            Next
            Return dt
        End Function

        <Extension()>
        Public Sub InsertInNewRowAtPosition(dt As DataTable, position As Integer, ParamArray values As Object())
            Dim row = dt.NewRow()
            row.ItemArray = values
            dt.Rows.InsertAt(row, position)
        End Sub
    End Module
End Namespace

Namespace Global.InovarMais.Core.Extensions.Collections
    Public Module Dictionaries
        ''' <summary>The value under key, or valorPorOmissao when there is none.</summary>
        <Extension()>
        Public Function [Try](Of TKey, TValue)(d As IDictionary(Of TKey, TValue), key As TKey, valorPorOmissao As TValue) As TValue
            Dim valor As TValue = Nothing
            If d IsNot Nothing AndAlso d.TryGetValue(key, valor) Then Return valor
            Return valorPorOmissao
        End Function

        <Extension()>
        Public Sub ForEach(Of T)(items As IEnumerable(Of T), action As Action(Of T))
            For Each item In items
                action(item)
            Next
        End Sub
    End Module
End Namespace

Namespace Global.InovarMais.Core.Web.Extensions.UI
    Public Module UiExtensions
        ''' <summary>True for clicks on the headers, which are not cells of a row.</summary>
        <Extension()>
        Public Function SkipCellClick(grid As DataGridView, e As DataGridViewCellEventArgs) As Boolean
            Return e.RowIndex < 0 OrElse e.ColumnIndex < 0
        End Function

        <Extension()>
        Public Sub DisposeChildren(parent As Control)
            For Each c In parent.Controls.Cast(Of Control).ToList()
                c.Dispose()
            Next
        End Sub

        ''' <summary>The controls of type t inside parent, at any depth.</summary>
        <Extension()>
        Public Function GetControlsOfType(parent As Control, t As Type) As List(Of Control)
            Dim l As New List(Of Control)
            For Each c As Control In parent.Controls
                If t.IsInstanceOfType(c) Then l.Add(c)
                l.AddRange(GetControlsOfType(c, t))
            Next
            Return l
        End Function

        <Extension()>
        Public Function LastRow(grid As DataGridView) As DataGridViewRow
            Return grid.Rows(grid.Rows.Count - 1)
        End Function

        <Extension()>
        Public Sub SetDataSource(cbx As ComboBox, table As DataTable, valueMember As String, displayMember As String)
            cbx.DataSource = table
            cbx.DisplayMember = displayMember
            cbx.ValueMember = valueMember
        End Sub

        ''' <summary>
        ''' True while the selected value is not yet a T (the list is being bound, or nothing is
        ''' selected); with skipDefault, also when it is T's default value.
        ''' </summary>
        <Extension()>
        Public Function SkipSelectedValueChanged(Of T)(cbx As ComboBox, skipDefault As Boolean) As Boolean
            If Not TypeOf cbx.SelectedValue Is T Then Return True
            Return skipDefault AndAlso EqualityComparer(Of T).Default.Equals(CType(cbx.SelectedValue, T), Nothing)
        End Function

        ''' <summary>Widens the drop-down to the longest entry.</summary>
        <Extension()>
        Public Sub TrySetAutoDropDownWidth(cbx As ComboBox)
            Dim largura = cbx.Width
            For Each item In cbx.Items
                largura = Math.Max(largura, TextRenderer.MeasureText(cbx.GetItemText(item), cbx.Font).Width + SystemInformation.VerticalScrollBarWidth)
            Next
            cbx.DropDownWidth = largura
        End Sub
    End Module
End Namespace
