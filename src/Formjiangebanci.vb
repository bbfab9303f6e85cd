''' <summary>
''' Edits the banci table of PaibanDataSet: loads it when the form opens, saves and reloads it on
''' Button1, and closes on Button2 without writing pending edits.
''' </summary>
Public Class Formjiangebanci

    Private Sub Formjiangebanci_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.BanciTableAdapter.Update(Me.PaibanDataSet.banci)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        ' Refills Formsettings' own copy of banci so that form also shows the saved rows.
        Formsettings.BanciTableAdapter.Fill(Formsettings.PaibanDataSet.banci)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
