' Stand-in for Mono's BindingSource.AddNew, which leaves the position where it was; .NET's moves
' it to the added row, and Formpaiban reads that row as Current. The typed DataSet's views move
' their binding sources themselves (BindingViews.vb), but Formpaiban also adds rows through
' binding sources of its own over plain DataSets: its "New BindingSource" makes this one.
Partial Public Class Formpaiban

    Private Class BindingSource
        Inherits System.Windows.Forms.BindingSource

        Public Overrides Function AddNew() As Object
            Dim item = MyBase.AddNew()
            Position = Count - 1
            Return item
        End Function
    End Class

End Class
