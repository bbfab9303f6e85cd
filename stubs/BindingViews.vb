' Stand-in for faults of Mono's Windows Forms with rows bound through a BindingSource:
' - Mono's BindingSource.AddNew leaves its position where it was, where .NET's moves it to the new
'   row (the forms read the new row as bs.Current and save it with bs.EndEdit);
' - when the new row is committed, the DataView announces it once more with ItemAdded although
'   no item was added; .NET's grid ignores that, Mono's adds a second grid row for it, and the
'   forms then read a row that has no data behind it.
' - the first row added to an empty list takes position 0 before Mono's grid has a row for it, so
'   the grid keeps no current row (the forms act on DataGridView1.CurrentRow after adding).
' - DataGridView.Rows.Remove on a bound grid drops the grid row but leaves its item in the list
'   (.NET deletes the item); the forms delete employees, groups, shifts and rules that way.
' - a bound grid adds its rows without raising RowsAdded (.NET raises it), so the forms' serial
'   number columns stay empty.
' - a bound grid that loses the focus keeps the edit of its current row open (.NET's row validation
'   ends it), so a row added and typed in is not in the table when a Save button is clicked.
' - a sorted list moves a new row when its edit ends (ItemMoved); Mono's grid then rebuilds all its
'   rows, even while a click is changing its current cell, and the click goes on with a cell of a
'   dropped row and throws. .NET's grid keeps its rows, which show the list's items by index.
' - before the grid drops the row of a deleted item, Mono's grid moves its current cell to the next
'   row and the binding source to that row's index, which after the delete is the row after it;
'   .NET leaves the binding source on the row the grid shows as current.
' The typed DataSet therefore hands its binding sources views that move the binding sources to
' the row they add (announcing the position again when it was already there), pass on only the
' ItemAdded events that add an item, and pass on a move as a change of the item; they also watch
' the grids bound to them, deleting the item of a row a grid dropped, raising RowsAdded for the
' rows a grid adds, ending the current row's edit when a grid loses the focus, and putting the
' binding source back on the grid's current row after a delete.
Imports System.ComponentModel

