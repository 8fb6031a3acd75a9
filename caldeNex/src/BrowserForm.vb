''' <summary>
''' On load, navigates WebBrowser1 to myZadaniWebPut, or to a fixed default address when that field
''' is blank.
''' </summary>
Public Class BrowserForm
    Friend myZadaniWebPut As String = String.Empty

    Private Sub BrowserForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If String.IsNullOrWhiteSpace(myZadaniWebPut) Then myZadaniWebPut = "https://www.portal.example/ba/"

        WebBrowser1.Navigate(myZadaniWebPut)

    End Sub

End Class
