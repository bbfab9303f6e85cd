' Stand-in for faults of Mono's DataGridView that stop a form moving its own editor over the
' grid's cells (Formmap's report-shift list, Formbanci's time picker and date-group list):
' - every resize raises Scroll (its OnResize replays the scroll bars' unchanged positions through
'   OnScroll), from the first Size the designer sets on; .NET's grid raises Scroll only when its
'   view scrolls. Formmap's Scroll handler replays the cell last entered, which no grid has entered
'   yet while the form is made, so Formmap could not open.
' - a value set on a bound cell while the grid's list holds no item for its row (the list is being
'   refilled and the grid leaves its current cell) is written to the row's old item, which throws;
'   .NET's cell keeps such a value itself. Formmap's Ok refills the shifts while the grid's current
'   cell is the report-shift cell, whose CellLeave writes the editor's text back.
' - the grid raises no CellLeave for its current cell when the focus leaves it (a click on a
'   button); .NET's grid does, so a form whose CellLeave writes its editor back (Formmap's list,
'   Formbanci's time picker and date-group list) has it written before the button's click runs.
' - when its list's position is moved by code, the grid raises CellLeave for the old row after the
'   position has moved; .NET's grid raises none there. Such a form's CellLeave would write the
'   editor's stale value onto the row moved to (Formbanci's Back and moves, Formmap's Ok), so a
'   bound grid raises CellLeave only while the position is still the row being left.
' A form whose grid meets these creates it as this one in its designer.
Public Class EditorGridView
    Inherits DataGridView

    Private resizing As Boolean

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        resizing = True
        Try
            MyBase.OnResize(e)
        Finally
            resizing = False
        End Try
    End Sub

    Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
        If Not resizing Then MyBase.OnScroll(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If CurrentCell IsNot Nothing Then OnCellLeave(New DataGridViewCellEventArgs(CurrentCell.ColumnIndex, CurrentCell.RowIndex))
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnCellLeave(ByVal e As DataGridViewCellEventArgs)
        If DataSource Is Nothing OrElse BindingContext(DataSource, DataMember).Position = e.RowIndex Then MyBase.OnCellLeave(e)
    End Sub

    Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
        If e.Column.CellTemplate IsNot Nothing AndAlso e.Column.CellTemplate.GetType() Is GetType(DataGridViewTextBoxCell) Then e.Column.CellTemplate = New ListTextBoxCell
        MyBase.OnColumnAdded(e)
    End Sub

    ''' <summary>A text box cell that sets no value on a data item its grid's list no longer holds.</summary>
    Private Class ListTextBoxCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            Dim grid = DataGridView
            If grid IsNot Nothing AndAlso grid.DataSource IsNot Nothing AndAlso OwningColumn IsNot Nothing AndAlso OwningColumn.DataPropertyName <> "" _
                AndAlso grid.BindingContext(grid.DataSource, grid.DataMember).Count <= rowIndex Then Return True
            Return MyBase.SetValue(rowIndex, value)
        End Function
    End Class
End Class
