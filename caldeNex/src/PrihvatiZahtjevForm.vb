''' <summary>
''' Shows one incoming request with button and title text chosen by the myJezik field, then reports
''' the user's decision through a callback. The caller sets the friend fields and the callback
''' before showing the form, and the handlers pass those values back unchanged.
''' </summary>
Public Class PrihvatiZahtjevForm

    ''' <summary>
    ''' Assigned through the write-only property below; while it is Nothing, both buttons do
    ''' nothing.
    ''' </summary>
    Private _SetZahtjevCallback As ZahtjeviDelegat

    Friend myZahtjev As Integer
    Friend myJezik As String
    Friend myUser As String
    Friend myKontakt As String

    Public WriteOnly Property SetZahtjevCallback As ZahtjeviDelegat
        Set(ByVal value As ZahtjeviDelegat)
            _SetZahtjevCallback = value
        End Set
    End Property


    Private Sub PrihvatiZahtjevForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Any value other than exactly "English", including Nothing, gets the local-language text.
        If myJezik <> "English" Then
            Me.btnPrihvati.Text = "PRIHVATI ZAHTJEV"
            Me.btnOdbij.Text = "ODBIJ ZAHTJEV"
            Me.Text = "Novi zahtjev (lorneTra Cloud)"
        Else
            Me.btnPrihvati.Text = "ACCEPT REQUEST"
            Me.btnOdbij.Text = "DENY REQUEST"
            Me.Text = "New Request (lorneTra Cloud)"
        End If
    End Sub

    Private Sub btnPrihvati_Click(sender As System.Object, e As System.EventArgs) Handles btnPrihvati.Click
        ' The first argument is 1 for accept; the deny handler below sends 0 with the same three
        ' values.
        If Not _SetZahtjevCallback Is Nothing Then _SetZahtjevCallback.Invoke(1, myZahtjev, myUser, myKontakt)
    End Sub

    Private Sub btnOdbij_Click(sender As System.Object, e As System.EventArgs) Handles btnOdbij.Click
        If Not _SetZahtjevCallback Is Nothing Then _SetZahtjevCallback.Invoke(0, myZahtjev, myUser, myKontakt)
    End Sub

End Class
