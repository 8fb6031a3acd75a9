Imports System.Diagnostics
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Starts the stand-in server for the whole run, and gives the tests what a user does by hand:
''' waiting for the window, answering its dialogs.
''' </summary>
<SetUpFixture>
Public Class Okruzenje
    Private Shared server As Process
    ''' <summary>Texts of the message boxes closed since the last Dijalozi.Clear().</summary>
    Friend Shared ReadOnly Dijalozi As New List(Of String)
    ''' <summary>The answer given to a YesNoForm: True clicks DA, False clicks NE.</summary>
    Friend Shared OdgovorDa As Boolean = True
    ''' <summary>What a test does with any other window that opens over MainForm (e.g. ShieldForm).</summary>
    Friend Shared NaFormu As Action(Of Form)

    <OneTimeSetUp>
    Public Sub Pokreni()
        ' As Sub Main does before the window opens.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' Under the NUnit agent Mono reads application settings from the agent's own .config, so the
        ' program's App.config values are given to My.Settings before the modules read them.
        Dim cfg = XDocument.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        For Each setting In cfg.Descendants("setting")
            caldeNex.My.MySettings.Default(setting.@name) = setting.<value>.Value
        Next
        PokreniServer()
        ' Sub Main creates the program's key before the window opens.
        Registry.CurrentUser.CreateSubKey(gRegistryName).Close()
    End Sub

    <OneTimeTearDown>
    Public Sub Zaustavi()
        ZaustaviServer()
    End Sub

    Friend Shared ReadOnly Property ServerFolder As String
        Get
            Return Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "stubs", "Server", "bin", "Debug"))
        End Get
    End Property

    Friend Shared Sub PokreniServer()
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(ServerFolder, "StandInServer.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = ServerFolder}
        server = Process.Start(psi)
        Do
            Dim linija As String = server.StandardOutput.ReadLine()
            If linija Is Nothing Then Throw New InvalidOperationException("The stand-in server did not start.")
            If linija.Trim = "READY" Then Exit Do
        Loop
    End Sub

    Friend Shared Sub ZaustaviServer()
        If server IsNot Nothing AndAlso Not server.HasExited Then
            server.Kill()
            server.WaitForExit()
        End If
        server = Nothing
    End Sub

    ''' <summary>Pumps the UI's messages until the condition holds or the time runs out.</summary>
    Friend Shared Function Cekaj(ByVal uslov As Func(Of Boolean), Optional ByVal sekundi As Integer = 20) As Boolean
        Dim kraj As DateTime = DateTime.Now.AddSeconds(sekundi)
        Do
            Application.DoEvents()
            If uslov() Then Return True
            Thread.Sleep(20)
        Loop While DateTime.Now < kraj
        Return uslov()
    End Function

    ''' <summary>Opens the main window as Sub Main does.</summary>
    Friend Shared Function Otvori() As MainForm
        Dim forma As New MainForm()
        forma.Show()
        Return forma
    End Function

    ''' <summary>Signs in through the login panel, as a user does.</summary>
    Friend Shared Sub Prijavi(ByVal forma As MainForm, ByVal korisnik As String, ByVal lozinka As String)
        Klikni(forma.lblPrijava)
        forma.txtuserName.Text = korisnik
        forma.txtPassword.Text = lozinka
        forma.btnLogin.PerformClick()
        Cekaj(Function() False, 1)
    End Sub

    ''' <summary>
    ''' Installs the applications' stand-in as its installer does (stubs/App --install), written
    ''' from this process: Mono's registry does not see another process's changes while it runs.
    ''' </summary>
    Friend Shared Sub Instaliraj(ByVal kljuc As String, ByVal verzija As String, ByVal folder As String, ByVal exe As String)
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(ServerFolder, "..", "..", "..", "App", "bin", "Debug", "StandInApp.exe"), Path.Combine(folder, exe), True)
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(kljuc)
            k.SetValue("Ver", verzija)
            k.SetValue("ApplicationPath", folder & "\")
        End Using
    End Sub

    ''' <summary>Removes an installation (Mono's registry mishandles a key deleted and made again).</summary>
    Friend Shared Sub Deinstaliraj(ByVal kljuc As String)
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(kljuc)
            k.DeleteValue("Ver", False)
            k.DeleteValue("ApplicationPath", False)
        End Using
    End Sub

    ''' <summary>A user's click on a control that has no PerformClick (labels, pictures, grids).</summary>
    Friend Shared Sub Klikni(ByVal kontrola As Control)
        Try
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kontrola, {EventArgs.Empty})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Private Shared WithEvents zatvarac As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}

    ''' <summary>Closes every modal message box (keeping its text) and answers YesNoForm.</summary>
    Private Shared Sub zatvarac_Tick(sender As Object, e As EventArgs) Handles zatvarac.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType.Name = "MessageBoxForm" Then
                Dim tekst = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dijalozi.Add(If(tekst Is Nothing, f.Text, CStr(tekst.GetValue(f))))
                f.Close()
            ElseIf TypeOf f Is YesNoForm Then
                Dim dugme = CType(f, YesNoForm)
                If OdgovorDa Then dugme.btnDa.PerformClick() Else dugme.btnNe.PerformClick()
            ElseIf Not TypeOf f Is MainForm AndAlso f.Visible AndAlso NaFormu IsNot Nothing Then
                ' Posted, so that a dialog the action opens does not block this timer.
                Dim forma As Form = f
                f.BeginInvoke(Sub() NaFormu?.Invoke(forma))
            End If
        Next
    End Sub
End Class

''' <summary>
''' A test of the main window: each starts signed out, on line, in English, with no application
''' installed and with company 102 as the last one used; its window is closed after it.
''' </summary>
Public MustInherit Class ProzorTest
    Protected forma As MainForm
    Protected folder As String

    <SetUp>
    Public Sub PripremaProzora()
        gUserName = String.Empty : gPassword = String.Empty : gFirma = String.Empty
        System.Web.ClientServices.ConnectivityStatus.IsOffline = False
        Okruzenje.Dijalozi.Clear()
        Okruzenje.NaFormu = Nothing
        Okruzenje.OdgovorDa = True
        folder = Path.Combine(Path.GetTempPath(), "apps_" & Guid.NewGuid.ToString("N"))
        For Each kljuc In {"Software\e-Line\LineWin", "Software\e-Line\Empanda", "Software\e-Line\FMSSys"}
            Okruzenje.Deinstaliraj(kljuc)
        Next
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryName)
            k.SetValue("Language", "English")
            k.SetValue("AutoLogon", False)
            k.SetValue("x64", 0)
        End Using
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryNameEDI)
            k.SetValue("DatabaseName", "LWIN_102")
        End Using
    End Sub

    <TearDown>
    Public Sub ZatvoriProzor()
        If forma IsNot Nothing Then forma.Dispose()
        forma = Nothing
        Okruzenje.NaFormu = Nothing
    End Sub
End Class
