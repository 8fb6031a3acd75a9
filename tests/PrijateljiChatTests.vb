Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports DevExpress.XtraBars.Alerter
Imports lorneTra.Cloud.ChatLibrary

''' <summary>
''' Friend requests, new requests and answers, chat, through MainForm and the chat
''' library's IServer against the stand-in server (the other user is driven through the server directly).
''' </summary>
<TestFixture>
Public Class PrijateljiChatTests
    Inherits ProzorTest
    Private Shared ReadOnly server As IServer = CType(Activator.GetObject(GetType(IServer), CHATURI & "/ChatServer.soap"), IServer)

    <SetUp>
    Public Sub Priprema()
        glClass.username = "" : glClass.contactList.Clear()
    End Sub

    ''' <summary>
    ''' Runs an action that calls the chat server on the test thread with NUnit's test context out of the
    ''' call context: that context is a MarshalByRefObject, which a Remoting call would carry to the server.
    ''' </summary>
    Private Shared Sub BezNUnitKonteksta(ByVal akcija As Action)
        Const kljuc As String = "NUnit.Framework.TestExecutionContext"
        Dim kontekst As Object = CallContext.LogicalGetData(kljuc)
        CallContext.FreeNamedDataSlot(kljuc)
        Try
            akcija()
        Finally
            CallContext.LogicalSetData(kljuc, kontekst)
        End Try
    End Sub

    ''' <summary>The other user (or the test) calling the chat server directly.</summary>
    Private Shared Function Chat(Of T)(ByVal poziv As Func(Of IServer, T)) As T
        Dim rezultat As T
        BezNUnitKonteksta(Sub() rezultat = poziv(server))
        Return rezultat
    End Function

    Private Sub Prijavi(ByVal korisnik As String, ByVal lozinka As String)
        forma = New MainForm()
        forma.Show()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text.EndsWith("OnLine")))
        Okruzenje.Klikni(forma.lblPrijava)
        forma.txtuserName.Text = korisnik
        forma.txtPassword.Text = lozinka
        forma.btnLogin.PerformClick()
        Assert.AreEqual(korisnik, gUserName)
        forma.TABControl.SelectedTabPage = forma.TPageKolaboracija
    End Sub

    ''' <summary>The chat server status behind the icon (the placeholder OK and NotOK images look the same).</summary>
    Private Function ChatServerOK() As Boolean
        Return forma.PictureEditChatSrv.Image IsNot Nothing AndAlso
            CBool(GetType(MainForm).GetField("chatServerStatus", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(forma))
    End Function

    Private Sub Pozovi(ByVal metoda As String, ParamArray argumenti As Object())
        GetType(MainForm).GetMethod(metoda, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(forma, argumenti)
    End Sub

    <Test>
    Public Sub Zahtjev_PraznaPretragaUpozoravaPronalaziDrugogISaljeZahtjev()
        Chat(Function(s) s.RemoveContact("demo", "drugi"))
        Prijavi("demo", "demo123")
        Assert.IsTrue(forma.btnNoviPrijatelj.Enabled)
        Okruzenje.Klikni(forma.btnNoviPrijatelj)
        forma.btnTraziKorisnike.PerformClick()
        Assert.AreEqual("Please enter Username or e-mail!", Okruzenje.Dijalozi.Last)
        forma.btnPosaljiZahtjev.PerformClick()
        Assert.AreEqual("Select user you want to send Friend Request!", Okruzenje.Dijalozi.Last)
        forma.txtKorisnickoIme.Text = "drugi"
        forma.btnTraziKorisnike.PerformClick()
        Assert.AreEqual(1, forma.gvPretragaZahtjeva.RowCount)
        forma.btnPosaljiZahtjev.PerformClick()
        Assert.AreEqual("Request sent Drugi Korisnik", Okruzenje.Dijalozi.Last)
        Assert.IsFalse(forma.GCNoviZahtjev.Visible)
    End Sub

    <Test>
    Public Sub Zahtjev_NoviSePokazujeUGriduIAlertuIPrihvataSe()
        Chat(Function(s) s.RemoveContact("demo", "novi"))
        Dim cs As New Cloud.Management.Common.CloudCommonClient()
        cs.Endpoint.Address = New ServiceModel.EndpointAddress(GetManagementURI("CloudCommon"))
        Assert.AreEqual("", cs.PosaljiRequest("novi", New Guid("6f1c2a3e-0d4b-4c55-9e21-0a1b2c3d4e01")))
        Prijavi("demo", "demo123")
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.GridNoviZahtjevi.Visible))
        Assert.AreEqual("novi", forma.GVNoviZahtjevi.GetRowCellValue(0, forma.colREQ_posiljalacUsername))
        Assert.That(forma.AlertCtrlPoruke.AlertFormList.Select(Function(a) a.Info.Text), Has.Some.Contains("(novi)"))
        ' A double click on the request opens PrihvatiZahtjevForm; its accept button answers through the callback.
        Okruzenje.NaFormu = Sub(f) If TypeOf f Is PrihvatiZahtjevForm Then CType(f, PrihvatiZahtjevForm).btnPrihvati.PerformClick()
        forma.GVNoviZahtjevi.FocusedRowHandle = 0
        BezNUnitKonteksta(Sub() Pozovi("GVNoviZahtjevi_DoubleClick", forma.GVNoviZahtjevi, EventArgs.Empty))
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.pnlkontakti.Controls.ContainsKey("novi")), "contact after accepting")
        Assert.IsTrue(Okruzenje.Cekaj(Function() Not forma.GridNoviZahtjevi.Visible), "no request left")
        Assert.That(Chat(Function(s) s.GetContacts("novi")).Cast(Of clsKontakti).Select(Function(k) k.KontaktUserName), Has.Member("demo"))
    End Sub

    <Test>
    Public Sub Chat_KontaktOnLinePorukaStizeUIstorijuOdgovorIPoslanaStizu()
        Chat(Function(s) s.AddContact(0, "demo", "drugi"))
        Chat(Function(s) s.SignIn("drugi", True))
        Prijavi("demo", "demo123")
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.pnlkontakti.Controls.ContainsKey("drugi")))
        Assert.IsTrue(ChatServerOK())
        Dim red = CType(forma.pnlkontakti.Controls("drugi"), ListaKorisnika)
        Assert.IsTrue(Okruzenje.Cekaj(Function() red.OnLine))
        Assert.AreSame(forma.cmPrijatelji, red.ContextMenuStrip)
        ' A message from drugi: alert, new-message icon, history file.
        Assert.IsTrue(Chat(Function(s) s.Send("drugi", "demo", "Zdravo demo")))
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.AlertCtrlPoruke.AlertFormList.Any(Function(a) a.Info.Text = "Zdravo demo")))
        Assert.IsTrue(red.NovePorukice)
        StringAssert.Contains("drugi: Zdravo demo", File.ReadAllText(gMyDocFolder & "drugi" & Now.ToString("yyyyMM") & ".txt"))
        ' Reply in the alert: ReplyKontrola calls back the program's main form.
        Dim alert As AlertFormCore = forma.AlertCtrlPoruke.AlertFormList.Last
        Global.caldeNex.My.MyProject.Forms.m_MainForm = forma
        Try
            Pozovi("AlertCtrlPoruke_ButtonClick", forma.AlertCtrlPoruke, New AlertButtonClickEventArgs(forma.AlertCtrlPoruke.Buttons.Cast(Of AlertButton).First(Function(b) b.Name = "btnOdgovori"), alert.Info, alert))
            Dim odgovor = alert.Controls.OfType(Of ReplyKontrola).Single
            odgovor.MemoEdit1.Text = "Odgovor iz alerta"
            BezNUnitKonteksta(Sub() odgovor.btnReply.PerformClick())
        Finally
            Global.caldeNex.My.MyProject.Forms.m_MainForm = Nothing
        End Try
        Assert.AreEqual("Odgovor iz alerta", Chat(Function(s) s.Receive("drugi")).Message)
        ' A double click on the contact opens this month's history; the panel sends to the contact.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(red, {EventArgs.Empty})
        Assert.IsTrue(forma.pnlIstorijaPorukica.Visible)
        Assert.IsFalse(red.NovePorukice)
        StringAssert.Contains("drugi: Zdravo demo", forma.rtbPoruke.Text)
        forma.textPoruke.Text = "Zdravo drugi"
        BezNUnitKonteksta(Sub() forma.btnPosaljiPoruku.PerformClick())
        Dim primljena As PrimljenaPoruka = Chat(Function(s) s.Receive("drugi"))
        Assert.AreEqual("demo", primljena.From)
        Assert.AreEqual("Zdravo drugi", primljena.Message)
        StringAssert.Contains("demo: Zdravo drugi", forma.rtbPoruke.Text)
        ' Log out (the signed-in name opens the panel with "Log Out...") signs out of the chat server.
        Okruzenje.Klikni(forma.lblPrijavljeniKorisnik)
        BezNUnitKonteksta(Sub() forma.btnLogin.PerformClick())
        Assert.AreEqual("", gUserName)
        Assert.IsFalse(Chat(Function(s) s.IsLoggedIn("demo")))
    End Sub

    <Test>
    Public Sub Chat_NedostupanServerPokazujeNotOKIProgramIdeDalje()
        Prijavi("demo", "demo123")
        Assert.IsTrue(Okruzenje.Cekaj(Function() ChatServerOK()))
        Okruzenje.ZaustaviServer()
        Try
            Assert.IsTrue(Okruzenje.Cekaj(Function() Not ChatServerOK() AndAlso forma.PictureEditChatSrv.Visible))
            ' The program goes on: the history panel warns instead of sending.
            Pozovi("PrikaziIstorijuChata", "drugi")
            forma.textPoruke.Text = "Ima li koga?"
            forma.btnPosaljiPoruku.PerformClick()
            Assert.AreEqual("Chat server is not available!", Okruzenje.Dijalozi.Last)
        Finally
            Okruzenje.PokreniServer()
        End Try
    End Sub
End Class
