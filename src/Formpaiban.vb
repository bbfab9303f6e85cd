' When the form closes, it calls Del1.DeleteQuery and then empties the report and report2 tables
' through con.
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class Formpaiban
    Inherits System.Windows.Forms.Form

    Private Sub Formpaiban_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Formpaiban_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cmdd As OleDbCommand = New OleDbCommand()
        Me.Del1.DeleteQuery()
        cmdd.Connection = con
        cmdd.CommandType = CommandType.Text
        ' With no WHERE clause, every row is removed.
        cmdd.CommandText = "delete * from report  "
        ' con must be closed here, because Open fails on an open connection; each delete opens and
        ' closes it on its own.
        Me.con.Open()
        cmdd.ExecuteNonQuery()
        Me.con.Close()
        cmdd.CommandText = "delete * from report2  "
        Me.con.Open()
        cmdd.ExecuteNonQuery()
        Me.con.Close()

    End Sub
End Class
