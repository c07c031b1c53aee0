' Stand-in for ObjectListView (BrightIdeasSoftware): a details-view ListView showing model objects.
Imports System.Collections
Imports System.ComponentModel
Imports System.Reflection
Namespace BrightIdeasSoftware
    Public Delegate Function AspectGetterDelegate(ByVal rowObject As Object) As Object

    Public Interface IModelFilter
        Function Filter(ByVal modelObject As Object) As Boolean
    End Interface

    Public Class ObjectListView
        Inherits ListView
        Private _objects As New ArrayList
        Private _checked As New HashSet(Of Object)
        Private _items As New Dictionary(Of Object, ListViewItem)
        Private _modelFilter, _additionalFilter As IModelFilter
        Private _sortColumn As OLVColumn, _sortOrder As SortOrder, _building As Boolean
        Public Property SecondarySortColumn As OLVColumn
        Public Property DefaultRenderer As BaseRenderer
        Public Property UseFiltering As Boolean = True
        Public Event BeforeSorting As EventHandler(Of BeforeSortingEventArgs)

        Public Sub New()
            View = View.Details
        End Sub

        Public Property Objects As IEnumerable
            Get
                Return _objects
            End Get
            Set(ByVal value As IEnumerable)
                SetObjects(value)
            End Set
        End Property

        ' Checks of models no longer in the list are dropped.
        Public Sub SetObjects(ByVal collection As IEnumerable)
            _objects = New ArrayList
            If collection IsNot Nothing Then
                For Each o In collection
                    _objects.Add(o)
                Next
            End If
            _checked.IntersectWith(_objects.Cast(Of Object))
            BuildList()
        End Sub

        Public Sub ClearObjects()
            SetObjects(Nothing)
        End Sub

        ' Rows: the models passing the filters, in sort order.
        Protected Sub BuildList()
            Dim rows As IEnumerable(Of Object) = _objects.Cast(Of Object)()
            If UseFiltering Then rows = rows.Where(Function(o) (_modelFilter Is Nothing OrElse _modelFilter.Filter(o)) AndAlso (_additionalFilter Is Nothing OrElse _additionalFilter.Filter(o)))
            If _sortColumn IsNot Nothing Then
                Dim c = _sortColumn, c2 = SecondarySortColumn, cmp As New AspectComparer
                Dim s = If(_sortOrder = SortOrder.Descending, rows.OrderByDescending(Function(o) c.GetValue(o), cmp), rows.OrderBy(Function(o) c.GetValue(o), cmp))
                If c2 IsNot Nothing Then s = s.ThenBy(Function(o) c2.GetValue(o), cmp)
                rows = s
            End If
            Dim sel = SelectedObjects
            BeginUpdate()
            _building = True
            Items.Clear()
            _items.Clear()
            Dim cols = Columns.Cast(Of ColumnHeader)().ToArray()
            Dim list As New List(Of ListViewItem)
            For Each o In rows
                Dim it As New ListViewItem(cols.Select(Function(h) If(TypeOf h Is OLVColumn, DirectCast(h, OLVColumn).GetStringValue(o), "")).ToArray())
                it.Tag = o
                it.Checked = _checked.Contains(o)
                _items(o) = it
                list.Add(it)
            Next
            Items.AddRange(list.ToArray())
            _building = False
            For Each o In sel
                SelectObject(o)
            Next
            EndUpdate()
        End Sub

        Private Function ItemOf(ByVal model As Object) As ListViewItem
            Dim it As ListViewItem = Nothing
            If model IsNot Nothing Then _items.TryGetValue(model, it)
            Return it
        End Function

        ' The ListView itself toggles a check box on a double-click; here a double-click leaves the
        ' checks to the program's own DoubleClick handler.
        Private _doubleClick As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _doubleClick = e.Clicks > 1
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            _doubleClick = False
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _doubleClick = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnItemChecked(ByVal e As ItemCheckedEventArgs)
            If _building Then Return
            If _doubleClick Then
                ' The check is set back unseen, as rows being built are.
                _building = True
                e.Item.Checked = Not e.Item.Checked
                _building = False
                Return
            End If
            If e.Item.Tag IsNot Nothing Then
                If e.Item.Checked Then _checked.Add(e.Item.Tag) Else _checked.Remove(e.Item.Tag)
            End If
            MyBase.OnItemChecked(e)
        End Sub

        ' Checked models, hidden (filtered) ones included, in list order.
        Public Property CheckedObjects As IList
            Get
                Return New ArrayList(_objects.Cast(Of Object)().Where(Function(o) _checked.Contains(o)).ToArray())
            End Get
            Set(ByVal value As IList)
                CheckedObjectsEnumerable = value
            End Set
        End Property

        Public Property CheckedObjectsEnumerable As IEnumerable
            Get
                Return CheckedObjects
            End Get
            Set(ByVal value As IEnumerable)
                _checked = New HashSet(Of Object)
                If value IsNot Nothing Then
                    For Each o In value
                        _checked.Add(o)
                    Next
                End If
                BeginUpdate()
                For Each it As ListViewItem In Items
                    Dim c = _checked.Contains(it.Tag)
                    If it.Checked <> c Then it.Checked = c
                Next
                EndUpdate()
            End Set
        End Property

        Public Sub CheckObject(ByVal model As Object)
            _checked.Add(model)
            Dim it = ItemOf(model)
            If it IsNot Nothing Then it.Checked = True
        End Sub

        Public Sub UncheckObject(ByVal model As Object)
            _checked.Remove(model)
            Dim it = ItemOf(model)
            If it IsNot Nothing Then it.Checked = False
        End Sub

        Public Property SelectedObjects As IList
            Get
                Return New ArrayList(SelectedItems.Cast(Of ListViewItem)().Select(Function(i) i.Tag).ToArray())
            End Get
            Set(ByVal value As IList)
                DeselectAll()
                If value IsNot Nothing Then
                    For Each o In value
                        SelectObject(o)
                    Next
                End If
            End Set
        End Property

        Public Property SelectedObject As Object
            Get
                Dim it = SelectedItem
                Return If(it Is Nothing, Nothing, it.Tag)
            End Get
            Set(ByVal value As Object)
                DeselectAll()
                SelectObject(value)
            End Set
        End Property

        Public Property SelectedItem As ListViewItem
            Get
                Return If(SelectedItems.Count = 0, Nothing, SelectedItems(0))
            End Get
            Set(ByVal value As ListViewItem)
                DeselectAll()
                If value IsNot Nothing Then value.Selected = True
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return If(SelectedIndices.Count = 0, -1, SelectedIndices(0))
            End Get
            Set(ByVal value As Integer)
                DeselectAll()
                If value >= 0 AndAlso value < Items.Count Then Items(value).Selected = True
            End Set
        End Property

        Public Sub SelectObject(ByVal model As Object, Optional ByVal setFocus As Boolean = False)
            Dim it = ItemOf(model)
            If it Is Nothing Then Return
            it.Selected = True
            If setFocus Then it.Focused = True
        End Sub

        Public Sub DeselectAll()
            SelectedIndices.Clear()
        End Sub

        Public Sub EnsureModelVisible(ByVal model As Object)
            Dim it = ItemOf(model)
            If it IsNot Nothing Then it.EnsureVisible()
        End Sub

        Public Function GetColumn(ByVal index As Integer) As OLVColumn
            Return TryCast(Columns(index), OLVColumn)
        End Function

        Public Property ModelFilter As IModelFilter
            Get
                Return _modelFilter
            End Get
            Set(ByVal value As IModelFilter)
                _modelFilter = value
                BuildList()
            End Set
        End Property

        Public Property AdditionalFilter As IModelFilter
            Get
                Return _additionalFilter
            End Get
            Set(ByVal value As IModelFilter)
                _additionalFilter = value
                BuildList()
            End Set
        End Property

        Public Overloads Sub Sort(ByVal column As OLVColumn)
            Sort(column, SortOrder.Ascending)
        End Sub

        Public Overloads Sub Sort(ByVal column As OLVColumn, ByVal order As SortOrder)
            Dim e As New BeforeSortingEventArgs With {.ColumnToSort = column, .SortOrder = order, .SecondaryColumnToSort = SecondarySortColumn}
            RaiseEvent BeforeSorting(Me, e)
            If e.Cancel Then Return
            _sortColumn = e.ColumnToSort
            _sortOrder = e.SortOrder
            BuildList()
        End Sub

        Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            Dim c = GetColumn(e.Column)
            If c IsNot Nothing AndAlso c.Sortable Then Sort(c, If(c Is _sortColumn AndAlso _sortOrder <> SortOrder.Descending, SortOrder.Descending, SortOrder.Ascending))
        End Sub

        ' Owner draw: image renderers paint their cells, everything else is drawn by the ListView.
        Protected Overrides Sub OnDrawColumnHeader(ByVal e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawColumnHeader(e)
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
            e.DrawDefault = View <> View.Details
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
            Dim c = GetColumn(e.ColumnIndex), r As BaseRenderer = Nothing
            If c IsNot Nothing Then r = If(c.Renderer, DefaultRenderer)
            Dim imgs = If(r Is Nothing, Nothing, r.GetImages(c.GetValue(e.Item.Tag), Me))
            If imgs Is Nothing Then
                e.DrawDefault = True
            Else
                Dim g = e.Graphics, b = e.Bounds, x = b.X + 2
                Using br As New SolidBrush(If(e.Item.Selected, SystemColors.Highlight, BackColor))
                    g.FillRectangle(br, b)
                End Using
                g.SetClip(b)
                For Each img In imgs
                    Dim h = Math.Min(img.Height, b.Height), w = img.Width * h \ Math.Max(img.Height, 1)
                    g.DrawImage(img, New Rectangle(x, b.Y + (b.Height - h) \ 2, w, h))
                    x += w
                Next
                g.ResetClip()
            End If
            MyBase.OnDrawSubItem(e)
        End Sub

        Private Class AspectComparer
            Implements IComparer(Of Object)
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer(Of Object).Compare
                If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, If(y Is Nothing, 0, -1), 1)
                If x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then Return DirectCast(x, IComparable).CompareTo(y)
                Return String.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCultureIgnoreCase)
            End Function
        End Class
    End Class

    Public Class FastDataListView
        Inherits ObjectListView
        Private _source As Object

        ' A binding list is followed: any change rebuilds the rows.
        Public Property DataSource As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                Dim b = TryCast(_source, IBindingList)
                If b IsNot Nothing Then RemoveHandler b.ListChanged, AddressOf SourceChanged
                _source = value
                b = TryCast(value, IBindingList)
                If b IsNot Nothing Then AddHandler b.ListChanged, AddressOf SourceChanged
                SourceChanged(Nothing, Nothing)
            End Set
        End Property

        Private Sub SourceChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            SetObjects(TryCast(_source, IEnumerable))
        End Sub
    End Class

    Public Class OLVColumn
        Inherits ColumnHeader
        Public Property AspectName As String
        Public Property AspectGetter As AspectGetterDelegate
        Public Property AspectToStringFormat As String
        Public Property Renderer As BaseRenderer
        Public Property Sortable As Boolean = True
        Public Property IsEditable As Boolean

        ' The aspect: AspectGetter, else the model's property or field named AspectName.
        Public Function GetValue(ByVal rowObject As Object) As Object
            If AspectGetter IsNot Nothing Then Return AspectGetter(rowObject)
            If rowObject Is Nothing OrElse String.IsNullOrEmpty(AspectName) Then Return Nothing
            Const f = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
            Dim p = rowObject.GetType().GetProperty(AspectName, f)
            If p IsNot Nothing Then Return p.GetValue(rowObject, Nothing)
            Dim fi = rowObject.GetType().GetField(AspectName, f)
            Return If(fi Is Nothing, Nothing, fi.GetValue(rowObject))
        End Function

        Public Function GetStringValue(ByVal rowObject As Object) As String
            Dim v = GetValue(rowObject)
            If v Is Nothing Then Return ""
            If String.IsNullOrEmpty(AspectToStringFormat) Then Return v.ToString()
            Return String.Format(AspectToStringFormat, v)
        End Function
    End Class

    Public Class BeforeSortingEventArgs
        Inherits CancelEventArgs
        Public Property ColumnToSort As OLVColumn
        Public Property SortOrder As SortOrder
        Public Property SecondaryColumnToSort As OLVColumn
    End Class

    ' A renderer that returns no images leaves the cell to the ListView's own text drawing.
    Public Class BaseRenderer
        Inherits Component
        Public Overridable Function GetImages(ByVal aspect As Object, ByVal olv As ObjectListView) As Image()
            Return Nothing
        End Function
    End Class

    Public Class HighlightTextRenderer
        Inherits BaseRenderer
        Public Property Filter As TextMatchFilter
        Public Sub New()
        End Sub
        Public Sub New(ByVal filter As TextMatchFilter)
            Me.Filter = filter
        End Sub
    End Class

    ' Keys and images alternate; a missing aspect looks up the key "", an unmapped one shows its text.
    Public Class MappedImageRenderer
        Inherits BaseRenderer
        Private ReadOnly _map As New Hashtable
        Public Sub New(ByVal keysAndImages As Object())
            For i = 0 To keysAndImages.Length - 2 Step 2
                _map(If(keysAndImages(i), "")) = keysAndImages(i + 1)
            Next
        End Sub
        Public Overrides Function GetImages(ByVal aspect As Object, ByVal olv As ObjectListView) As Image()
            Dim img = TryCast(_map(If(aspect, "")), Image)
            Return If(img Is Nothing, Nothing, New Image() {img})
        End Function
    End Class

    ' Draws the list's SmallImageList image ImageName once per step of the value between MinimumValue and MaximumValue.
    Public Class MultiImageRenderer
        Inherits BaseRenderer
        Public Property ImageName As String
        Public Property MaxNumberImages As Integer = 10
        Public Property MinimumValue As Integer
        Public Property MaximumValue As Integer = 100
        Public Overrides Function GetImages(ByVal aspect As Object, ByVal olv As ObjectListView) As Image()
            Dim img As Image = Nothing, v As Double
            If olv.SmallImageList IsNot Nothing AndAlso ImageName IsNot Nothing Then img = olv.SmallImageList.Images(ImageName)
            If img Is Nothing OrElse Not Double.TryParse(Convert.ToString(aspect), v) OrElse MaximumValue <= MinimumValue Then Return New Image() {}
            Dim n = CInt(Math.Ceiling(MaxNumberImages * (Math.Min(v, MaximumValue) - MinimumValue) / (MaximumValue - MinimumValue)))
            Return Enumerable.Repeat(img, Math.Max(n, 0)).ToArray()
        End Function
    End Class

    ' Matches a model when one of the list's columns holds the text (contains, prefix or regex).
    Public Class TextMatchFilter
        Implements IModelFilter
        Private ReadOnly _olv As ObjectListView, _text As String, _kind As Integer
        Private ReadOnly _re As System.Text.RegularExpressions.Regex

        Private Sub New(ByVal olv As ObjectListView, ByVal text As String, ByVal kind As Integer)
            _olv = olv : _text = text : _kind = kind
            If kind = 2 Then
                Try
                    _re = New System.Text.RegularExpressions.Regex(text, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Catch ex As ArgumentException
                End Try
            End If
        End Sub

        Public Shared Function Contains(ByVal olv As ObjectListView, ByVal text As String) As TextMatchFilter
            Return New TextMatchFilter(olv, text, 0)
        End Function
        Public Shared Function Prefix(ByVal olv As ObjectListView, ByVal text As String) As TextMatchFilter
            Return New TextMatchFilter(olv, text, 1)
        End Function
        Public Shared Function Regex(ByVal olv As ObjectListView, ByVal text As String) As TextMatchFilter
            Return New TextMatchFilter(olv, text, 2)
        End Function

        Public Function Filter(ByVal modelObject As Object) As Boolean Implements IModelFilter.Filter
            For Each c In _olv.Columns.OfType(Of OLVColumn)()
                Dim s = c.GetStringValue(modelObject)
                Select Case _kind
                    Case 0 : If s.IndexOf(_text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then Return True
                    Case 1 : If s.StartsWith(_text, StringComparison.CurrentCultureIgnoreCase) Then Return True
                    Case Else : If _re IsNot Nothing AndAlso _re.IsMatch(s) Then Return True
                End Select
            Next
            Return False
        End Function
    End Class
End Namespace
