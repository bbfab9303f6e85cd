''' <summary>
''' Work time and shift counts per employee, as Formpaiban's scheduler leaves them in jibenxinxi
''' (worktime, zhibancishu, and the "shift counting" summary in zhicheng).
''' </summary>
Public Class Formworktime

    Private Sub Formworktime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
