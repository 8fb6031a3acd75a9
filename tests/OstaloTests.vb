Imports System.Web.ClientServices
Imports Microsoft.Win32

''' <summary>
''' Language, tray, links and the settings window, TeamViewer, window size, news ticker.
''' </summary>
<TestFixture>
Public Class OstaloTests
    Inherits ProzorTest

    ''' <summary>
    ''' NUnit runs the base class SetUp first, so this overrides its English setting with Bosanski.
    ''' It also deletes MainWidth so that no width saved by an earlier test carries into these
    ''' tests.
    ''' </summary>
    <SetUp>
    Public Sub Priprema()
        Using k = Registry.CurrentUser.CreateSubKey(gRegistryName)
            k.SetValue("Language", "Bosanski")
            k.DeleteValue("MainWidth", False)
        End Using
    End Sub

    ''' <summary>
    ''' Reads back the language the window stored. Tests use it to check that a choice made in the
    ''' window reached the registry. The key always exists because Okruzenje.Pokreni creates it.
    ''' </summary>
    Private Function Jezik() As String
        Using k = Registry.CurrentUser.OpenSubKey(gRegistryName)
            Return CStr(k.GetValue("Language"))
        End Using
    End Function

    <Test>
    Public Sub Jezik_LabelaIMeniMijenjajuNatpiseIPamteIzbor()
        forma = Okruzenje.Otvori()
        Assert.AreEqual("Prijava", forma.lblPrijava.Text)
        ' Clicking the language label switches from Bosanski to English. The asserts after it
        ' check the captions and the registry value together.
        Okruzenje.Klikni(forma.lblJezik)
        Assert.AreEqual("Log In", forma.lblPrijava.Text)
        Assert.AreEqual("Companies", forma.TPageProgrami.Text)
        Assert.AreEqual("English", Jezik())
        forma.JezikMenu.PerformClick()
        Assert.AreEqual("Prijava", forma.lblPrijava.Text)
        Assert.AreEqual("Bosanski", Jezik())
        ' Disposing and reopening shows that Bosanski is read from the registry on start, not kept
        ' by the form.
        forma.Dispose()
        forma = Okruzenje.Otvori()
        Assert.AreEqual("Prijava", forma.lblPrijava.Text)
    End Sub

    ''' <summary>
    ''' The window hides in reaction to the state change, possibly after queued messages. So this
    ''' pumps messages for up to 3 seconds rather than checking at once.
    ''' </summary>
    Private Sub Minimiziraj()
        forma.WindowState = FormWindowState.Minimized
        Assert.IsTrue(Okruzenje.Cekaj(Function() Not forma.Visible, 3))
    End Sub

    <Test>
    Public Sub Tray_MinimizacijaSkrivaProzorAMeniIDvoklikGaVracaju()
        forma = Okruzenje.Otvori()
        Minimiziraj()
        Assert.IsFalse(forma.Visible)
        Assert.IsTrue(forma.NotifyIcon1.Visible)
        forma.PrikaziMenu.PerformClick()
        Assert.IsTrue(forma.Visible)
        Assert.IsFalse(forma.NotifyIcon1.Visible)
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.WindowState = FormWindowState.Normal, 3))

        Minimiziraj()
        ' NotifyIcon has no public way to raise a double click. Its protected OnMouseDoubleClick
        ' is invoked by reflection with a left-button, two-click argument.
        GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(forma.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.IsTrue(forma.Visible)
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.WindowState = FormWindowState.Normal, 3))

        Minimiziraj()
        forma.PrijavaMenu.PerformClick()
        Assert.IsTrue(forma.Visible)
        Assert.IsTrue(forma.GCLogirani.Visible)
        forma.PostavkeMenu.PerformClick()
        ' The settings menu opens a BrowserForm. It is closed here so that it does not stay among
        ' Application.OpenForms.
        Assert.IsTrue(Application.OpenForms.OfType(Of BrowserForm).Any())
        Application.OpenForms.OfType(Of BrowserForm).First().Close()
        forma.IzlazMenu.PerformClick()
        Assert.IsFalse(forma.Visible)
    End Sub

    <Test>
    Public Sub Linkovi_OtvarajuAdreseKojeOvdjeNemajuPreglednik()
        forma = Okruzenje.Otvori()
        ' Process.Start of an address throws here: there is no browser.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() Okruzenje.Klikni(forma.lblZaboraviliLozinku))
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() Okruzenje.Klikni(forma.lblPostavke))
    End Sub

    <Test>
    Public Sub TeamViewer_PokreceSeIzFolderaProgramaIliUpozorava()
        forma = Okruzenje.Otvori()
        ' The file is deleted first, so the first click takes the missing-file path. That path
        ' shows two message boxes: the not-found text ending with the file name, then one with the
        ' download address.
        Dim tv As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "TeamViewerQS_15.exe")
        File.Delete(tv)
        Okruzenje.Klikni(forma.picTeamViewer)
        Assert.That(Okruzenje.Dijalozi(0), Does.StartWith("Put nije pronadjen!").And.EndWith("TeamViewerQS_15.exe"))
        StringAssert.Contains("https://get.teamviewer.com/", Okruzenje.Dijalozi(1))

        Dim log As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "started.log")
        File.Delete(log)
        File.Copy(Path.Combine(Okruzenje.ServerFolder, "..", "..", "..", "App", "bin", "Debug", "StandInApp.exe"), tv)
        Try
            Okruzenje.Klikni(forma.picTeamViewer)
            Assert.IsTrue(Okruzenje.Cekaj(Function() File.Exists(log)))
            StringAssert.StartsWith("TeamViewerQS_15.exe", File.ReadAllText(log))
        Finally
            ' Removing the copy in Finally lets the next run start from the missing-file case
            ' again.
            File.Delete(tv)
        End Try
    End Sub

    <Test>
    Public Sub VelicinaProzora_SpremaSeNaZatvaranjuIVracaNaStartuNajmanje870()
        forma = Okruzenje.Otvori()
        forma.Size = New Drawing.Size(1000, 700)
        forma.Close()
        forma = Okruzenje.Otvori()
        Assert.AreEqual(New Drawing.Size(1000, 700), forma.Size)
        ' A saved width of 600 comes back as 870 on the next start. A saved 1000 comes back
        ' unchanged, so only widths below 870 are raised.
        forma.Size = New Drawing.Size(600, 700)
        forma.Close()
        forma = Okruzenje.Otvori()
        Assert.AreEqual(870, forma.Width)
    End Sub

    <Test>
    Public Sub NewsFeed_SkrolaVijestiUStatusnojTraciISkrivaSeBezFeeda()
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.StatusBarDoleLijevoMaloSamoDuze.Text.Trim <> ""))
        Dim prvi As String = forma.StatusBarDoleLijevoMaloSamoDuze.Text
        ' Waiting for a second, different text shows that the label keeps changing rather than
        ' being set once.
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.StatusBarDoleLijevoMaloSamoDuze.Text <> prvi))

        Dim adresa = caldeNex.My.MySettings.Default("PutDoXML")
        caldeNex.My.MySettings.Default("PutDoXML") = "http://127.0.0.1:9/NewsFeed.xml"
        Try
            Dim ticker As New classNewsFeed(forma)
            ' Sinhroniziraj runs on its own thread, which leaves the test thread free to pump
            ' messages while Cekaj waits for the label to hide.
            Dim nit As New Threading.Thread(AddressOf ticker.Sinhroniziraj)
            nit.Start()
            Assert.IsTrue(Okruzenje.Cekaj(Function() Not forma.StatusBarDoleLijevoMaloSamoDuze.Visible))
        Finally
            caldeNex.My.MySettings.Default("PutDoXML") = adresa
        End Try
    End Sub
End Class
