' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms): thin Windows Forms subclasses plus the
' Visual WebGui-only members that the project's forms use. Written from how src/ calls it.
Imports System.Drawing
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    ''' <summary>Shared by the things that take part in drag and drop (here only ListViewItem).</summary>
    Public Interface Component
    End Interface

    ''' <summary>A border colour (look only). Code assigns a plain Color to it.</summary>
    Public Class BorderColor
        Private ReadOnly _color As Color
        Public Sub New(color As Color)
            _color = color
        End Sub
        Public Shared Widening Operator CType(color As Color) As BorderColor
            Return New BorderColor(color)
        End Operator
    End Class

    ''' <summary>Windows Forms' Padding is a structure, so this one converts to and from it.</summary>
    Public Structure Padding
        Private ReadOnly _p As SWF.Padding
        Public Sub New(all As Integer)
            _p = New SWF.Padding(all)
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            _p = New SWF.Padding(left, top, right, bottom)
        End Sub
        Public Shared Widening Operator CType(p As Padding) As SWF.Padding
            Return p._p
        End Operator
        Public Shared Widening Operator CType(p As SWF.Padding) As Padding
            Return New Padding(p.Left, p.Top, p.Right, p.Bottom)
        End Operator
    End Structure

    Public Class KeyEventArgs
        Inherits SWF.KeyEventArgs
        Public Sub New(keyData As SWF.Keys)
            MyBase.New(keyData)
        End Sub
    End Class

    Public Class DragEventArgs
        Inherits SWF.DragEventArgs
        Public Sub New(data As SWF.IDataObject, keyState As Integer, x As Integer, y As Integer, allowedEffect As SWF.DragDropEffects, effect As SWF.DragDropEffects)
            MyBase.New(data, keyState, x, y, allowedEffect, effect)
        End Sub
    End Class

    ''' <summary>Raised for a drop of one item on another: Source is the dragged item, ExplicitTarget the one it was dropped on.</summary>
    Public Class DragDropEventArgs
        Inherits DragEventArgs
        Public Sub New(source As Component, explicitTarget As Component)
            MyBase.New(Nothing, 0, 0, 0, SWF.DragDropEffects.Move, SWF.DragDropEffects.Move)
            Me.Source = source
            Me.ExplicitTarget = explicitTarget
        End Sub
        Public ReadOnly Property Source As Component
        Public ReadOnly Property ExplicitTarget As Component
    End Class

    Public Class Form
        Inherits SWF.Form
        Public Property CustomTemplate As String

        ''' <summary>The web host's window size is that of its content; the title bar comes on top.</summary>
        Public Shadows Property Size As Size
            Get
                Return ClientSize
            End Get
            Set(value As Size)
                ClientSize = value
            End Set
        End Property

        ''' <summary>A web host never blocks: the form is shown modeless and the call returns at once.</summary>
        Public Shadows Function ShowDialog() As Gizmox.WebGUI.Forms.DialogResult
            Show()
            Return Gizmox.WebGUI.Forms.DialogResult.None
        End Function
    End Class

    Public Class UserControl
        Inherits SWF.UserControl
        Public Property CustomTemplate As String
    End Class

    Public Class Button
        Inherits SWF.Button
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
    End Class

    Public Class Label
        Inherits SWF.Label
        Public Property CustomTemplate As String
    End Class

    Public Class CheckBox
        Inherits SWF.CheckBox
    End Class

    Public Class ComboBox
        Inherits SWF.ComboBox
        Public Property AllowDrag As Boolean

        ''' <summary>
        ''' Selects the item whose value equals the given one taken as the value's type, so that an
        ''' enum selects the item that holds its number, as in the web host; none when there is none.
        ''' </summary>
        Public Shadows Property SelectedValue As Object
            Get
                Return MyBase.SelectedValue
            End Get
            Set(value As Object)
                For i = 0 To Items.Count - 1
                    Dim v = FilterItemOnProperty(Items(i), ValueMember)
                    If Equals(v, value) OrElse (TypeOf value Is IConvertible AndAlso v IsNot Nothing AndAlso Equals(v, Convert.ChangeType(value, v.GetType()))) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property
    End Class

    Public Module ComboBoxItems
        ''' <summary>Visual WebGui's Items.AddRange also takes a list (e.g. a List(Of String)).</summary>
        <Runtime.CompilerServices.Extension>
        Public Sub AddRange(items As SWF.ComboBox.ObjectCollection, values As IEnumerable)
            For Each v In values
                items.Add(v)
            Next
        End Sub
    End Module

    Public Class MaskedTextBox
        Inherits SWF.MaskedTextBox
        Public Property AllowDrag As Boolean
        Public Property CustomStyle As String
    End Class

    ''' <summary>Panels sit in flow layouts with no margin, as the designer placed them.</summary>
    Public Class Panel
        Inherits SWF.Panel
        Public Sub New()
            Margin = SWF.Padding.Empty
        End Sub
    End Class

    ''' <summary>Grows to show all of its content, as the web host's flow panel does.</summary>
    Public Class FlowLayoutPanel
        Inherits SWF.FlowLayoutPanel
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class GroupBox
        Inherits SWF.GroupBox
    End Class

    ''' <summary>The designer brackets its set-up with BeginInit/EndInit, which need nothing here.</summary>
    Public Class TabControl
        Inherits SWF.TabControl
        Implements ComponentModel.ISupportInitialize
        Private Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TabPage
        Inherits SWF.TabPage
    End Class

    Public Class ToolTip
        Inherits SWF.ToolTip
    End Class

    Public Class ContextMenu
        Inherits SWF.ContextMenu
    End Class

    Public Class MenuItem
        Inherits SWF.MenuItem
    End Class

    ' Enums: copies of the Windows Forms ones with the same values.
    Public Enum DockStyle
        None = 0 : Top = 1 : Bottom = 2 : Left = 3 : Right = 4 : Fill = 5
    End Enum

    <Flags>
    Public Enum AnchorStyles
        None = 0 : Top = 1 : Bottom = 2 : Left = 4 : Right = 8
    End Enum

    Public Enum FlatStyle
        Flat = 0 : Popup = 1 : Standard = 2 : System = 3
    End Enum

    Public Enum ComboBoxStyle
        Simple = 0 : DropDown = 1 : DropDownList = 2
    End Enum

    Public Enum FormBorderStyle
        None = 0 : FixedSingle = 1 : Fixed3D = 2 : FixedDialog = 3 : Sizable = 4 : FixedToolWindow = 5 : SizableToolWindow = 6
    End Enum

    ''' <summary>Solid and Dotted are web-only looks; on the desktop they draw as FixedSingle.</summary>
    Public Enum BorderStyle
        None = 0 : FixedSingle = 1 : Fixed3D = 2 : Solid = 1 : Dotted = 1
    End Enum

    Public Enum HorizontalAlignment
        Left = 0 : Right = 1 : Center = 2
    End Enum

    Public Enum ColumnHeaderStyle
        None = 0 : Nonclickable = 1 : Clickable = 2
    End Enum

    Public Enum AutoValidate
        Inherit = -1 : Disable = 0 : EnablePreventFocusChange = 1 : EnableAllowFocusChange = 2
    End Enum

End Namespace
