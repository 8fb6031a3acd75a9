Imports System.Web.ClientServices
Imports Microsoft.Win32

''' <summary>
''' Start an application, HotFix (F5), the x64 choice,
''' the update check from the grid's menu and from the trigger file.
''' </summary>
<TestFixture>
Public Class AplikacijeTests
    Inherits ProzorTest
    ''' <summary>
    ''' Each test installs with "1.2" under this HKCU key. Writing an older "Ver" here makes the
    ''' install look out of date, and a finished update is detected when "Ver" reads "1.2" again.
    ''' </summary>
    Private Const LINEWIN As String = "Software\e-Line\LineWin"

    ''' <summary>
    ''' Later steps locate applications by grid row, so this waits up to 30 for all 3 rows and the
    ''' up-to-date status. On timeout the message shows the label text and row count.
    ''' </summary>
    Private Sub OtvoriIListaj()
        forma = Okruzenje.Otvori()
        Assert.IsTrue(Okruzenje.Cekaj(Function() forma.AdvBand.RowCount = 3 AndAlso forma.ToolStripErrorLabla.Text = "All applications are up to date!", 30), forma.ToolStripErrorLabla.Text & "/" & forma.AdvBand.RowCount)
        forma.TABControl.SelectedTabPage = forma.TPageProgrami
    End Sub

    ''' <summary>
    ''' Needs the key to exist, so Instaliraj must run first. OpenSubKey gives Nothing for a missing
    ''' key.
    ''' </summary>
    Private Function Verzija() As String
        Using k = Registry.CurrentUser.OpenSubKey(LINEWIN)
            Return CStr(k.GetValue("Ver"))
        End Using
    End Function

    ''' <summary>
    ''' Opened writable (True), because SetValue on a key opened read-only throws.
    ''' </summary>
    Private Sub PostaviVerziju(ByVal ver As String)
        Using k = Registry.CurrentUser.OpenSubKey(LINEWIN, True)
            k.SetValue("Ver", ver)
        End Using
    End Sub

    ''' <summary>
    ''' Empty text when started.log is absent, so a test can assert that nothing started or wait
    ''' until it is non-empty. The tests read it as the program name followed by its space-separated
    ''' arguments.
    ''' </summary>
    Private Function Pokrenuto() As String
        Dim log As String = Path.Combine(folder, "started.log")
        Return If(File.Exists(log), File.ReadAllText(log), String.Empty)
    End Function

    <Test>
    Public Sub PokretanjeAplikacije_SifriraniParametarSaKorisnikomIFirmom()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        ' The focused row decides which application btnGO starts.
        forma.AdvBand.FocusedRowHandle = forma.AdvBand.LocateByValue(0, forma.colAplikacija, "Line.WIN")
        ' Not signed in: a warning, nothing started.
        forma.btnGO.PerformClick()
        Assert.That(Okruzenje.Dijalozi, Has.Member("You have to be Loged in order to start Application!"))
        Okruzenje.Prijavi(forma, "demo", "demo123")
        forma.btnGO.PerformClick()
        Assert.IsTrue(Okruzenje.Cekaj(Function() Pokrenuto() <> ""))
        ' For "LineWin.exe /U:..." the split gives {"LineWin.exe", "/U:..."}, so index 1 is the
        ' first argument.
        Dim parametar As String = Pokrenuto().Trim.Split(" "c)(1)
        ' This anchors the offsets below: characters 0–2 are "/U:", 3–10 (Substring(3, 8)) are the
        ' key, and 11 onwards is the encrypted text.
        StringAssert.StartsWith("/U:", parametar)
        ' The application decrypts it with the key in its first 8 characters.
        Dim polja As String() = DecryptString(parametar.Substring(11), parametar.Substring(3, 8)).Split("|"c)
        ' The decrypted fields are separated by "|". Only fields 0–2 and 4 are checked; field 3 is
        ' not.
        Assert.AreEqual({"demo", "demo123", "LORNETRA102"}, polja.Take(3).ToArray())
        Assert.AreEqual("http://127.0.0.1:8732/firma/102/", polja(4))
        ' The program gone from its registered folder: a warning with the path, nothing thrown.
        File.Delete(Path.Combine(folder, "LineWin.exe"))
        forma.btnGO.PerformClick()
        ' Has.Some.StartsWith is used because the message goes on with the missing path.
        Assert.That(Okruzenje.Dijalozi, Has.Some.StartsWith("Put nije pronadjen!"))
    End Sub

    <Test>
    Public Sub PokretanjeAplikacije_TokomAzuriranjaUpozoravaANeinstaliranaNudiInstalaciju()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        Okruzenje.Prijavi(forma, "demo", "demo123")
        forma.AdvBand.FocusedRowHandle = forma.AdvBand.LocateByValue(0, forma.colAplikacija, "Line.WIN")
        ' Setting the button text by hand is enough to make the click refuse to start anything
        ' while it reads "Update in progress...".
        forma.btnGO.Text = "Update in progress..."
        forma.btnGO.PerformClick()
        Assert.That(Okruzenje.Dijalozi, Has.Member("Please wait for Update process to finish!"))
        ' Nothing may have been started by the refused click.
        Assert.AreEqual("", Pokrenuto())

        forma.AdvBand.FocusedRowHandle = forma.AdvBand.LocateByValue(0, forma.colAplikacija, "FMS.Sys")
        ' The click on the grid makes the button show INSTALL... for the focused application. Only
        ' Line.WIN was installed here, so FMS.Sys is not.
        Okruzenje.Klikni(forma.GCAplikacije)
        Assert.AreEqual("INSTALL...", forma.btnGO.Text)
        ' No to the confirmation makes the first click return without starting the setup or
        ' throwing.
        Okruzenje.OdgovorDa = False
        forma.btnGO.PerformClick()
        ' Yes opens the setup address: there is no browser here, so Process.Start of it throws.
        Okruzenje.OdgovorDa = True
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() forma.btnGO.PerformClick())
    End Sub

    ''' <summary>
    ''' OnKeyDown is protected on Control, so reflection calls it on the form as if F5 were pressed.
    ''' This needs no focus or keyboard input.
    ''' </summary>
    Private Sub PritisniF5()
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(forma, {New KeyEventArgs(Keys.F5)})
    End Sub

    <Test>
    Public Sub HotFix_IsteVerzijePreuzimajuIPokrecuFixnigaHot()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        ' No to the F5 question must leave no FixnigaHot.exe in the folder. Yes downloads it and
        ' then starts it.
        Okruzenje.OdgovorDa = False
        PritisniF5()
        Assert.IsFalse(File.Exists(Path.Combine(folder, "FixnigaHot.exe")))
        Okruzenje.OdgovorDa = True
        PritisniF5()
        Assert.IsTrue(File.Exists(Path.Combine(folder, "FixnigaHot.exe")))
        Assert.IsTrue(Okruzenje.Cekaj(Function() Pokrenuto().StartsWith("FixnigaHot.exe")))
    End Sub

    <Test>
    Public Sub HotFix_RazliciteVerzijeSeOdbijaju()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        ' The registry now says 1.1 while the install was made as 1.2, so the F5 version check
        ' must refuse and download nothing.
        PostaviVerziju("1.1")
        PritisniF5()
        Assert.That(Okruzenje.Dijalozi, Has.Member("Verzije nisu usklađene. Nije moguće nastaviti!"))
        Assert.IsFalse(File.Exists(Path.Combine(folder, "FixnigaHot.exe")))
    End Sub

    <Test>
    Public Sub X64_IzborSeSpremaIAzuriranjeUzimaX64Paket()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        Assert.IsTrue(forma.chkx64.Enabled)
        forma.chkx64.Checked = True
        Using k = Registry.CurrentUser.OpenSubKey(gRegistryName)
            ' The expected value is the Integer 1, so x64 must be stored as a number; the string
            ' "1" would fail.
            Assert.AreEqual(1, k.GetValue("x64"))
        End Using
        ' Reopening over a 1.0 install shows that the x64 choice survives a restart. It also shows
        ' that the check on opening updates to 1.2 without any click.
        forma.Dispose()
        Okruzenje.Instaliraj(LINEWIN, "1.0", folder, "LineWin.exe")
        forma = Okruzenje.Otvori()
        Assert.IsTrue(forma.chkx64.Checked)
        Assert.IsTrue(Okruzenje.Cekaj(Function() Verzija() = "1.2", 30))
        ' After the update, verzija.txt in the install folder must mention x64, showing which
        ' package was installed.
        StringAssert.Contains("x64", File.ReadAllText(Path.Combine(folder, "verzija.txt")))
    End Sub

    <Test>
    Public Sub ProvjeraNovihVerzija_IzMenijaGrida()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        ' The version goes back only after listing has reported everything up to date, so the
        ' update to 1.2 can only come from the menu click.
        PostaviVerziju("1.0")
        forma.ProvjeriNoveVerzijeToolStripMenuItem.PerformClick()
        Assert.IsTrue(Okruzenje.Cekaj(Function() Verzija() = "1.2", 30))
    End Sub

    <Test>
    Public Sub ProvjeraNovihVerzija_FajlAzurirajMe()
        Okruzenje.Instaliraj(LINEWIN, "1.2", folder, "LineWin.exe")
        OtvoriIListaj()
        Okruzenje.Prijavi(forma, "demo", "demo123")
        PostaviVerziju("1.0")
        Dim okidac As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "AzurirajMe.txt")
        File.WriteAllText(okidac, "1")
        ' The watcher sees a change of the file (as its sync writes it again).
        Okruzenje.Cekaj(Function() False, 2)
        ' Appending is the change of the trigger file that the watcher has to notice.
        File.AppendAllText(okidac, "2")
        Assert.IsTrue(Okruzenje.Cekaj(Function() Verzija() = "1.2", 30))
        ' Once handled, the trigger file is deleted, so it will not fire again.
        Assert.IsTrue(Okruzenje.Cekaj(Function() Not File.Exists(okidac)))
    End Sub
End Class
