''' <summary>
''' Shows a two-button form whose captions are set to DA and NE on load; clicking either button
''' closes it.
''' </summary>
Public Class YesNoForm
    Private Sub YesNoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnDa.Text = "DA"
        btnNe.Text = "NE"
    End Sub

    Private Sub btnDa_Click(sender As Object, e As EventArgs) Handles btnDa.Click
        Close()
    End Sub

    Private Sub btnNe_Click(sender As Object, e As EventArgs) Handles btnNe.Click
        Close()
    End Sub
End Class
