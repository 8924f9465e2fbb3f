' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms.DataGridView and its parts): a Windows Forms grid
' that raises its cell events with Visual WebGui argument types and shows resource handles in
' image cells as a placeholder picture.
Imports System.ComponentModel
Imports System.Drawing
Imports Gizmox.WebGUI.Common.Resources
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Public Class DataGridView
        Inherits SWF.DataGridView

        Public Sub New()
            ' New rows are clones of this, so the rows are stand-in DataGridViewRows.
            RowTemplate = New DataGridViewRow()
        End Sub

        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property CustomTemplate As String
        Public Property UseInternalPaging As Boolean

        Public Shadows Event CellClick(sender As Object, e As DataGridViewCellEventArgs)
        Public Shadows Event CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        Public Shadows Event ColumnStateChanged(sender As Object, e As DataGridViewColumnStateChangedEventArgs)

        Protected Overrides Sub OnCellClick(e As SWF.DataGridViewCellEventArgs)
            ' Mono's own handling knows no cell at row -1, the header's.
            If e.RowIndex >= 0 Then MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, If(TryCast(e, DataGridViewCellEventArgs), New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)))
        End Sub

        ''' <summary>A click on a column's header is a click on its cell at row -1, as in the web host.</summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As SWF.DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            OnCellClick(New DataGridViewCellEventArgs(e.ColumnIndex, -1))
        End Sub

        Protected Overrides Sub OnCellValueChanged(e As SWF.DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            RaiseEvent CellValueChanged(Me, If(TryCast(e, DataGridViewCellEventArgs), New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)))
        End Sub

        Protected Overrides Sub OnColumnStateChanged(e As SWF.DataGridViewColumnStateChangedEventArgs)
            MyBase.OnColumnStateChanged(e)
            RaiseEvent ColumnStateChanged(Me, If(TryCast(e, DataGridViewColumnStateChangedEventArgs), New DataGridViewColumnStateChangedEventArgs(e.Column, e.StateChanged)))
        End Sub
    End Class

    Public Class DataGridViewRow
        Inherits SWF.DataGridViewRow
    End Class

    Public Class DataGridViewCellStyle
        Inherits SWF.DataGridViewCellStyle
    End Class

    Public Class DataGridViewColumnHeaderCell
        Inherits SWF.DataGridViewColumnHeaderCell
    End Class

    Public Class DataGridViewCellEventArgs
        Inherits SWF.DataGridViewCellEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Class DataGridViewColumnStateChangedEventArgs
        Inherits SWF.DataGridViewColumnStateChangedEventArgs
        Public Sub New(column As SWF.DataGridViewColumn, stateChanged As SWF.DataGridViewElementStates)
            MyBase.New(column, stateChanged)
        End Sub
    End Class

    ''' <summary>
    ''' A grid cell as the project sees it: the icon cells that it sets implement it.
    ''' </summary>
    Public Interface DataGridViewCell
        Property Value As Object
        Property ToolTipText As String
    End Interface

    ''' <summary>
    ''' Base of the stand-in columns. Windows Forms' typed columns cannot share a base of ours, so
    ''' each stand-in column is this class with the matching Windows Forms cell as its template.
    ''' </summary>
    Public Class DataGridViewColumn
        Inherits SWF.DataGridViewColumn
        Public Sub New(cellTemplate As SWF.DataGridViewCell)
            MyBase.New(cellTemplate)
        End Sub
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New SWF.DataGridViewTextBoxCell())
            SortMode = SWF.DataGridViewColumnSortMode.Automatic
        End Sub
    End Class

    Public Class DataGridViewCheckBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New SWF.DataGridViewCheckBoxCell())
            DefaultCellStyle.Alignment = SWF.DataGridViewContentAlignment.MiddleCenter
        End Sub
    End Class

    ''' <summary>Image column whose Image and cell values are resource handles.</summary>
    Public Class DataGridViewImageColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewImageCell())
            DefaultCellStyle.Alignment = SWF.DataGridViewContentAlignment.MiddleCenter
        End Sub
        ''' <summary>Shown in cells whose value is Nothing.</summary>
        Public Property Image As AssemblyResourceHandle
        Public Property ImageLayout As DataGridViewImageCellLayout
        Public Property ValuesAreIcons As Boolean
        Public Property IsExcludedFromColumnChooser As Boolean
    End Class

    ''' <summary>
    ''' Shows a resource handle (the cell's value, or the column's Image when the value is Nothing)
    ''' as a light-grey 16x16 placeholder; a real Image value is shown as it is.
    ''' </summary>
    Friend Class DataGridViewImageCell
        Inherits SWF.DataGridViewImageCell
        Implements DataGridViewCell

        Private Shared ReadOnly Placeholder As Image = MakePlaceholder()
        Private Shared ReadOnly Blank As Image = New Bitmap(1, 1)

        Private Shared Function MakePlaceholder() As Image
            Dim b As New Bitmap(16, 16)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.Gainsboro)
                g.DrawRectangle(Pens.DarkGray, 0, 0, 15, 15)
            End Using
            Return b
        End Function

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As SWF.DataGridViewCellStyle,
                                                        valueTypeConverter As TypeConverter, formattedValueTypeConverter As TypeConverter,
                                                        context As SWF.DataGridViewDataErrorContexts) As Object
            If TypeOf value Is Image Then Return value
            If TypeOf value Is AssemblyResourceHandle Then Return Placeholder
            If DataGridView IsNot Nothing AndAlso rowIndex = DataGridView.NewRowIndex Then Return Blank
            Dim column = TryCast(OwningColumn, DataGridViewImageColumn)
            Return If(column IsNot Nothing AndAlso column.Image IsNot Nothing, Placeholder, Blank)
        End Function

        ''' <summary>The new row's cell starts empty (Windows Forms would give it an error picture).</summary>
        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                Return Nothing
            End Get
        End Property

        Private Property C_Value As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Private Property C_ToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
            End Set
        End Property
    End Class

    ' Enums: copies of the Windows Forms ones with the same values.
    Public Enum DataGridViewAutoSizeColumnMode
        NotSet = 0 : None = 1 : ColumnHeader = 2 : AllCellsExceptHeader = 4 : AllCells = 6 : DisplayedCellsExceptHeader = 8 : DisplayedCells = 10 : Fill = 16
    End Enum

    Public Enum DataGridViewContentAlignment
        NotSet = 0 : TopLeft = 1 : TopCenter = 2 : TopRight = 4 : MiddleLeft = 16 : MiddleCenter = 32 : MiddleRight = 64 : BottomLeft = 256 : BottomCenter = 512 : BottomRight = 1024
    End Enum

    Public Enum DataGridViewTriState
        NotSet = 0 : [True] = 1 : [False] = 2
    End Enum

    Public Enum DataGridViewCellBorderStyle
        Custom = 0 : [Single] = 1 : Raised = 2 : Sunken = 3 : None = 4 : SingleVertical = 5 : RaisedVertical = 6 : SunkenVertical = 7 : SingleHorizontal = 8 : RaisedHorizontal = 9 : SunkenHorizontal = 10
    End Enum

    Public Enum DataGridViewColumnSortMode
        NotSortable = 0 : Automatic = 1 : Programmatic = 2
    End Enum

    Public Enum DataGridViewColumnHeadersHeightSizeMode
        EnableResizing = 0 : DisableResizing = 1 : AutoSize = 2
    End Enum

    Public Enum DataGridViewImageCellLayout
        NotSet = 0 : Normal = 1 : Stretch = 2 : Zoom = 3
    End Enum

End Namespace
