Imports System.Net
Imports System.Threading
Imports System.Web.ClientServices
Imports Microsoft.Win32

<Assembly: Apartment(ApartmentState.STA)>

''' <summary>
''' Start, cloud status, applications list, application updates, each through MainForm
''' as Sub Main opens it, against the stand-in server.
''' </summary>
<TestFixture>
Public Class PokretanjeTests
    Inherits ProzorTest

    ''' <summary>
    ''' Locates from row 0 the grid row whose colAplikacija cell equals the display name, then
    ''' returns that row's status cell. Examples are "OK (1.2)" for an installed version and
    ''' "INSTALL".
    ''' </summary>
    Private Function Status(ByVal program As String) As String
        Dim red As Integer = forma.AdvBand.LocateByValue(0, forma.colAplikacija, program)
        Return CStr(forma.AdvBand.GetRowCellValue(red, forma.colStatus))
    End Function

    <Test>
    Public Sub Start_OtvaraProzorSaSpremljenomVelicinomIJezikomIPokreceNiti()
        ' These values are written before the window opens, so they are the ones the form reads on
        ' start. 900 is above the 870 minimum, so the size must come back unchanged.
        Using k = Registry.CurrentUser.CreateSubKey(gRegistryName)
            k.SetValue("MainWidth", 900)
            k.SetValue("MainHeight", 700)
            k.SetValue("Language", "English")
        End Using
        forma = Okruzenje.Otvori()
        Assert.AreEqual(New Drawing.Size(900, 700), forma.Size)
        Assert.AreEqual("Log In...", forma.btnLogin.Text)
        ' In English the language label offers the other language, Bosanski.
        Assert.AreEqual("Bosanski", forma.lblJezik.Text)
        ' Each background thread is checked by its visible effect: the status label ending in
        ' OnLine, and three application rows.
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text.EndsWith("OnLine")), "cloud status thread")
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.AdvBand.RowCount = 3), "applications thread")
        ' fswIn is a non-public instance property read by reflection. Its watcher must already be
        ' raising events for AzurirajMe.txt.
        Dim watcher = CType(GetType(MainForm).GetProperty("fswIn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(forma), FileSystemWatcher)
        Assert.IsTrue(watcher.EnableRaisingEvents)
        Assert.AreEqual("AzurirajMe.txt", watcher.Filter)
    End Sub

    <Test>
    Public Sub CloudStatus_PokazujeOnLineBrojIObavijest()
        Using wc As New WebClient()
            wc.DownloadString("http://127.0.0.1:8732/_state/notice?text=Odrzavanje%20u%2022h")
        End Using
        Try
            forma = Okruzenje.Otvori()
            Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OnLine"))
            ' The online count must end in digits.
            StringAssert.IsMatch("OnLine: \d+$", forma.lblUkupnoOnline.Text)
            Assert.AreEqual("Odrzavanje u 22h", forma.lblMaintenance.Text)
            Assert.IsFalse(forma.chWorkOffline.Checked)
        Finally
            Using wc As New WebClient()
                wc.DownloadString("http://127.0.0.1:8732/_state/notice?text=")
            End Using
        End Try
    End Sub

    <Test>
    Public Sub CloudStatus_BezServeraPrelaziUOffLineIPeriodicnaProvjeraVracaOnLine()
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text.EndsWith("OnLine")))
        ' With the server stopped, PozoviCloudStatus on a fresh thread makes a status call that
        ' fails. The asserts after it expect the OffLine label, work-offline checked and
        ' ConnectivityStatus.IsOffline set.
        Okruzenje.ZaustaviServer()
        Try
            Dim nit As New Thread(AddressOf New clsCloudProvjere(forma).PozoviCloudStatus)
            nit.Start()
            Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OffLine"))
            Assert.IsTrue(forma.chWorkOffline.Checked)
            Assert.IsTrue(ConnectivityStatus.IsOffline)
            Assert.IsNotEmpty(forma.StatusBarDoleLijevoMaloSamoDuze.Text)
        Finally
            ' Restarting in Finally keeps the server up for later tests even if an assert fails.
            Okruzenje.PokreniServer()
        End Try
        ' The periodic check (classSat -> CloudStatusExt) brings the status back once the server answers.
        Dim sat As New classSat(forma, 1)
        ' ProvjeriOnLineStatus is called directly instead of waiting for the timer to fire.
        sat.ProvjeriOnLineStatus()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OnLine"))
        Assert.IsFalse(ConnectivityStatus.IsOffline)
    End Sub

    <Test>
    Public Sub PopisAplikacija_PokazujeInstaliraneVerzijeIInstallIPamtiPopis()
        ' Line.WIN 1.2 is installed into this test's temporary folder. FMS.Sys stays uninstalled
        ' because SetUp removed its values.
        Okruzenje.Instaliraj("Software\e-Line\LineWin", "1.2", folder, "LineWin.exe")
        ' The cache is deleted so that its existence afterwards proves this start wrote it.
        Dim cache As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "KlijentAplikacije.xml")
        File.Delete(cache)
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.AdvBand.RowCount = 3))
        Assert.AreEqual("OK (1.2)", Status("Line.WIN"))
        Assert.AreEqual("INSTALL", Status("FMS.Sys"))
        Assert.IsTrue(File.Exists(cache))
        ' 1.2 is the version the update test reaches from the mirror, so nothing here is out of
        ' date.
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.ToolStripErrorLabla.Text = "All applications are up to date!"))
    End Sub

    <Test>
    Public Sub PopisAplikacija_NedostupanMirrorPokazujeGresku()
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.AdvBand.RowCount = 3))
        ' The mirror addresses are globals shared by the whole run. They are saved here and
        ' restored in Finally.
        Dim stari = {URISLIKICE, URISLIKICE_DEFAULT, URISLIKICE_NAMECHEAP}
        URISLIKICE = "http://127.0.0.1:9/" : URISLIKICE_DEFAULT = URISLIKICE : URISLIKICE_NAMECHEAP = "http://127.0.0.1:7/"
        Try
            Dim nit As New Thread(AddressOf New clsCloudProvjere(forma).PozoviPopisAplikacija)
            nit.Start()
            ' Waiting for the thread to end ties the error label to this call. The first list load
            ' had already finished with three rows.
            Assert.IsTrue(Okruzenje.Cekaj(Function() Not nit.IsAlive))
            Assert.IsTrue(forma.ToolStripErrorLabla.Visible)
            Assert.IsNotEmpty(forma.ToolStripErrorLabla.Text)
        Finally
            URISLIKICE = stari(0) : URISLIKICE_DEFAULT = stari(1) : URISLIKICE_NAMECHEAP = stari(2)
        End Try
    End Sub

    <Test>
    Public Sub PowerUpdate_PodizeStaruVerzijuNaVerzijuSaMirrora()
        ' Version 1.0 is older than the mirror's 1.2, so opening the window alone triggers the
        ' update. The waits allow up to 30 seconds for Ver to change and the grid to show it.
        Okruzenje.Instaliraj("Software\e-Line\LineWin", "1.0", folder, "LineWin.exe")
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() CStr(Registry.CurrentUser.OpenSubKey("Software\e-Line\LineWin").GetValue("Ver")) = "1.2", 30))
        ' verzija.txt appearing in the install folder is the evidence that the update wrote files
        ' there.
        Assert.IsTrue(File.Exists(Path.Combine(folder, "verzija.txt")))
        Assert.IsTrue(Okruzenje.Cekaj(Function() Status("Line.WIN") = "OK (1.2)", 30))
        Assert.AreEqual("All applications are up to date!", forma.ToolStripErrorLabla.Text)
    End Sub
End Class
