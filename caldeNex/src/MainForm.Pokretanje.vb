Imports caldeNex.Cloud
Imports System.Net
Imports System.Net.Mail
Imports System.Threading
Imports DevExpress.XtraEditors.Repository
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.ServiceModel.Security
Imports System.Xml.Serialization

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Folder path that ends in a backslash, so a file name can be appended to it directly; it
    ''' defaults to the current user's Documents folder.
    ''' </summary>
    Dim putDoFajlaAzuriranja As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\"
    Dim putDoFajlaNgen As String = "C:\Temp\"
    Dim bVecProvjeravamNovuVerziju As Boolean = False
    ''' <summary>
    ''' Stays True until MainForm_Load has applied the language and set up the grid, and only then
    ''' becomes False.
    ''' </summary>
    Dim isLoading As Boolean = True
    Dim TrenutniStatusConfigFajla As Int16 = 0
    Dim chatServerStatus As Boolean = False
    Dim trenutniKontakt As String = String.Empty

    Dim bIdeNgen As Boolean = False
    ''' <summary>
    ''' Set in the constructor from the registry value "x64", where only the value 1 counts as True;
    ''' it is passed to clsPowerUpdate when the PowerUpdate thread starts.
    ''' </summary>
    Dim bIs64bitApp As Boolean = False
    Dim gSekundi As Integer = 1
    Dim _zaTimerKraj As Boolean = False

    ''' <summary>
    ''' Restores the saved window size and the 64-bit flag from the current user's registry key
    ''' before the form is first shown.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lblUpdateServer.Text = String.Empty
        ' Status labels start empty or at a fixed offline text, so no designer placeholder text
        ' shows before the background threads report in.
        StatusBarDoleLijevoMaloSamoDuze.Text = String.Empty
        NotifyIcon1.Visible = False
        lblUkupnoOnline.Text = String.Empty
        ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OffLine"
        ToolStripErrorLabla.Text = String.Empty
        Dim MainWidth As Integer = 0
        Dim MainHeight As Integer = 0
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        ' If the key is missing or a value cannot be converted, both sizes stay 0, which skips the
        ' size restore below. A missing value converts through CInt(Nothing) to 0 and has the same
        ' effect.
        Try
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, False)
            MainWidth = CInt(regKey.GetValue("MainWidth"))
            MainHeight = CInt(regKey.GetValue("MainHeight"))
        Catch ex As Exception
        End Try
        ' The x64 flag is read only when the key opened. Any value other than 1, or a conversion
        ' error, leaves bIs64bitApp False.
        If Not regKey Is Nothing Then
            Try
                Dim b64bita As Integer = CInt(regKey.GetValue("x64"))
                If b64bita = 1 Then
                    bIs64bitApp = True
                End If
            Catch ex As Exception
            End Try
            regKey.Close()
        End If
        ' The checkbox can be changed only when VerzijaOSa returns "x64". Otherwise it is forced
        ' off and disabled, whatever flag is stored.
        If VerzijaOSa() = "x64" Then
            chkx64.Checked = bIs64bitApp
            chkx64.Enabled = True
        Else
            chkx64.Checked = False
            chkx64.Enabled = False
        End If
        ' The size is restored only when both stored dimensions are positive, and the width has a
        ' minimum of 870. For example, a stored 700x600 becomes 870x600.
        If MainWidth > 0 AndAlso MainHeight > 0 Then
            If MainWidth < 870 Then
                MainWidth = 870
            End If
            Me.Size = New Size(MainWidth, MainHeight)
            Dim screen_size As New Rectangle
            screen_size = Screen.PrimaryScreen.WorkingArea
            ' Centres the form on the primary screen's working area using integer division. For
            ' example, a 1920x1040 area and an 870x600 form give the location (525, 220).
            Me.Location = New Point((screen_size.Width - Me.Width) \ 2, (screen_size.Height - Me.Height) \ 2)
            ' The tab control keeps a fixed 290-pixel margin inside the form width, so a form 870
            ' wide gives a tab control 580 wide.
            TABControl.Width = Me.Width - 290
        End If
    End Sub

    ' Mono raises Resize, not ClientSizeChanged, when the window is minimised, and shows a hidden window minimised
    ' again before it is restored: the tray icon, still visible then, keeps that from hiding it once more.
    Private Sub MainForm_ClientSizeChanged(sender As Object, e As EventArgs) Handles MyBase.ClientSizeChanged, MyBase.Resize
        ' Once the form is hidden, the tray icon is its only visible handle.
        If Me.WindowState = FormWindowState.Minimized AndAlso Not NotifyIcon1.Visible Then
            Me.Hide()
            NotifyIcon1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On closing, the form stops the stopwatch started in MainForm_Load, hides the tray icon and
    ''' writes the window size. It then asks the process in procLineWin to close and finally calls
    ''' SaveSettings.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        timi.Stop()
        NotifyIcon1.Visible = False
        Dim regKey As Microsoft.Win32.RegistryKey
        ' The size is saved only when the form is not maximised, so the next start restores the
        ' last normal size. These are the same MainWidth and MainHeight values the constructor
        ' reads. If the key does not exist, the SetValue calls throw and the catch ignores the
        ' error.
        If Me.WindowState <> FormWindowState.Maximized Then
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
            Try
                regKey.SetValue("MainWidth", Me.Width)
                regKey.SetValue("MainHeight", Me.Height)
            Catch ex As Exception
            End Try
            If Not regKey Is Nothing Then
                regKey.Close()
            End If
        End If
        ' CloseMainWindow only sends a close request to the process's main window. It neither
        ' waits for the process nor forces it to end.
        If procLineWin IsNot Nothing Then
            If Not procLineWin.HasExited Then
                procLineWin.CloseMainWindow()
            End If
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' F5 runs a hotfix. The user confirms, the local version in a sibling registry key is compared
    ''' with the server's hotfix.txt, and only on an exact match is the hotfix executable downloaded
    ''' and started.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            ShowYesNo("Ova opcija će ažurirati program na HotFix. " & vbCrLf & " & Nakon što odgovorite sa 'Da' sačekajte poruku da je HotFix završio ažuriranje.", "Da li ste sigurni da želite nastaviti?", "HOTFIX")
            ' A non-zero gYesNo after ShowYesNo is treated as confirmation.
            If gYesNo <> 0 Then
                Dim TrenutnaVerzijaLokalno As String = "0.0.0.1"
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey
                    ' The sibling key path is gRegistryName with one segment replaced. If that key
                    ' is missing, regKey is Nothing, the call throws, and the catch keeps the
                    ' default.
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName.Replace("lorneTra EKI", "LineWin"), True)
                    TrenutnaVerzijaLokalno = regKey.GetValue("Ver", "0.0.0.1").ToString
                    regKey.Close()
                Catch ex As Exception
                    TrenutnaVerzijaLokalno = "0.0.0.1"
                End Try
                Dim TrenutnaVerzijaServer As String = "0.0.0.0"
                Try
                    Dim wc As New WebClient()
                    Dim fajlStream As Stream = wc.OpenRead(My.Settings.HOTFIXURI & "hotfix.txt")
                    ' The whole text is trimmed, so a trailing newline on the server file does not
                    ' break the exact string comparison.
                    TrenutnaVerzijaServer = New StreamReader(fajlStream).ReadToEnd.Trim
                    fajlStream.Close()
                    wc.Dispose()
                Catch ex As Exception
                End Try
                If Not TrenutnaVerzijaLokalno = TrenutnaVerzijaServer Then
                    MsgBox("Verzije nisu usklađene. Nije moguće nastaviti!")
                    Exit Sub
                End If
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName.Replace("lorneTra EKI", "LineWin"), True)
                    Dim b64bita As String = regKey.GetValue("x64", "0").ToString
                    regKey.Close()
                Catch ex As Exception
                End Try
                Dim putic As String = ""
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName.Replace("lorneTra EKI", "LineWin"), True)
                    putic = regKey.GetValue("ApplicationPath", "").ToString
                    regKey.Close()
                Catch ex As Exception
                    putic = ""
                End Try
                ' A backslash is added only when it is missing, so both "C:\App" and "C:\App\"
                ' lead to "C:\App\FixnigaHot.exe".
                If Not putic = "" Then
                    If Not putic.EndsWith("\") Then
                        putic = putic & "\"
                    End If
                    putic = putic & "FixnigaHot.exe"
                    ' Any old copy is deleted first. A failed delete is ignored, and the download
                    ' then either overwrites the file or fails.
                    If File.Exists(putic) Then
                        Try
                            File.Delete(putic)
                        Catch ex As Exception
                        End Try
                    End If
                    Try
                        Dim ws As New WebClient()
                        ' The download runs synchronously on the UI thread, so the form does not
                        ' respond until it finishes. Any error is shown in full and ends the
                        ' hotfix.
                        ws.DownloadFile(My.Settings.HOTFIXURI & "FixnigaHot.exe", putic)
                    Catch ex As Exception
                        MsgBox(ex.ToString())
                        Exit Sub
                    End Try
                    Try
                        ' Starts the downloaded program without waiting for it to finish.
                        Process.Start(putic)
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Nije moguće izvršiti HotFix (AppPath)")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the title and starts every background thread before reading the language. It then
    ''' applies the language, marks loading as finished, starts the stopwatch and calls
    ''' SlusajFajlAzuriranja last.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "e-Line EKI (" & My.Application.Info.Version.ToString & ")"
        ' The threads start before the language is applied, so their callbacks into this form,
        ' such as PopisAplikacija and NewsFeed, can arrive at any point after this line.
        PokreniSveThreadove()
        RSSVijestiBrowser.Navigate("https://www.vendor.example/ba/RSSVijesti", False)
        BrowsanjeAsync()
        Dim aKey As Microsoft.Win32.RegistryKey
        aKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, False)
        Dim sJezik As String
        ' When the Language value is missing, the code falls back to "Bosanski".
        Dim oJezik As Object = aKey.GetValue("Language")
        If Not IsNothing(oJezik) Then
            sJezik = oJezik.ToString
        Else
            sJezik = "Bosanski"
        End If
        If Not aKey Is Nothing Then
            aKey.Close()
        End If
        ' lblJezik holds the current language name. Other handlers compare its text with "English"
        ' to choose the wording of their messages.
        lblJezik.Text = sJezik
        PromjenaJezika()
        colSlikaNaziv.ColumnEdit = RepositoryItemProgressBar1
        isLoading = False
        ' This stopwatch is stopped in MainForm_FormClosing.
        timi = New Stopwatch
        timi.Start()
        SlusajFajlAzuriranja()
    End Sub

    Private Sub lblZaboraviliLozinku_Click(sender As Object, e As EventArgs) Handles lblZaboraviliLozinku.Click
        Process.Start("https://www.vendor.example/ba/Account/RequestPasswordReset")
    End Sub

    Private Sub lblPrijavljeniKorisnik_Click(sender As Object, e As EventArgs) Handles lblPrijavljeniKorisnik.Click
        PrijavaOdjava()
    End Sub

    Private Sub lblPrijava_Click(sender As Object, e As EventArgs) Handles lblPrijava.Click
        PrijavaOdjava()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause. It opens the registration page in a BrowserForm owned by
    ''' this form, so that window closes with it.
    ''' </summary>
    Private Sub lblRegistracija_Click(sender As Object, e As EventArgs)
        Dim sURL As String = "https://www.vendor.example/ba/Account/RegisterAcc.aspx"
        Dim formica As New BrowserForm
        formica.myZadaniWebPut = sURL
        formica.Show(Me)
    End Sub


    ''' <summary>
    ''' Fills the login fields with the credentials passed in, ready for the next sign-in.
    ''' </summary>
    Private Sub UspjesnaRegistracijaCallBack(ByVal newUser As String, ByVal newPass As String)
        Me.txtuserName.Text = newUser
        Me.txtPassword.Text = newPass
    End Sub

    ''' <summary>
    ''' CreateSubKey makes sure the key exists and opens it if it is already there. That lets the
    ''' OpenSubKey for writing that follows return a key, so the label's current text can be stored
    ''' and the language applied again.
    ''' </summary>
    Private Sub lblJezik_Click(sender As Object, e As EventArgs) Handles lblJezik.Click
        Dim regKey As Microsoft.Win32.RegistryKey
        Try
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryName)
            regKey.Close()
        Catch
        End Try
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
        regKey.SetValue("Language", lblJezik.Text)
        If Not regKey Is Nothing Then
            regKey.Close()
        End If
        PromjenaJezika()
    End Sub

    Private Sub lblPostavke_Click(sender As Object, e As EventArgs) Handles lblPostavke.Click
        Cursor.Current = Cursors.AppStarting
        Application.DoEvents()
        Process.Start("https://www.vendor.example/ba/Account/RequestPasswordReset")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' sender is typed Object, so SelectAll is bound late at run time to whichever control raised
    ''' the event.
    ''' </summary>
    Private Sub txtuserName_GotFocus(sender As Object, e As EventArgs) Handles txtuserName.GotFocus
        sender.SelectAll()
    End Sub


    Private Sub btnOtkazi_Click(sender As Object, e As EventArgs) Handles btnOtkazi.Click
        GCLogirani.Visible = False
    End Sub

    ''' <summary>
    ''' An empty or blank gUserName means no one is signed in, so the button signs in. Otherwise it
    ''' signs out.
    ''' </summary>
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        If String.IsNullOrWhiteSpace(gUserName) Then
            'Loguj korisnika
            Cursor.Current = Cursors.WaitCursor
            lblZaboraviliLozinku.Visible = True
            If lblJezik.Text = "English" Then
                lblZaboraviliLozinku.Text = "Molimo pričekajte...Validacija u toku"
            Else
                lblZaboraviliLozinku.Text = "Please Wait....Validation in Progress"
            End If
            ' DoEvents lets the wait text paint before AutorizacijaKorisnika blocks. The last
            ' argument here is 0, where PokreniAutoLogonProceduru passes 1.
            Application.DoEvents()
            AutorizacijaKorisnika(txtuserName.Text.Trim, txtPassword.Text.Trim, cbZapamtiMe.Checked, 0)
        Else
            'delogiraj korisnika
            OdjavaKorisnika()
            ' After sign-out, the AutoLogon registry value takes the state of chkAutoLogon. Any
            ' registry failure is ignored.
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim tBool As Boolean = chkAutoLogon.Checked
            Try
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
                regKey.SetValue("AutoLogon", tBool)
                If Not regKey Is Nothing Then
                    regKey.Close()
                End If
            Catch ex As Exception
            End Try
            lblPrijava.Visible = True
            GCLogirani.Visible = False
            lblPrijavljeniKorisnik.Visible = False
            ' Clearing the data source empties the company grid that belonged to the user who just
            ' signed out.
            GCFirmeKorisnik.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Checks an authorisation code with the users web service, using the UserName argument and the
    ''' global gPassword. On success it takes the signed-in name from the thread principal, updates
    ''' the labels, stores the credentials and calls PopulateZaKorisnika. On failure it signs the
    ''' user out and warns.
    ''' </summary>
    Private Sub CallBackObradaAuthCode(ByVal UserName As String, ByVal ActCode As String, ByVal zapamtiLokaciju As Boolean)
        Dim bOK As Boolean
        Dim sGreska As String
        sGreska = String.Empty
        Dim ws As New Management.Korisnici.CloudKorisniciClient
        ws.ClientCredentials.UserName.UserName = UserName
        ws.ClientCredentials.UserName.Password = gPassword
        ' The endpoint address comes from GetManagementURI at run time, replacing the address in
        ' the client configuration.
        ws.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetManagementURI("CloudKorisnici"))
        Try
            bOK = ws.ProvjeraAuthCode(UserName, ActCode, zapamtiLokaciju, sGreska)
            ws.Close()
        Catch ex As Exception
            ' A failed call uses Abort instead of Close, because Close on a faulted WCF channel
            ' throws. The exception text is added to the error message.
            ws.Abort()
            bOK = False
            sGreska = "Neispravan autorizacijski kod za trenutnu lokaciju. (" & ex.Message & ")"
        End Try
        If bOK Then
            lblZaboraviliLozinku.Visible = False
            Dim tmpPrincipal As System.Web.ClientServices.ClientRolePrincipal
            ' gUserName is taken from the identity's name, not from the UserName argument. The
            ' implicit conversions need the thread principal to be a ClientRolePrincipal with a
            ' ClientFormsIdentity.
            tmpPrincipal = System.Threading.Thread.CurrentPrincipal
            Dim tmpFormClientIdentity As System.Web.ClientServices.ClientFormsIdentity = System.Threading.Thread.CurrentPrincipal.Identity
            gUserName = tmpFormClientIdentity.Name
            lblPrijavljeniKorisnik.Visible = True
            If lblJezik.Text = "English" Then
                lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName
            Else
                lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName
            End If

            GCLogirani.Visible = False
            lblPrijava.Visible = False

            Dim regKey As Microsoft.Win32.RegistryKey
            Try
                ' CreateSubKey makes sure the key exists so the OpenSubKey for writing below does
                ' not return Nothing.
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryName)
                regKey.Close()
            Catch
            End Try
            'Snimi korisnicke postavke u registry
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
            regKey.SetValue("AutoLogon", cbZapamtiMe.Checked)
            regKey.SetValue("UID", gUserName)
            ' A blank password is stored as an empty string. Any other password goes through
            ' EncryptString, and PokreniAutoLogonProceduru reverses it with DecryptString.
            If String.IsNullOrWhiteSpace(gPassword) Then regKey.SetValue("PWD", String.Empty) Else regKey.SetValue("PWD", EncryptString(gPassword))
            If Not regKey Is Nothing Then
                regKey.Close()
            End If

            PopulateZaKorisnika()
        Else
            OdjavaKorisnika()
            ' A message left in sGreska by the service or the catch takes priority. Only when it
            ' is empty is the generic activation-code warning shown.
            If Not String.IsNullOrEmpty(sGreska) Then
                WarningMessage(sGreska)
            Else
                If lblJezik.Text = "English" Then
                    WarningMessage("Neispravan aktivacijski kod!")
                Else
                    WarningMessage("Wrong activation code!")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Signs in automatically with the stored UID and PWD values. "N/A" marks a value that is
    ''' missing.
    ''' </summary>
    Private Sub PokreniAutoLogonProceduru()
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        gUserName = "N/A"
        gPassword = "N/A"
        Dim aKey As Microsoft.Win32.RegistryKey
        aKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, False)
        Try
            ' The GetValue defaults cover missing values. Decryption runs only when both values
            ' are present, so the "N/A" marker is never passed to DecryptString.
            gUserName = aKey.GetValue("UID", "N/A")
            gPassword = aKey.GetValue("PWD", "N/A")
            If gUserName <> "N/A" AndAlso gPassword <> "N/A" Then
                gPassword = DecryptString(gPassword)
            End If
            If Not aKey Is Nothing Then
                aKey.Close()
            End If
        Catch ex As Exception
        End Try
        If Not aKey Is Nothing Then
            aKey.Close()
        End If
        ' Sign-in is attempted only when neither global still holds the "N/A" marker. The value 1
        ' is passed where btnLogin_Click passes 0.
        If gUserName <> "N/A" AndAlso gPassword <> "N/A" Then
            AutorizacijaKorisnika(gUserName, gPassword, True, 1)
        End If
    End Sub

    ''' <summary>
    ''' Starts the background workers. Each one gets its own helper object holding a reference to
    ''' this form, and each is a background thread, so none of them keeps the process alive after
    ''' the form closes.
    ''' </summary>
    Private Sub PokreniSveThreadove()
        Dim myCP0 As clsCloudProvjere
        myCP0 = New clsCloudProvjere(Me)
        CloudStatusThread = New Thread(New ThreadStart(AddressOf myCP0.PozoviCloudStatus))
        CloudStatusThread.Name = "CloudStatus"
        CloudStatusThread.IsBackground = True
        CloudStatusThread.Start()

        Dim myCP As clsCloudProvjere
        myCP = New clsCloudProvjere(Me)
        AppThread = New Thread(New ThreadStart(AddressOf myCP.PozoviPopisAplikacija))
        AppThread.Name = "App"
        AppThread.IsBackground = True
        AppThread.Start()

        Dim myCP1 As clsCloudProvjere
        myCP1 = New clsCloudProvjere(Me)
        ReklameThread = New Thread(New ThreadStart(AddressOf myCP1.PozoviReklame))
        ReklameThread.Name = "Reklame"
        ReklameThread.IsBackground = True
        ReklameThread.Start()

        Dim myCP2 As clsCloudProvjere
        myCP2 = New clsCloudProvjere(Me)
        RSSThread = New Thread(New ThreadStart(AddressOf myCP2.PozoviRSSFeed))
        RSSThread.Name = "RSS"
        RSSThread.IsBackground = True
        RSSThread.Start()

        Dim myOnLineStatus As classSat
        ' The value 10 is passed to classSat as the helper is built.
        myOnLineStatus = New classSat(Me, 10)
        OnLineCheckThread = New Thread(New ThreadStart(AddressOf myOnLineStatus.ProvjeriOnLineStatus))
        OnLineCheckThread.Name = "OnLineCheck"
        OnLineCheckThread.IsBackground = True
        OnLineCheckThread.Start()

        Dim myNewsFeed As New classNewsFeed(Me)
        ' Unlike the other threads, this one is kept only in a local variable, so the form holds
        ' no reference to it later.
        Dim NewsFeedThread As New Thread(New ThreadStart(AddressOf myNewsFeed.Sinhroniziraj))
        NewsFeedThread.Name = "ScrollNewsFeed"
        NewsFeedThread.IsBackground = True
        NewsFeedThread.Start()

    End Sub


