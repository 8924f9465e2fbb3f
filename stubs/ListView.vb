' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms.ListView and ListViewItem): a Details view whose
' items can host controls in their cells, carry a context menu, and be dragged onto each other.
Imports System.Drawing
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    ''' <summary>
    ''' Always a Details view. Column 0 of a Windows Forms list shows the item's own Text, which the
    ''' project leaves blank, so the stand-in puts a hidden zero-width column first: the designer's
    ''' columns then sit over the subitems in the order they are added (SubItems(1) under the first
    ''' designer column, and so on).
    ''' </summary>
    Public Class ListView
        Inherits SWF.ListView

        Private ReadOnly _items As ListViewItemCollection
        Private ReadOnly _hosted As New List(Of SWF.Control)
        Private ReadOnly _scrollWatch As New SWF.Timer With {.Interval = 150}
        Private _lastOrigin As Point
        Private _headerBottom As Integer = -1

        Public Sub New()
            View = SWF.View.Details
            MyBase.Columns.Add(New SWF.ColumnHeader With {.Text = "", .Width = 0})
            _items = New ListViewItemCollection(Me)
            ' Windows Forms has no scroll event for a list, so a light timer re-places the hosted
            ' controls when the rows have moved.
            AddHandler _scrollWatch.Tick, Sub() If _hosted.Count > 0 AndAlso RowOrigin() <> _lastOrigin Then LayoutHosted()
        End Sub

        Public Property AutoGenerateColumns As Boolean
        Public Property BorderColor As BorderColor
        Public Property CustomTemplate As String
        Public Property DataMember As String
        Public Property ItemsPerPage As Integer
        ''' <summary>A right click selects the item under the mouse before any context menu opens.</summary>
        Public Property SelectOnRightClick As Boolean

        ''' <summary>
        ''' The list's own drop event, with the Visual WebGui argument type. The stand-in never raises
        ''' it: an item dropped on an item is reported once, on the dragged item's DragDrop.
        ''' </summary>
        Public Shadows Event DragDrop(sender As Object, e As DragEventArgs)

        Public Shadows ReadOnly Property Items As ListViewItemCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>The first selected item, or Nothing.</summary>
        Public ReadOnly Property SelectedItem As ListViewItem
            Get
                If SelectedItems.Count = 0 Then Return Nothing
                Return TryCast(SelectedItems(0), ListViewItem)
            End Get
        End Property

        ''' <summary>Moves the item at fromIndex so that it ends up at toIndex.</summary>
        Public Sub MoveItem(fromIndex As Integer, toIndex As Integer)
            Dim item = MyBase.Items(fromIndex)
            BeginUpdate()
            MyBase.Items.RemoveAt(fromIndex)
            MyBase.Items.Insert(toIndex, item)
            EndUpdate()
            LayoutHosted()
        End Sub

        ''' <summary>
        ''' Drops source on target: when target is one of source's DragTargets, raises the source
        ''' item's DragDrop once, with a DragDropEventArgs naming both; otherwise does nothing.
        ''' </summary>
        Private Sub DropItem(source As ListViewItem, target As ListViewItem)
            If source Is Nothing OrElse target Is Nothing OrElse source.DragTargets Is Nothing Then Return
            If source.DragTargets.Contains(target) Then source.RaiseDragDrop(New DragDropEventArgs(source, target))
        End Sub

        Protected Overrides Sub OnItemDrag(e As SWF.ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            Dim item = TryCast(e.Item, ListViewItem)
            If item IsNot Nothing AndAlso item.AllowDrag Then DoDragDrop(item, SWF.DragDropEffects.Move)
        End Sub

        Protected Overrides Sub OnDragOver(e As SWF.DragEventArgs)
            MyBase.OnDragOver(e)
            Dim source = DraggedItem(e)
            If source Is Nothing Then Return
            Dim target = ItemAtScreen(e.X, e.Y)
            e.Effect = If(target IsNot Nothing AndAlso target.AllowDrop AndAlso source.DragTargets IsNot Nothing AndAlso source.DragTargets.Contains(target),
                          SWF.DragDropEffects.Move, SWF.DragDropEffects.None)
        End Sub

        Protected Overrides Sub OnDragDrop(e As SWF.DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim source = DraggedItem(e)
            Dim target = ItemAtScreen(e.X, e.Y)
            If source IsNot Nothing AndAlso target IsNot Nothing AndAlso target.AllowDrop Then DropItem(source, target)
        End Sub

        Private Function DraggedItem(e As SWF.DragEventArgs) As ListViewItem
            If e.Data Is Nothing OrElse Not e.Data.GetDataPresent(GetType(ListViewItem)) Then Return Nothing
            Dim item = TryCast(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            Return If(item IsNot Nothing AndAlso item.ListView Is Me, item, Nothing)
        End Function

        Private Function ItemAtScreen(x As Integer, y As Integer) As ListViewItem
            Dim p = PointToClient(New Point(x, y))
            Return TryCast(GetItemAt(p.X, p.Y), ListViewItem)
        End Function

        Protected Overrides Sub OnMouseDown(e As SWF.MouseEventArgs)
            If e.Button = SWF.MouseButtons.Right AndAlso SelectOnRightClick Then
                Dim item = GetItemAt(e.X, e.Y)
                If item IsNot Nothing AndAlso Not item.Selected Then
                    SelectedItems.Clear()
                    item.Selected = True
                    item.Focused = True
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As SWF.MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> SWF.MouseButtons.Right Then Return
            Dim item = TryCast(GetItemAt(e.X, e.Y), ListViewItem)
            If item IsNot Nothing AndAlso item.ContextMenu IsNot Nothing Then item.ContextMenu.Show(Me, e.Location)
        End Sub

        Protected Overrides Sub OnColumnWidthChanging(e As SWF.ColumnWidthChangingEventArgs)
            ' The hidden item-text column stays hidden.
            If e.ColumnIndex = 0 Then
                e.NewWidth = 0
                e.Cancel = True
            End If
            MyBase.OnColumnWidthChanging(e)
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As SWF.ColumnWidthChangedEventArgs)
            MyBase.OnColumnWidthChanged(e)
            LayoutHosted()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutHosted()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _scrollWatch.Start()
            LayoutHosted()
        End Sub

        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            _scrollWatch.Stop()
            MyBase.OnHandleDestroyed(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _scrollWatch.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Function RowOrigin() As Point
            Return If(MyBase.Items.Count = 0, Point.Empty, MyBase.Items(0).Bounds.Location)
        End Function

        ''' <summary>
        ''' Puts each item's hosted controls over their cells, hides those scrolled out of view, and
        ''' removes the controls of items no longer in the list.
        ''' </summary>
        Friend Sub LayoutHosted()
            Dim host = HostParent()
            Dim wanted As New HashSet(Of SWF.Control)
            If MyBase.Items.Count > 0 AndAlso IsHandleCreated Then
                If _headerBottom < 0 AndAlso TopItem IsNot Nothing AndAlso TopItem.Index = 0 Then _headerBottom = MyBase.Items(0).Bounds.Top
                _lastOrigin = RowOrigin()
            End If
            For Each it As SWF.ListViewItem In MyBase.Items
                Dim item = TryCast(it, ListViewItem)
                If item Is Nothing Then Continue For
                ' Rows tall enough for a check box or button (a list sizes its rows to its images).
                If item.HostedControls.Count > 0 AndAlso SmallImageList Is Nothing Then SmallImageList = New SWF.ImageList With {.ImageSize = New Size(1, 24)}
                For Each kv In item.HostedControls
                    Dim c = kv.Value
                    wanted.Add(c)
                    If c.Parent IsNot host Then
                        host.Controls.Add(c)
                        _hosted.Add(c)
                    End If
                    If kv.Key < MyBase.Columns.Count AndAlso IsHandleCreated Then
                        Dim r = CellBounds(it, kv.Key)
                        ' Mono's row area clips what scrolls under the header; the list itself does not.
                        Dim minTop = If(host Is Me, Math.Max(0, _headerBottom), 0)
                        If host IsNot Me Then r.Offset(-host.Left, -host.Top)
                        c.Visible = r.Width > 2 AndAlso If(host Is Me, r.Top, r.Bottom) > minTop - 1 AndAlso r.Top < host.ClientSize.Height
                        c.Bounds = Rectangle.Inflate(r, -1, -1)
                    Else
                        c.Visible = False
                    End If
                    c.BringToFront()
                Next
            Next
            For Each c In _hosted.Where(Function(x) Not wanted.Contains(x)).ToList()
                c.Parent?.Controls.Remove(c)
                _hosted.Remove(c)
            Next
        End Sub

        Private Shared ReadOnly MonoItemArea As Reflection.FieldInfo =
            GetType(SWF.ListView).GetField("item_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>
        ''' The list itself; under Mono, the list's inner control that draws the rows, because Mono
        ''' keeps its own inner controls above any child added to the list.
        ''' </summary>
        Private Function HostParent() As SWF.Control
            Dim inner = If(MonoItemArea Is Nothing, Nothing, TryCast(MonoItemArea.GetValue(Me), SWF.Control))
            Return If(inner, Me)
        End Function

        Private Function CellBounds(item As SWF.ListViewItem, subItemIndex As Integer) As Rectangle
            Dim row = item.Bounds
            Dim column = MyBase.Columns(subItemIndex)
            Dim x = row.X
            For Each col As SWF.ColumnHeader In MyBase.Columns
                If col.DisplayIndex < column.DisplayIndex Then x += col.Width
            Next
            Return New Rectangle(x, row.Y, column.Width, row.Height)
        End Function

        ''' <summary>The list's items. Adding and clearing also places or removes hosted controls.</summary>
        Public Shadows Class ListViewItemCollection
            Implements IEnumerable

            Private ReadOnly _owner As ListView

            Friend Sub New(owner As ListView)
                _owner = owner
            End Sub

            Private ReadOnly Property Inner As SWF.ListView.ListViewItemCollection
                Get
                    Return DirectCast(_owner, SWF.ListView).Items
                End Get
            End Property

            Public ReadOnly Property Count As Integer
                Get
                    Return Inner.Count
                End Get
            End Property

            Default Public ReadOnly Property Item(index As Integer) As ListViewItem
                Get
                    Return TryCast(Inner(index), ListViewItem)
                End Get
            End Property

            Public Function Add(item As ListViewItem) As ListViewItem
                Inner.Add(item)
                _owner.LayoutHosted()
                Return item
            End Function

            Public Sub Clear()
                Inner.Clear()
                _owner.LayoutHosted()
            End Sub

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return Inner.GetEnumerator()
            End Function
        End Class
    End Class

    ''' <summary>
    ''' An item whose cells may hold controls (SubItems.Add(control)), with its own context menu, and
    ''' which can be dragged onto the items in DragTargets.
    ''' </summary>
    Public Class ListViewItem
        Inherits SWF.ListViewItem
        Implements Component

        Private ReadOnly _subItems As ListViewSubItemCollection
        ''' <summary>Subitem index to the control shown in that cell.</summary>
        Friend ReadOnly HostedControls As New Dictionary(Of Integer, SWF.Control)

        Public Sub New()
            _subItems = New ListViewSubItemCollection(Me)
        End Sub

        Public Property ContextMenu As ContextMenu
        Public Property AllowDrag As Boolean
        Public Property AllowDrop As Boolean
        ''' <summary>The items this one may be dropped on.</summary>
        Public Property DragTargets As Component()

        ''' <summary>Raised on the dragged item when it is dropped on one of its DragTargets.</summary>
        Public Event DragDrop(sender As Object, e As DragEventArgs)

        Friend Sub RaiseDragDrop(e As DragDropEventArgs)
            RaiseEvent DragDrop(Me, e)
        End Sub

        Public Shadows ReadOnly Property SubItems As ListViewSubItemCollection
            Get
                Return _subItems
            End Get
        End Property

        Public Shadows Class ListViewSubItemCollection
            Private ReadOnly _owner As ListViewItem

            Friend Sub New(owner As ListViewItem)
                _owner = owner
            End Sub

            Public Function Add(text As String) As SWF.ListViewItem.ListViewSubItem
                Return DirectCast(_owner, SWF.ListViewItem).SubItems.Add(text)
            End Function

            ''' <summary>Adds a cell that shows control (its text stays empty).</summary>
            Public Function Add(control As SWF.Control) As SWF.ListViewItem.ListViewSubItem
                Dim subItem = Add("")
                _owner.HostedControls(DirectCast(_owner, SWF.ListViewItem).SubItems.Count - 1) = control
                Dim list = TryCast(_owner.ListView, ListView)
                If list IsNot Nothing Then list.LayoutHosted()
                Return subItem
            End Function
        End Class
    End Class

    Public Class ColumnHeader
        Inherits SWF.ColumnHeader
        Public Property Image As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle
        Public Property Type As ListViewColumnType
    End Class

    ''' <summary>What a list column shows. The project only sets it by number (3 and 4), look only.</summary>
    Public Enum ListViewColumnType
        Text = 0
        Control = 4
    End Enum

End Namespace
