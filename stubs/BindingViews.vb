' Stand-in for two faults of Mono's Windows Forms with rows added through a BindingSource:
' - Mono's BindingSource.AddNew leaves its position where it was, where .NET's moves it to the new
'   row (the forms read the new row as bs.Current and save it with bs.EndEdit);
' - when the new row is committed, the DataView announces it once more with ItemAdded although
'   no item was added; .NET's grid ignores that, Mono's adds a second grid row for it, and the
'   forms then read a row that has no data behind it.
' The typed DataSet therefore hands its binding sources views that move the binding sources to
' the row they add and pass on only the ItemAdded events that add an item.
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

        Public Sub New(ByVal table As DataTable)
            MyBase.New(table)
            announced = Count
        End Sub

        Public Overrides Function AddNew() As DataRowView
            Dim row As DataRowView = MyBase.AddNew()
            Dim listeners As [Delegate] = GetType(DataView).GetField("_onListChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me)
            For Each listener In listeners.GetInvocationList()
                If TypeOf listener.Target Is System.Windows.Forms.BindingSource Then CType(listener.Target, System.Windows.Forms.BindingSource).Position = Count - 1
            Next
            Return row
        End Function

        Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso Count = announced Then Exit Sub
            announced = Count
            MyBase.OnListChanged(e)
        End Sub
    End Class
End Class
