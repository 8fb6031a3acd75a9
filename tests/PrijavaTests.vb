Imports System.Net
Imports System.Threading
Imports System.Web.ClientServices
Imports Microsoft.Win32

''' <summary>
''' Log in, location authorisation, auto logon, log out, offline work, companies.
''' </summary>
<TestFixture>
Public Class PrijavaTests
    Inherits ProzorTest

    ''' <summary>
    ''' Waits until the first cloud status check settles: the label shows something other than
    ''' OffLine, or the form has switched to offline work. Sign-in then runs against a known
    ''' connectivity state.
    ''' </summary>
    Private Sub Otvori()
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text <> "lorneTra Cloud Server-OffLine" OrElse forma.chWorkOffline.Checked))
    End Sub

    ''' <summary>
    ''' Okruzenje.Prijavi clicks Log In and then pumps messages for one second. Asserts after it
    ''' therefore see the login's effects and any message boxes it raised.
    ''' </summary>
    Private Sub Prijavi(ByVal korisnik As String, ByVal lozinka As String)
        Okruzenje.Prijavi(forma, korisnik, lozinka)
    End Sub

    <Test>
    Public Sub Prijava_PogresnaLozinkaPokazujeGreskuIOstajeOdjavljen()
        Otvori()
        Prijavi("demo", "pogresna")
        Assert.AreEqual("", gUserName)
        Assert.IsFalse(forma.lblPrijavljeniKorisnik.Visible)
        ' The error text is collected by the Okruzenje timer, which closes each message box and
        ' keeps its text.
        Assert.That(Okruzenje.Dijalozi, Has.Some.StartsWith("Unable to authenticate!"))
    End Sub

    <Test>
    Public Sub Prijava_IspravnaPokazujeKorisnikaIFirmeSaZadnjomOdabranom()
        Otvori()
        Prijavi("demo", "demo123")
        Assert.AreEqual("demo", gUserName)
        Assert.AreEqual("Welcome: demo", forma.lblPrijavljeniKorisnik.Text)
        ' demo has two companies. SetUp stored LWIN_102 as the last database, so row 102 is
        ' focused and gFirma becomes LORNETRA102.
        Assert.AreEqual(2, forma.GVFirmeKorisnik.RowCount)
        Assert.AreEqual("102", CStr(forma.GVFirmeKorisnik.GetRowCellValue(forma.GVFirmeKorisnik.FocusedRowHandle, forma.colFirmaID)))
        Assert.AreEqual("LORNETRA102", gFirma)
        ' A successful online login stores UID and an encrypted password, which DecryptString must
        ' turn back into the plain one.
        Using k = Registry.CurrentUser.OpenSubKey(gRegistryName)
            Assert.AreEqual("demo", k.GetValue("UID"))
            Assert.AreEqual("demo123", DecryptString(CStr(k.GetValue("PWD"))))
        End Using
        ' A click on the other company's row selects it.
        forma.GVFirmeKorisnik.FocusedRowHandle = forma.GVFirmeKorisnik.LocateByValue(0, forma.colFirmaID, "101")
        ' Row 101 is focused first, found by LocateByValue from row 0. Raising Click on the grid
        ' then selects it, and gFirma follows to LORNETRA101.
        Okruzenje.Klikni(forma.GCFirmeKorisnik)
        Assert.AreEqual("LORNETRA101", gFirma)
    End Sub

    <Test>
    Public Sub Lokacija_PogresniKodUpozoravaAIzdatiKodPrijavljuje()
        Otvori()
        ' The lambda captures pogresanKod, so setting it to False before the second login changes
        ' the code given to the next ShieldForm.
        Dim pogresanKod As Boolean = True
        ' The Okruzenje timer passes every visible non-main form to this handler every 100 ms. The
        ' handler skips forms that are not ShieldForm or already hold a code, so one dialog is
        ' answered only once.
        Okruzenje.NaFormu = Sub(f)
                                Dim sf = TryCast(f, ShieldForm)
                                If sf Is Nothing OrElse sf.txtActCode.Text <> "" Then Return
                                If pogresanKod Then
                                    sf.txtActCode.Text = "00000"
                                Else
                                    Using wc As New WebClient()
                                        ' The code the server really issued for novi is read from
                                        ' its _state/authcode endpoint.
                                        sf.txtActCode.Text = wc.DownloadString("http://127.0.0.1:8732/_state/authcode?user=novi").Trim
                                    End Using
                                End If
                                sf.chkZapamtiLokaciju.Checked = False
                                sf.btnOK.PerformClick()
                            End Sub
        ' novi's location is unknown, so login opens ShieldForm. With a code not taken from the
        ' server, novi stays signed out and at least one message box is collected.
        Prijavi("novi", "novi123")
        Assert.AreEqual("", gUserName)
        Assert.IsNotEmpty(Okruzenje.Dijalozi)
        pogresanKod = False
        Prijavi("novi", "novi123")
        Assert.AreEqual("novi", gUserName)
        Assert.AreEqual("Welcome: novi", forma.lblPrijavljeniKorisnik.Text)
    End Sub

    <Test>
    Public Sub Lokacija_DrugiZahtjevZaKodUnutarDvijeMinuteSeOdbija()
        ' The server issues a code once the location check finds the location unknown.
        Dim ws As New Cloud.Management.Korisnici.CloudKorisniciClient()
        ws.Endpoint.Address = New ServiceModel.EndpointAddress(GetManagementURI("CloudKorisnici"))
        Assert.AreEqual(2S, ws.ValidacijaLokacije("novi", ""))
        ws.Close()
        Dim sf As New ShieldForm With {.MyUserName = "novi", .myPass = "novi123", .tipPoziva = 2}
        sf.Show()
        ' Two clicks in a row: the first requests a new code, and the second, within two minutes,
        ' is refused. Both texts land in Dijalozi in that order.
        Okruzenje.Klikni(sf.lblPonoviEmail)
        Okruzenje.Klikni(sf.lblPonoviEmail)
        sf.Close()
        Assert.AreEqual("New activation code is sent to your email address. Please wait few minutes to receive new email.", Okruzenje.Dijalozi(0))
        Assert.AreEqual("Please wait at least 2 minutes before you request new activation code!", Okruzenje.Dijalozi.Last())
        ' With the server gone the request cannot be sent: a warning, nothing thrown.
        Okruzenje.ZaustaviServer()
        Try
            Dim bezServera As New ShieldForm With {.MyUserName = "novi", .myPass = "novi123", .tipPoziva = 2}
            bezServera.Show()
            Okruzenje.Klikni(bezServera.lblPonoviEmail)
            bezServera.Close()
            ' Klikni rethrows any exception the click raises, so reaching this assert shows the
            ' missing server produced only the warning box.
            Assert.AreEqual("Cloud Server is currently unable to send new activation code. Please try again in few minutes.", Okruzenje.Dijalozi.Last())
        Finally
            Okruzenje.PokreniServer()
        End Try
    End Sub

    <Test>
    Public Sub AutoLogon_PrijavljujeSpremljenimPodacimaKadJeCloudOnLine()
        ' Credentials are written before the window opens, with the password stored as
        ' EncryptString output, the same form a manual login writes.
        Using k = Registry.CurrentUser.CreateSubKey(gRegistryName)
            k.SetValue("AutoLogon", True)
            k.SetValue("UID", "demo")
            k.SetValue("PWD", EncryptString("demo123"))
        End Using
        Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() gUserName = "demo"))
        ' On failure, the collected message texts joined with " | " become the assert message.
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.GVFirmeKorisnik.RowCount = 2), String.Join(" | ", Okruzenje.Dijalozi))
    End Sub

    <Test>
    Public Sub Odjava_OdjavljujeKorisnika()
        Otvori()
        Prijavi("demo", "demo123")
        Assert.AreEqual("demo", gUserName)
        ' Clicking the signed-in name turns the login button into Log Out.
        Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
        Assert.AreEqual("Log Out...", forma.btnLogin.Text)
        forma.btnLogin.PerformClick()
        Assert.AreEqual("", gUserName)
        Assert.IsTrue(forma.lblPrijava.Visible)
        Assert.IsFalse(forma.lblPrijavljeniKorisnik.Visible)
        ' After logout the thread principal carries an empty authentication type.
        Assert.AreEqual("", Thread.CurrentPrincipal.Identity.AuthenticationType)
    End Sub

    <Test>
    Public Sub OffLine_PrijavaPremaZadnjojOnLinePrijaviIFirmeIzCachea()
        Otvori()
        Prijavi("demo", "demo123")
        Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
        ' This online login and logout leave the data that a later offline login is checked
        ' against.
        forma.btnLogin.PerformClick()
        forma.Dispose()
        ' With the server stopped before reopening, the start-up status check fails and the form
        ' switches to offline work.
        Okruzenje.ZaustaviServer()
        Try
            Otvori()
            Assert.IsTrue(Okruzenje.Cekaj(Function() forma.chWorkOffline.Checked))
            ' Offline, the wrong password is still refused, so the check compares against the last
            ' online credentials rather than accepting anyone.
            Prijavi("demo", "pogresna")
            Assert.AreEqual("", gUserName)
            Prijavi("demo", "demo123")
            Assert.AreEqual("demo", gUserName)
            StringAssert.EndsWith("OffLine Work", forma.lblPrijavljeniKorisnik.Text)
            ' The two companies come from the cache, because the server is down.
            Assert.AreEqual(2, forma.GVFirmeKorisnik.RowCount)
        Finally
            Okruzenje.PokreniServer()
        End Try
    End Sub

    <Test>
    Public Sub OffLine_ServerNestajeOdjavaBrisePodatkeAPrijavaDajeSamoVlastiteFirme()
        Otvori()
        ' Both users' company lists are cached by an online sign-in; demo stays signed in.
        Prijavi("drugi", "drugi123")
        Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
        forma.btnLogin.PerformClick()
        Prijavi("demo", "demo123")
        ' The server is stopped while demo is still signed in.
        Okruzenje.ZaustaviServer()
        Try
            ' Logging out while the service cannot be reached logs off locally, and the credentials go.
            Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
            forma.btnLogin.PerformClick()
            Assert.That(Okruzenje.Dijalozi, Has.Some.StartsWith("Unable to access the authentication service."))
            Assert.AreEqual("", gUserName)
            Assert.AreEqual("", gPassword)
            ' Signing in while it cannot be reached works offline, with demo's cached companies.
            Prijavi("demo", "demo123")
            StringAssert.EndsWith("OffLine Work", forma.lblPrijavljeniKorisnik.Text)
            Assert.AreEqual(2, forma.GVFirmeKorisnik.RowCount)
            ' Without demo's cached list none is shown, not another user's.
            Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
            forma.btnLogin.PerformClick()
            ' Deleting U_demo.usr removes demo's cached company list while drugi's stays. Zero
            ' rows then shows that no other user's list is used in its place.
            File.Delete(gMyDocFolder & "U_demo.usr")
            Prijavi("demo", "demo123")
            Assert.AreEqual("demo", gUserName)
            Assert.AreEqual(0, forma.GVFirmeKorisnik.RowCount)
        Finally
            ' Restarting in Finally keeps the server up for later tests even if an assert fails.
            Okruzenje.PokreniServer()
        End Try
    End Sub
End Class