#Region "CLOUD CALL BACKS"


    ''' <summary>
    ''' Callback from the app-list thread. On "END", each row in the dataset is marked "OK
    ''' (version)" or "INSTALL", and the result is saved, bound to the grid, and used to decide on
    ''' PowerUpdate. Any other message may carry "ERROR" text and stops the app-list thread.
    ''' </summary>
    Public Sub PopisAplikacija(ByVal sMessage As String, ByVal xDS As DataSet)
        If sMessage = "END" Then
            Dim bInstaliranaBarem1Bool As Boolean = False
            Dim bPrviPuta As Boolean = False
            Dim brojacPrikazano As Integer = 0
            If Not xDS Is Nothing AndAlso xDS.Tables(0).Rows.Count > 0 Then
                Dim sVerzija As String = String.Empty
                Dim regKey As Microsoft.Win32.RegistryKey
                For Each row In xDS.Tables(0).Rows
                    sVerzija = String.Empty
                    Try
                        ' The first check reads "Ver" from the current-user key named in the row's
                        ' registriput column. A missing key or value throws and falls through to
                        ' the machine-wide check.
                        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(row.item("registriput"), False)
                        sVerzija = regKey.GetValue("Ver").ToString
                        row.item("foldername") = "OK (" & sVerzija & ")"
                        bInstaliranaBarem1Bool = True
                        ' Only the first installed row changes these flags, so in effect bPrviPuta
                        ' ends up True when any row is installed.
                        If brojacPrikazano = 0 Then
                            brojacPrikazano = 1
                            bPrviPuta = True
                        End If
                        If Not regKey Is Nothing Then
                            regKey.Close()
                        End If
                    Catch
                        Try
                            Dim sApplicationPath As String
                            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(row.item("registriput"), False)
                            sVerzija = regKey.GetValue("ApplicationPath").ToString
                            sApplicationPath = sVerzija
                            ' On a 64-bit OS the "(x86)" part is removed along with the space
                            ' before it. For example, "C:\Program Files (x86)\App" becomes
                            ' "C:\Program Files\App".
                            If VerzijaOSa() = "x64" Then
                                If sApplicationPath.Contains("(x86)") Then
                                    Dim slovo1 As String = sApplicationPath.Substring(0, sApplicationPath.IndexOf("(") - 1)
                                    Dim slovo2 As String = sApplicationPath.Substring(sApplicationPath.IndexOf(")") + 1)
                                    sApplicationPath = slovo1 & slovo2
                                    sVerzija = sApplicationPath
                                End If
                            End If

                            If Not sVerzija.EndsWith("\") Then
                                sVerzija = sVerzija & "\"
                            End If
                            ' "Line.WIN" maps to "Linewin.exe". Every other program name simply
                            ' gets ".exe" appended.
                            If row.item("program") = "Line.WIN" Then
                                sVerzija = sVerzija & "Linewin.exe"
                            Else
                                sVerzija = sVerzija & row.item("program") & ".exe"
                            End If
                            If File.Exists(sVerzija) Then
                                ' The version shown comes from the executable's file version
                                ' resource, not from the registry.
                                sVerzija = FileVersionInfo.GetVersionInfo(sVerzija).FileVersion
                                row.item("foldername") = "OK (" & sVerzija & ")"
                                bInstaliranaBarem1Bool = True
                                If brojacPrikazano = 0 Then
                                    brojacPrikazano = 1
                                    bPrviPuta = True
                                End If
                            Else
                                ' Any row that is not installed switches the button to the install
                                ' text. The start text set after the loop overrides this when at
                                ' least one row is installed.
                                row.item("foldername") = "INSTALL"
                                btnGO.Text = "INSTALL..."
                            End If
                            If Not regKey Is Nothing Then
                                regKey.Close()
                            End If
                        Catch ex As Exception
                            row.item("foldername") = "INSTALL"
                            btnGO.Text = "INSTALL..."
                        End Try

                    End Try
                Next
                Try
                    ' Writing the schema with the data lets ReadXml rebuild the same table from
                    ' this file. A write failure is only logged.
                    xDS.WriteXml(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\KlijentAplikacije.xml", XmlWriteMode.WriteSchema)
                Catch ex As Exception
                    ErrorLogMyDoc("Pisanje-KlijentAplikacije", ex.Message)
                End Try
            End If
            GCAplikacije.DataSource = xDS.Tables(0)

            ' PowerUpdate starts only when at least one application is installed. Otherwise the
            ' progress column is cleared and loses its editor.
            If bInstaliranaBarem1Bool Then
                Dim myCP As clsPowerUpdate
                myCP = New clsPowerUpdate(Me, bIs64bitApp)
                PowerUpdateThread = New Thread(New ThreadStart(AddressOf myCP.PozoviPowerUpdate))
                PowerUpdateThread.Name = "PowerUpdate"
                PowerUpdateThread.IsBackground = True
                PowerUpdateThread.Start()
            Else
                For i As Integer = 0 To AdvBand.RowCount - 1
                    AdvBand.SetRowCellValue(i, colSlikaNaziv, String.Empty)
                Next
                colSlikaNaziv.ColumnEdit = Nothing
            End If
            If bPrviPuta Then
                If lblJezik.Text = "English" Then
                    btnGO.Text = "POKRENI..."
                Else
                    btnGO.Text = "START..."
                End If
            End If
        Else
            ' The first six characters are the "ERROR" prefix and one separator, so
            ' "ERROR:timeout" shows "timeout". The length check makes sure there is text after the
            ' prefix.
            If sMessage.Length > 6 AndAlso sMessage.StartsWith("ERROR") Then
                ToolStripErrorLabla.Visible = True
                ToolStripErrorLabla.Text = sMessage.Substring(6)
            End If
            ' Whatever the message, the app-list thread is stopped if it is still running.
            If AppThread.IsAlive Then
                AppThread.Abort()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any message other than the end marker replaces the status-bar text. "END" hides the label
    ''' instead.
    ''' </summary>
    Public Sub NewsFeed(ByVal sMessage As String, ByVal sKraj As String)
        If sKraj = "END" Then
            StatusBarDoleLijevoMaloSamoDuze.Visible = False
        Else
            StatusBarDoleLijevoMaloSamoDuze.Text = sMessage
        End If
    End Sub

    Public Sub ReklamniPanoLayout(ByVal sMessage As String, ByVal xDS As DataSet)
        If sMessage = "END" Then
        End If

    End Sub

    Public Sub RSSFeed(ByVal sMessage As String, ByVal xDS As DataSet)

        If sMessage = "END" Then
        End If

    End Sub

#End Region


End Class