Partial Public Class paibanDataSet
    Implements IListSource

    Private Function GetBindingList() As IList Implements IListSource.GetList
        Return New BindingViewManager(Me)
    End Function

    Private ReadOnly Property ContainsBindingLists() As Boolean Implements IListSource.ContainsListCollection
        Get
            Return True
        End Get
    End Property

    Private Class BindingViewManager
        Inherits DataViewManager
        Implements ITypedList

        Public Sub New(ByVal dataSet As DataSet)
            MyBase.New(dataSet)
        End Sub

        Private Function GetTableProperties(ByVal listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Dim tables As New List(Of PropertyDescriptor)
            For Each table As DataTable In DataSet.Tables
                tables.Add(New TableProperty(table))
            Next
            Return New PropertyDescriptorCollection(tables.ToArray())
        End Function

        Private Function GetName(ByVal listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return DataSet.DataSetName
        End Function
    End Class

    ''' <summary>A table of the DataSet, as a binding source's DataMember finds it.</summary>
    Private Class TableProperty
        Inherits PropertyDescriptor
        Private ReadOnly table As DataTable

        Public Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName, Nothing)
            Me.table = table
        End Sub

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return New BindingView(table)
        End Function

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return GetType(DataRowView)
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return GetType(IBindingList)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function
    End Class

    Private Class BindingView
        Inherits DataView
        Private announced As Integer
        Private ReadOnly watched As New List(Of System.Windows.Forms.DataGridView)

        Public Sub New(ByVal table As DataTable)
            MyBase.New(table)
            announced = Count
        End Sub

        Public Overrides Function AddNew() As DataRowView
            Dim row As DataRowView = MyBase.AddNew()
            For Each source In BindingSources()
                If source.Position <> Count - 1 Then
                    source.Position = Count - 1
                Else
                    GetType(System.Windows.Forms.CurrencyManager).GetMethod("OnPositionChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(source.CurrencyManager, {EventArgs.Empty})
                End If
            Next
            Return row
        End Function

        Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso Count = announced Then Exit Sub
            If e.ListChangedType = ListChangedType.ItemMoved Then e = New ListChangedEventArgs(ListChangedType.ItemChanged, e.NewIndex)
            announced = Count
            MyBase.OnListChanged(e)
            If watched Is Nothing Then Exit Sub ' while DataView's constructor runs
            WatchGrids()
            If e.ListChangedType = ListChangedType.ItemDeleted Then
                For Each source In BindingSources()
                    For Each grid In GridsOf(source.CurrencyManager)
                        If grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.RowIndex < source.Count Then source.Position = grid.CurrentCell.RowIndex
                    Next
                Next
            End If
            If e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.ItemChanged Then Exit Sub ' the grid's rows stay
            For Each grid In watched
                Dim rows = BoundRows(grid)
                If rows = 0 Then Continue For
                Dim added = If(e.ListChangedType = ListChangedType.ItemAdded, New System.Windows.Forms.DataGridViewRowsAddedEventArgs(rows - 1, 1), New System.Windows.Forms.DataGridViewRowsAddedEventArgs(0, rows))
                GetType(System.Windows.Forms.DataGridView).GetMethod("OnRowsAdded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {added})
            Next
        End Sub

        ''' <summary>Watches the rows of every grid bound through a binding source to this view.</summary>
        Private Sub WatchGrids()
            For Each source In BindingSources()
                Dim manager = source.CurrencyManager
                For Each grid In GridsOf(manager)
                    If watched.Contains(grid) Then Continue For
                    watched.Add(grid)
                    Dim current = grid
                    AddHandler grid.Rows.CollectionChanged, Sub(sender, change) RowRemoved(current, manager, change)
                    AddHandler grid.Validating, Sub(sender, e) EndRowEdit(current, manager)
                Next
            Next
        End Sub

        ''' <summary>The binding sources that listen to this view.</summary>
        Private Function BindingSources() As List(Of System.Windows.Forms.BindingSource)
            Dim sources As New List(Of System.Windows.Forms.BindingSource)
            Dim listeners As [Delegate] = GetType(DataView).GetField("_onListChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me)
            If listeners Is Nothing Then Return sources
            For Each listener In listeners.GetInvocationList()
                If TypeOf listener.Target Is System.Windows.Forms.BindingSource Then sources.Add(listener.Target)
            Next
            Return sources
        End Function

        ''' <summary>Ends the edit of the grid's current cell, then of its current row, as .NET's row validation does.</summary>
        Private Shared Sub EndRowEdit(ByVal grid As System.Windows.Forms.DataGridView, ByVal manager As System.Windows.Forms.CurrencyManager)
            grid.EndEdit()
            If manager.Position >= 0 Then manager.EndCurrentEdit()
        End Sub

        ''' <summary>The grid's "new row" placeholder, if it has one.</summary>
        Private Shared Function EditingRow(ByVal grid As System.Windows.Forms.DataGridView) As System.Windows.Forms.DataGridViewRow
            Return GetType(System.Windows.Forms.DataGridView).GetField("editing_row", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(grid)
        End Function

        ''' <summary>The grid's rows that stand for list items.</summary>
        Private Shared Function BoundRows(ByVal grid As System.Windows.Forms.DataGridView) As Integer
            Dim editing = EditingRow(grid)
            Return grid.Rows.Count - If(editing IsNot Nothing AndAlso grid.Rows.Contains(editing), 1, 0)
        End Function

        Private Shared Function GridsOf(ByVal manager As System.Windows.Forms.CurrencyManager) As List(Of System.Windows.Forms.DataGridView)
            Dim grids As New List(Of System.Windows.Forms.DataGridView)
            Dim listeners As [Delegate] = GetType(System.Windows.Forms.CurrencyManager).GetField("ListChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(manager)
            If listeners Is Nothing Then Return grids
            For Each listener In listeners.GetInvocationList()
                If TypeOf listener.Target Is System.Windows.Forms.DataGridView Then grids.Add(listener.Target)
            Next
            Return grids
        End Function

        ''' <summary>
        ''' When the grid dropped a row whose item is still listed, deletes that item as .NET does,
        ''' without telling the grid, which has no row for it any more.
        ''' </summary>
        Private Sub RowRemoved(ByVal grid As System.Windows.Forms.DataGridView, ByVal manager As System.Windows.Forms.CurrencyManager, ByVal change As CollectionChangeEventArgs)
            If change.Action <> CollectionChangeAction.Remove OrElse grid.DataSource Is Nothing OrElse change.Element Is EditingRow(grid) Then Exit Sub
            If BoundRows(grid) >= manager.Count Then Exit Sub
            Dim own As New List(Of ListChangedEventHandler)
            Dim listeners As [Delegate] = GetType(System.Windows.Forms.CurrencyManager).GetField("ListChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(manager)
            For Each listener In listeners.GetInvocationList()
                If listener.Target Is grid Then own.Add(listener)
            Next
            For Each handler In own
                RemoveHandler manager.ListChanged, handler
            Next
            Try
                manager.RemoveAt(CType(change.Element, System.Windows.Forms.DataGridViewRow).Index)
            Finally
                For Each handler In own
                    AddHandler manager.ListChanged, handler
                Next
            End Try
        End Sub
    End Class
End Class
