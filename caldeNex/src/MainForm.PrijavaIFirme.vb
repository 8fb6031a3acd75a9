' Partial MainForm code for signing in and out, switching the interface between English and
' Bosnian, and choosing the company to open. AutorizacijaKorisnika checks credentials through the
' membership provider and, when online, asks the cloud user service for a location status. When
' sign-in completes it sets the shared gUserName and gPassword, may write login choices to the
' registry, and calls PopulateZaKorisnika. PopulateZaKorisnika fills the company grid from the
' service or from an encrypted per-user file, then selects the last used company into the shared
' gFirma field. Grid clicks, Enter or a double-click pass the chosen company on to btnGO_Click.
' lblJezik names the language the interface would switch to, so the text "English" means Bosnian
' is currently showing, and every caption branch reads it that way.
Imports System.IO
Imports System.IO.Compression
Imports System.Threading
Imports System.ServiceModel
Imports System.Web.ClientServices
Imports Microsoft.Win32
Imports System.Web.ClientServices.Providers
Imports System.Web
Imports System.Web.Security
Imports caldeNex.Cloud.Management.Korisnici
Imports caldeNex.Dopune
Imports DevExpress.XtraEditors.Repository
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Toggles every caption between the two languages. lblJezik names the target language:
    ''' "English" means Bosnian is showing, so this branch writes English captions and sets lblJezik
    ''' to "Bosanski" for the next toggle. The login menu caption depends on whether gUserName is
    ''' set.
    ''' </summary>
    Private Sub PromjenaJezika()
        If lblJezik.Text = "English" Then
            lblJezik.Text = "Bosanski"
            lblPrijava.Text = "Log In"
            lblPostavke.Text = "Change Password"
            btnLogin.Text = "Log In..."
            btnOtkazi.Text = "Cancel"
            lbluserName.Text = "Username:"
            lblPassword.Text = "Password:"
            lblZaboraviliLozinku.Text = "You forget your password..."
            cbZapamtiMe.Text = "Remember Me"
            chkAutoLogon.Text = "Auto Logon"
            chWorkOffline.Text = "Work OffLine"

            PrikaziMenu.Text = "Show lorneTra EKI"
            JezikMenu.Text = "Bosanski"
            If String.IsNullOrWhiteSpace(gUserName) Then
                PrijavaMenu.Text = "Log In..."
            Else
                PrijavaMenu.Text = "Log Out..."
            End If
            PostavkeMenu.Text = "Settings"
            IzlazMenu.Text = "Exit"

            TPageVijesti.Text = "Announcements"
            TPageNovosti.Text = "News"
            TPageProgrami.Text = "Companies"
            TPageOglasi.Text = "Adds"
            TPageKolaboracija.Text = "Messages"
            TPagePropisi.Text = "Legislation"

            ' btnGO carries a state as well as a caption. The install text is left as it is, the
            ' Bosnian update-in-progress text becomes its English counterpart, and any other text
            ' is treated as the ready state and set to the start caption.
            If btnGO.Text <> "INSTALL..." Then
                If btnGO.Text = "Osvježavanje..." Then
                    btnGO.Text = "Update in progress..."
                Else
                    btnGO.Text = "START..."
                End If
            End If

            colFIRMAIME.Caption = "Company"
            colPartnerNaziv.Caption = "Database Owner"

            'KORISNICI VEZE
            GCNoviZahtjev.Text = "New Request for friend"
            btnTraziKorisnike.Text = "Search..."
            lblKorisnickoIme.Text = "Username:"
            colZahtjevImePrezime.Caption = "Name"
            btnOtkaziZahtjev.Text = "Cancel"
            btnPosaljiZahtjev.Text = "Send Request"

            cm_NovaPoruka.Text = "Send Message"
        Else
            lblJezik.Text = "English"
            lblPrijava.Text = "Prijava"
            lblPostavke.Text = "Promjena lozinke"
            btnLogin.Text = "Prijava..."
            btnOtkazi.Text = "Otkaži"
            lbluserName.Text = "Korisničko ime:"
            lblPassword.Text = "Lozinka:"
            lblZaboraviliLozinku.Text = "Zaboravili ste svoju lozinku..."
            cbZapamtiMe.Text = "Zapamti me"
            chkAutoLogon.Text = "Automatska prijava"
            chWorkOffline.Text = "OffLine Rad"

            PrikaziMenu.Text = "Prikaži lorneTra EKI"
            JezikMenu.Text = "English"
            If String.IsNullOrWhiteSpace(gUserName) Then
                PrijavaMenu.Text = "Prijava..."
            Else
                PrijavaMenu.Text = "Odjava..."
            End If
            PostavkeMenu.Text = "Postavke"
            IzlazMenu.Text = "Izlaz"

            TPageVijesti.Text = "Vijesti"
            TPageNovosti.Text = "Novosti"
            TPageProgrami.Text = "Firme"
            TPageOglasi.Text = "Oglasi"
            TPageKolaboracija.Text = "Poruke"
            TPagePropisi.Text = "Propisi"

            ' Mirrors the English branch. The install text stays, the English update text becomes
            ' its Bosnian counterpart, and anything else becomes the Bosnian start caption.
            If btnGO.Text <> "INSTALL..." Then
                If btnGO.Text = "Update in progress..." Then
                    btnGO.Text = "Osvježavanje..."
                Else
                    btnGO.Text = "POKRENI..."
                End If
            End If

            colFIRMAIME.Caption = "Firma"
            colPartnerNaziv.Caption = "Vlasnik baze"

            'KORISNICI VEZE
            GCNoviZahtjev.Text = "Novi zahtjev za prijatelja"
            btnTraziKorisnike.Text = "Traži..."
            lblKorisnickoIme.Text = "Korisničko ime:"
            colZahtjevImePrezime.Caption = "Ime i Prezime"
            btnOtkaziZahtjev.Text = "Otkaži"
            btnPosaljiZahtjev.Text = "Pošalji zahtjev"

            cm_NovaPoruka.Text = "Pošalji poruku"

        End If
    End Sub

    ''' <summary>
    ''' Shows the GCLogirani panel in one of two modes, chosen by gUserName. An empty name means
    ''' nobody is signed in, so the panel becomes a login form prefilled from the registry.
    ''' Otherwise it becomes a logout prompt that shows the user name in a larger font in place of
    ''' the input fields.
    ''' </summary>
    Private Sub PrijavaOdjava()
        If String.IsNullOrWhiteSpace(gUserName) Then
            Dim regKey As Microsoft.Win32.RegistryKey
            ' If the key does not exist, regKey is Nothing and the reads below throw. The empty
            ' Catch then leaves both fields unchanged.
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, False)
            Try
                ' SetValue in AutorizacijaKorisnika stores the Boolean as its text, which CBool
                ' turns back into a value. If UID is missing, the next line throws after AutoLogon
                ' has already been set, so only the name stays unchanged.
                Me.chkAutoLogon.Checked = CBool(regKey.GetValue("AutoLogon", False).ToString)
                Me.txtuserName.Text = regKey.GetValue("UID").ToString
            Catch ex As Exception
            End Try
            If regKey IsNot Nothing Then
                regKey.Close()
            End If
            ' The password box is cleared each time and is not prefilled, even when a PWD value
            ' exists in the registry.
            Me.txtPassword.Text = String.Empty
            ' Centres the panel with integer division. For example, an 800x600 form with a 300x200
            ' panel places it at (250, 200).
            Me.GCLogirani.Location = New Point((Me.Width - Me.GCLogirani.Width) \ 2, (Me.Height - Me.GCLogirani.Height) \ 2)
            Me.GCLogirani.Visible = True
            Me.lbluserName.Font = New Font("Tahoma", 8)
            Me.lbluserName.Location = New Point(34, 73)
            Me.txtuserName.Visible = True
            Me.txtPassword.Visible = True
            Me.cbZapamtiMe.Visible = True
            Me.chkAutoLogon.Visible = True
            Me.lblZaboraviliLozinku.Visible = True

            ' Follows the same convention as PromjenaJezika: "English" on lblJezik means the
            ' interface is in Bosnian.
            If lblJezik.Text = "English" Then
                btnLogin.Text = "Prijava..."
                lbluserName.Text = "Korisničko ime:"
                lblPassword.Text = "Lozinka:"
                lblZaboraviliLozinku.Text = "Zaboravili ste svoju lozinku..."
            Else
                btnLogin.Text = "Log In..."
                lbluserName.Text = "Username:"
                lblPassword.Text = "Password:"
                lblZaboraviliLozinku.Text = "Did you forget your password..."
            End If
            If Not String.IsNullOrEmpty(Me.txtuserName.Text) Then
                Me.txtPassword.Focus()
                Me.txtPassword.SelectAll()
            End If

            ' Offline sign-in cannot remember credentials or recover a password, so those options
            ' are unchecked and hidden. Online they are shown again in case an earlier offline
            ' pass hid them.
            If ConnectivityStatus.IsOffline Then
                chkAutoLogon.Checked = False
                chkAutoLogon.Visible = False
                cbZapamtiMe.Checked = False
                cbZapamtiMe.Visible = False
                lblZaboraviliLozinku.Visible = False
            Else
                chkAutoLogon.Visible = True
                cbZapamtiMe.Visible = True
                lblZaboraviliLozinku.Visible = True
            End If
            ' Puts the cursor where input is still needed: the user name when it is empty,
            ' otherwise the password.
            If String.IsNullOrEmpty(Me.txtuserName.Text) Then
                Me.txtuserName.Focus()
            Else
                Me.txtPassword.Focus()
            End If
        Else
            ' Logout mode reuses lbluserName to show the signed-in name at 14 pt, moved right,
            ' with the input controls hidden and the password label blanked.
            Me.GCLogirani.Location = New Point((Me.Width - Me.GCLogirani.Width) \ 2, (Me.Height - Me.GCLogirani.Height) \ 2)
            Me.GCLogirani.Visible = True
            Me.lbluserName.Font = New Font("Tahoma", 14)
            Me.lbluserName.Location = New Point(70, 73)
            Me.txtuserName.Visible = False
            Me.txtPassword.Visible = False
            Me.cbZapamtiMe.Visible = False
            Me.chkAutoLogon.Visible = False
            If lblJezik.Text = "English" Then
                btnLogin.Text = "Odjava..."
            Else
                btnLogin.Text = "Log Out..."
            End If
            Me.lbluserName.Text = gUserName
            Me.lblPassword.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Opens BrowserForm modeless, with this form as its owner.
    ''' </summary>
    Private Sub Postavke()
        Dim KP As New BrowserForm
        KP.Show(Me)
    End Sub

    ''' <summary>
    ''' Restores the window from the tray: it shows the form, un-minimises it and hides the tray
    ''' icon.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    '1.Vraća firme kojima Korisnik ima pravo gledati podatke
    Private Sub PopulateGCFirmeKorisnik(ByVal jeLiOffLine As Boolean)
        ' Offline, the list comes from the cache that SnimiUserXml writes. If no cached file
        ' matches the credentials, the grid gets Nothing and shows no companies.
        If jeLiOffLine Then
            GCFirmeKorisnik.DataSource = LoadUserXml(gUserName, gPassword)
        Else
            Dim proxyKORISNICI As New CloudKorisniciClient
            proxyKORISNICI.ClientCredentials.UserName.UserName = gUserName
            proxyKORISNICI.ClientCredentials.UserName.Password = gPassword
            proxyKORISNICI.Endpoint.Address = New EndpointAddress(GetManagementURI("CloudKorisnici"))
            Dim strError As String = String.Empty
            Try
                ' The service returns the companies in the first table. The proxy is closed first,
                ' and SnimiUserXml then appends a User table to this same DataSet after table 0 is
                ' bound.
                Dim DS As DataSet = proxyKORISNICI.ShowUserCompanies(gUserName)
                proxyKORISNICI.Close()
                GCFirmeKorisnik.DataSource = DS.Tables(0)
                SnimiUserXml(DS)
            Catch ex As WebException
                ' A failed call can leave the WCF channel faulted, so Abort is used instead of
                ' Close. gFirma is cleared so that no company from an earlier list stays selected.
                proxyKORISNICI.Abort()
                gFirma = String.Empty
                ErrorMessage("Web.::." & ex.Message)
            Catch ex As Exception
                proxyKORISNICI.Abort()
                gFirma = String.Empty
                ErrorMessage("Ex.::." & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Caches the company list for offline sign-in. A User table with the login and encrypted
    ''' password is appended to the passed DataSet. The whole set is serialised with its schema,
    ''' encrypted and written to U_&lt;cleaned user name&gt;.usr in gMyDocFolder. Table 0 stays the
    ''' company list, which LoadUserXml relies on.
    ''' </summary>
    Private Sub SnimiUserXml(ByVal xDS As DataSet)
        'DODAJ INFO ZA USER LICNOG DEFINISANJA FIRME
        Dim dtUser As New DataTable("User")
        dtUser.Columns.Add("US_LOGIN", GetType(String))
        dtUser.Columns.Add("US_PASSWORD", GetType(String))
        Dim dr1 As DataRow = dtUser.NewRow
        dr1("US_LOGIN") = gUserName
        dr1("US_PASSWORD") = EncryptString(gPassword)
        dtUser.Rows.Add(dr1)
        xDS.Tables.Add(dtUser)
        Dim objStream As New IO.MemoryStream
        ' WriteSchema is needed because LoadUserXml reads with XmlReadMode.ReadSchema to restore
        ' the tables and column types.
        xDS.WriteXml(objStream, XmlWriteMode.WriteSchema)
        objStream.Position = 0
        Dim objStreamReader As New StreamReader(objStream)
        Dim strStream As String = objStreamReader.ReadToEnd()
        Dim sOutString As String = String.Empty
        ' The two-argument EncryptString hands back its key through sOutString. The key is placed
        ' before the cipher text so the file carries it, and LoadUserXml takes the first 8
        ' characters back as that key.
        strStream = EncryptString(strStream, sOutString)
        strStream = sOutString & strStream
        If objStreamReader IsNot Nothing Then
            objStreamReader.Close()
        End If
        objStreamReader.Dispose()

        If objStream IsNot Nothing Then
            objStream.Close()
        End If
        objStream.Dispose()

        Dim UserXml As String = gMyDocFolder & "U_" & ProcistiString(gUserName) & ".usr"
        Dim dirExist As Boolean = True

        ' The folder is created hidden if it is missing. If creation fails, the error is logged
        ' and no file is written, so this user has no cache for offline sign-in.
        If Not System.IO.Directory.Exists(gMyDocFolder) Then
            Try
                System.IO.Directory.CreateDirectory(gMyDocFolder).Attributes = IO.FileAttributes.Directory Or IO.FileAttributes.Hidden
            Catch ex As Exception
                dirExist = False
                ErrorLogMyDoc("SnimiUserXml", ex.Message)
            End Try
        End If
        If dirExist Then
            ' WriteAllText replaces any earlier cache for the same cleaned user name.
            System.IO.File.WriteAllText(UserXml, strStream)
        End If
    End Sub

    ''' <summary>
    ''' Reverses SnimiUserXml. Each matching file is split into its 8-character key and its cipher
    ''' text, decrypted, parsed as a DataSet with schema, and its User row compared with the
    ''' arguments. The result is the company table of the first match, or Nothing.
    ''' </summary>
    Private Function LoadUserXml(ByVal prosljedjeniUsername As String, ByVal prosljedjeniPass As String) As DataTable
        Dim ds As DataSet = New DataSet
        Dim sPodaci As String = gMyDocFolder
        Dim UserDir As New IO.DirectoryInfo(sPodaci)
        Dim fi As IO.FileInfo
        Dim sVrijednost As String = String.Empty
        Dim sKljuc As String
        Dim tabela As DataTable = Nothing
        ' Every cached user file is tried. The loop stops at the first one whose stored login and
        ' decrypted password equal the arguments; with none, no list is returned.
        For Each fi In UserDir.GetFiles("U_*.usr")
            sVrijednost = System.IO.File.ReadAllText(fi.FullName)
            sKljuc = sVrijednost.Substring(0, 8)
            sVrijednost = sVrijednost.Substring(8)
            sVrijednost = DecryptString(sVrijednost, sKljuc)
            Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(sVrijednost)
            Dim stream As New MemoryStream(byteArray)
            ds = New DataSet()
            ds.ReadXml(stream, XmlReadMode.ReadSchema)
            ' The stored password is compared after decryption with the one-argument
            ' DecryptString, the counterpart of the EncryptString call in SnimiUserXml. Table 0 is
            ' the company list because the User table was added after it.
            If prosljedjeniUsername = ds.Tables("User").Rows(0)("US_LOGIN") And prosljedjeniPass = DecryptString(ds.Tables("User").Rows(0)("US_PASSWORD")) Then
                tabela = ds.Tables(0)
                Exit For
            End If
        Next
        Return tabela
    End Function

    ''' <summary>
    ''' Turns a user name into part of a file name by replacing \, /, ? and | with underscores. For
    ''' example, "ana/firma" becomes "ana_firma", and "a/b" and "a?b" map to the same file.
    ''' </summary>
    Private Function ProcistiString(ByVal ulaz As String) As String
        Return ulaz.Replace("\", "_").Replace("/", "_").Replace("?", "_").Replace("|", "_")
    End Function

    ''' <summary>
    ''' Picks the starting company into gFirma. The last database name is read from the
    ''' gRegistryNameEDI key and its first five characters are dropped to give the company ID. If
    ''' that ID is in the grid, its row is selected and scrolled into view; otherwise the first row
    ''' is used. An empty grid clears gFirma.
    ''' </summary>
    Private Sub PronadjiFirmuSaKojomJeZadnjeRadjeno()
        Dim sFirmaID As String = String.Empty
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryNameEDI, False)
        Dim bazniNaziv As String
        Dim lokacija As Integer = 0
        Try
            ' A missing key, a missing value (CStr gives an empty string) or a name shorter than
            ' five characters all throw here. The Catch then empties bazniNaziv, which selects the
            ' first row.
            bazniNaziv = CStr(regKey.GetValue("DatabaseName"))
            sFirmaID = bazniNaziv.Substring(5)
        Catch err As Exception
            bazniNaziv = String.Empty
        End Try
        If regKey IsNot Nothing Then regKey.Close()

        If GVFirmeKorisnik.RowCount > 0 Then
            If String.IsNullOrWhiteSpace(bazniNaziv) Then
                gFirma = GVFirmeKorisnik.GetRowCellValue(0, colFirmaID)
            Else
                ' Searches colFirmaID starting at row 0. The code treats Integer.MinValue as the
                ' not-found result.
                lokacija = GVFirmeKorisnik.LocateByValue(0, colFirmaID, sFirmaID)
                If lokacija <> Integer.MinValue Then
                    gFirma = sFirmaID
                    GVFirmeKorisnik.SelectRow(lokacija)
                    GVFirmeKorisnik.FocusedRowHandle = lokacija
                    GCFirmeKorisnik.ForceInitialize()
                    GVFirmeKorisnik.MakeRowVisible(lokacija)
                Else
                    gFirma = GVFirmeKorisnik.GetRowCellValue(0, colFirmaID)
                End If
            End If
            ' gFirma holds the ID behind a fixed prefix, the same form GCFirmeKorisnik_Click
            ' produces. For example, ID 42 becomes the prefix followed by 42.
            gFirma = "LORNETRA" & gFirma
        Else
            gFirma = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' A click changes gFirma only when a data row is focused. Negative row handles are ignored.
    ''' </summary>
    Private Sub GCFirmeKorisnik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GCFirmeKorisnik.Click
        If Me.GVFirmeKorisnik.FocusedRowHandle >= 0 Then
            gFirma = GVFirmeKorisnik.GetRowCellValue(GVFirmeKorisnik.FocusedRowHandle, colFirmaID)
            gFirma = "LORNETRA" & gFirma
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on the grid opens the focused company the same way a double-click does.
    ''' </summary>
    Private Sub GVFirmeKorisnik_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GVFirmeKorisnik.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                PokreniEDI_saGrida()
        End Select
    End Sub

    Private Sub GVFirmeKorisnik_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GVFirmeKorisnik.RowClick
        ' RowClick reports the click count, so the left button with 2 or more clicks is treated as
        ' a double-click.
        If e.Button = Windows.Forms.MouseButtons.Left And e.Clicks >= 2 Then
            PokreniEDI_saGrida()
        End If
    End Sub

    ''' <summary>
    ''' Runs the start button for the focused row. The AppStarting cursor is set, and DoEvents pumps
    ''' messages so the cursor change is painted before btnGO_Click runs on the UI thread.
    ''' btnGO_Click receives Nothing as its event arguments.
    ''' </summary>
    Private Sub PokreniEDI_saGrida()
        If Me.GVFirmeKorisnik.FocusedRowHandle <> Integer.MinValue Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
            System.Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
            btnGO_Click(btnGO, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Signs a user in. Credentials are checked by the membership provider; online they are also
    ''' kept in myCurrUser. Online, the user service then returns a location status: 0 completes
    ''' sign-in, and 1 to 3 open ShieldForm for an activation code. Offline skips the service and
    ''' uses status 0. Login choices are written to the registry only when vrstaLogona is 0.
    ''' </summary>
    Private Sub AutorizacijaKorisnika(ovajUser As String, ovajPass As String, zapamtiMe As Boolean, vrstaLogona As Short)
        Try
            Dim vUserValidate As Boolean
            If Not ConnectivityStatus.IsOffline Then
                myCurrUser = New ClientFormsAuthenticationCredentials(ovajUser, ovajPass, zapamtiMe)
                vUserValidate = Membership.ValidateUser(myCurrUser.UserName, myCurrUser.Password)
            Else
                vUserValidate = Membership.ValidateUser(ovajUser, ovajPass)
            End If

            If Not vUserValidate Then
                Dim sMsg As String
                If lblJezik.Text = "English" Then
                    sMsg = "Neuspješna autorizacija!" & vbCrLf & _
                           "Da li imate otvoren račun na lorneTra.Cloud i da li ste dobili obavještenje od Administratora da vam je račun aktiviran?"
                Else
                    sMsg = "Unable to authenticate!" & vbCrLf & _
                           "Did you already register on lorneTra.Cloud and do you have confirmation of Account Activation?"
                End If
                ErrorMessage(sMsg)
                Me.lblZaboraviliLozinku.Visible = True
                If lblJezik.Text = "English" Then
                    lblZaboraviliLozinku.Text = "Zaboravili ste svoju lozinku..."
                Else
                    lblZaboraviliLozinku.Text = "Did you forget your password..."
                End If
            Else
                ' Offline the status becomes 0. Online the service result replaces the initial 3,
                ' or the call throws.
                Dim lAuth As Short = 3
                Dim sPorukaAuth As String = String.Empty

                If ConnectivityStatus.IsOffline Then
                    lAuth = 0
                Else
                    Dim myProxy As New CloudKorisniciClient
                    myProxy.ClientCredentials.UserName.UserName = ovajUser
                    myProxy.ClientCredentials.UserName.Password = ovajPass
                    myProxy.Endpoint.Address = New EndpointAddress(GetManagementURI("CloudKorisnici"))
                    Try
                        ' The message returned in sPorukaAuth is not used here. Any failure aborts
                        ' the proxy and is rethrown, so a WebException reaches the offline
                        ' fallback below.
                        lAuth = myProxy.ValidacijaLokacije(ovajUser, sPorukaAuth)
                        myProxy.Close()
                    Catch
                        myProxy.Abort()
                        Throw
                    End Try
                End If


                ' Status values outside 0 to 3 do nothing: the login panel stays open and nobody
                ' is signed in.
                Select Case lAuth
                    Case 0
                        Me.lblZaboraviliLozinku.Visible = False
                        ' The signed-in name comes from the thread principal that the provider set
                        ' during validation, not from the typed text.
                        Dim myRole As ClientRolePrincipal = Thread.CurrentPrincipal
                        Dim myIdentity As ClientFormsIdentity = Thread.CurrentPrincipal.Identity
                        gUserName = myIdentity.Name
                        gPassword = ovajPass
                        Me.lblPrijavljeniKorisnik.Visible = True
                        If ConnectivityStatus.IsOffline Then
                            If lblJezik.Text = "English" Then
                                lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName & " .::.OffLine način rada"
                            Else
                                lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName & ".::.OffLine Work"
                            End If
                            chWorkOffline.Checked = True
                        Else
                            If lblJezik.Text = "English" Then
                                lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName
                            Else
                                lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName
                            End If
                            chWorkOffline.Checked = False
                        End If
                        Me.GCLogirani.Visible = False
                        Me.lblPrijava.Visible = False

                        'Snimi autentikaciju u registry ako je potrebno
                        If vrstaLogona = 0 Then
                            Dim regKey As Microsoft.Win32.RegistryKey
                            Try
                                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryName)
                                regKey.Close()
                            Catch
                            End Try
                            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
                            regKey.SetValue("AutoLogon", Me.chkAutoLogon.Checked And Me.cbZapamtiMe.Checked)
                            regKey.SetValue("UID", gUserName)
                            If String.IsNullOrWhiteSpace(gPassword) Then
                                regKey.SetValue("PWD", String.Empty)
                            Else
                                regKey.SetValue("PWD", EncryptString(gPassword))
                            End If
                            If regKey IsNot Nothing Then
                                regKey.Close()
                            End If
                        End If
                        ' Runs after the globals are set, because the company load and chat
                        ' sign-in read gUserName and gPassword.
                        PopulateZaKorisnika()

                    Case 1, 2, 3
                        ' ShieldForm gets CallBackObradaAuthCode as its callback and the status as
                        ' tipPoziva. gPassword is set before the dialog, although sign-in is not
                        ' yet complete. The modal form is closed explicitly after ShowDialog
                        ' returns.
                        Dim ShieldForm As New ShieldForm()
                        ShieldForm.SetActCodeCallBack = New SetActCode(AddressOf CallBackObradaAuthCode)
                        ShieldForm.MyJezik = lblJezik.Text
                        ' An empty typed name falls back to the current gUserName.
                        If String.IsNullOrEmpty(ovajUser) Then
                            ovajUser = gUserName
                        End If
                        ShieldForm.MyUserName = ovajUser
                        ShieldForm.myPass = ovajPass
                        gPassword = ovajPass
                        ShieldForm.tipPoziva = lAuth
                        ShieldForm.ShowDialog(Me)
                        ShieldForm.Close()
                End Select
            End If
            Cursor.Current = Windows.Forms.Cursors.Default
        Catch webEx As WebException
            ConnectivityStatus.IsOffline = True
            If Not Membership.ValidateUser(ovajUser, ovajPass) Then
                MsgBox("Nije moguće izvršiti autorizaciju korisnika!")
            Else
                Me.lblZaboraviliLozinku.Visible = False
                Dim myRole As ClientRolePrincipal = Thread.CurrentPrincipal
                Dim myIdentity As ClientFormsIdentity = Thread.CurrentPrincipal.Identity
                gUserName = myIdentity.Name
                gPassword = ovajPass
                Me.lblPrijavljeniKorisnik.Visible = True
                If lblJezik.Text = "English" Then
                    lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName & " .::.OffLine način rada"
                Else
                    lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName & ".::.OffLine Work"
                End If
                chWorkOffline.Checked = True
                Me.GCLogirani.Visible = False
                Me.lblPrijava.Visible = False
                PopulateZaKorisnika()
            End If
            Cursor.Current = Windows.Forms.Cursors.Default
        Catch xError As HttpException
            Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox(xError.ToString)
        Catch secEx As ServiceModel.Security.MessageSecurityException
            If secEx.Message.Contains("The security timestamp is invalid") Then
                WarningMessage("Molimo ugasite lorneTra EKI, te nakon što provjerite vrijeme na računaru, nakon ponovnog paljenja pokušajte se prijaviti u sistem.")
            ElseIf secEx.InnerException IsNot Nothing Then
                If secEx.InnerException.ToString.Contains("when verifying security for the message") Then
                    WarningMessage("Vrijeme na vašem računaru nije u skladu sa vremenom na centralnom lorneTra Cloud serveru." & vbCrLf & _
                                    "Molimo podesite vrijeme na računaru i ponovo pokušajte prijavu.")
                Else
                    WarningMessage(secEx.Message)
                End If
            Else
                WarningMessage(secEx.Message)
            End If
            OdjavaKorisnika()
            Me.lblPrijava.Visible = True
            Me.GCLogirani.Visible = False
            Me.lblPrijavljeniKorisnik.Visible = False
            Me.GCFirmeKorisnik.DataSource = Nothing
        Catch ex As Exception
            Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox(ex.ToString)
        End Try
    End Sub

    '4.postavlja firmu za koju ima pravo pristupa
    Private Sub PopulateZaKorisnika()
        ' Order matters here: the grid must be filled before PronadjiFirmuSaKojomJeZadnjeRadjeno
        ' searches it for the last used company.
        PopulateGCFirmeKorisnik(ConnectivityStatus.IsOffline)
        PronadjiFirmuSaKojomJeZadnjeRadjeno()
        ' Signed in online for the first time: friends and chat start (offline there is no chat server).
        If Not ConnectivityStatus.IsOffline AndAlso gUserName <> "" AndAlso Not tmrContactUpdate.Enabled Then PrijavaNaChat()
    End Sub

    ''' <summary>
    ''' Builds the installer address from a fixed folder, the result of VerzijaOSa and the file
    ''' name, and both cases give the same path. Process.Start hands the address to its default
    ''' handler. The method then switches colSlikaNaziv to a progress-bar editor and starts
    ''' clsCloudProvjere.PozoviPopisAplikacija on a background thread, which does not keep the
    ''' process alive on exit.
    ''' </summary>
    Private Sub PokreniInstall(ByVal zaAplikaciju As String)
        Dim gProgramInstall As String = "https://download.example/setup/"
        Dim CL As clsCloudProvjere
        Select Case zaAplikaciju
            Case "Line.WIN"
                gProgramInstall &= "EDI12" & VerzijaOSa() & "/setupEDI.exe"
            Case Else
                gProgramInstall &= "EDI12" & VerzijaOSa() & "/setupEDI.exe"
        End Select

        System.Diagnostics.Process.Start(gProgramInstall)

        colSlikaNaziv.ColumnEdit = RepositoryItemProgressBar1
        CL = New clsCloudProvjere(Me)
        AppThread = New Thread(New ThreadStart(AddressOf CL.PozoviPopisAplikacija))
        AppThread.Name = "App"
        AppThread.IsBackground = True
        AppThread.Start()
    End Sub

    ''' <summary>
    ''' Auto logon implies Remember Me, so checking it forces Remember Me on and locks it.
    ''' Unchecking only unlocks it and leaves its value. This matches the AutoLogon registry value,
    ''' which is stored as true only when both boxes are checked.
    ''' </summary>
    Private Sub chkAutoLogon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoLogon.CheckedChanged
        If chkAutoLogon.Checked Then
            cbZapamtiMe.Checked = True
            cbZapamtiMe.Enabled = False
        Else
            cbZapamtiMe.Enabled = True
        End If
    End Sub

End Class
