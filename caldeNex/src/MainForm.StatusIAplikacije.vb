' Keeps the main form's status bar, login banner and application grid in step with messages from
' the cloud connection and the update worker, and launches the installed client programs.
' CloudStatus and CloudStatusExt parse a '|'-separated server reply and switch the offline flags
' between online and offline. UpdateProgress reacts to a sequence of update messages, writing
' progress and status into the grid rows. The text of btnGO, set here and in GCAplikacije_Click,
' is also the state btnGO_Click reads to decide between install, wait and launch. Logout saves
' settings first, then clears the stored credentials.
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Net
Imports Microsoft.Win32
Imports System.Configuration
Imports System.Web.Security
Imports System.Web.ClientServices
Imports System.Web.ClientServices.Providers
Imports System.Security.Principal
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Guid
Imports System.Web

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub CloudStatus(sMessage As String, sVer As String)
        ' Set only on a successful online reply; it gates the registry auto-logon check after
        ' parsing.
        Dim bProbaj As Boolean = False
        If sMessage = "END" Then
            If Not String.IsNullOrWhiteSpace(sVer) Then
                ' Offline reply: both the checkbox and the client-services ConnectivityStatus flag
                ' are switched to offline, so later client-services calls work locally.
                If sVer.StartsWith("0.0.0.0") Then
                    Dim sMsg As String() = sVer.Split("|")

                    lblPrijava.Enabled = True
                    ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OffLine"
                    chWorkOffline.Checked = True
                    ConnectivityStatus.IsOffline = True
                    If lblPrijavljeniKorisnik.Visible = True Then
                        ' The text shown in lblJezik picks which of the two banner strings is
                        ' used; the same test is repeated for every two-language string in this
                        ' file.
                        If lblJezik.Text = "English" Then
                            lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName & " .::.OffLine način rada"
                        Else
                            lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName & ".::.OffLine Work"
                        End If
                    End If
                    If sMsg.GetLength(0) > 1 Then
                        ErrorLogMyDoc("CloudStatus", sMsg(1))
                        StatusBarDoleLijevoMaloSamoDuze.Visible = True
                        StatusBarDoleLijevoMaloSamoDuze.Text = sMsg(1)
                    End If
                ElseIf sVer.StartsWith("OnLine") Then
                    ConnectivityStatus.IsOffline = False
                    chWorkOffline.Checked = False
                    bProbaj = True
                    lblPrijava.Enabled = True
                    If lblPrijavljeniKorisnik.Visible = True Then
                        If lblJezik.Text = "English" Then
                            lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName
                        Else
                            lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName
                        End If
                    End If
                    ' This branch reads sMsg(1) without a length check, so the online reply must
                    ' carry at least one '|'. For "OnLine|42|Maintenance" the status label reads
                    ' "lorneTra Cloud Server-OnLine", the count label gets "42" and the
                    ' maintenance label shows "Maintenance".
                    Dim sMsg As String() = sVer.Split("|")
                    ToolStripStatusLabel1.Text = "lorneTra Cloud Server-" & sMsg(0)
                    If lblJezik.Text = "English" Then
                        lblUkupnoOnline.Text = "Trenutno OnLine: " & sMsg(1)
                    Else
                        lblUkupnoOnline.Text = "Currently OnLine: " & sMsg(1)
                    End If
                    If sMsg.GetLength(0) > 2 Then
                        lblMaintenance.Text = sMsg(2)
                        lblMaintenance.Visible = True
                    End If
                Else
                    ' Any reply that is neither offline nor online is shown verbatim after the
                    ' server prefix.
                    ToolStripStatusLabel1.Text = "lorneTra Cloud Server-" & sVer
                End If
            End If
            If bProbaj Then
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey
                    ' Any failure opening or reading the key, such as a missing key, falls into
                    ' the empty Catch, so auto logon is then skipped without a message.
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, False)
                    ' GetValue returns the default False when the value is absent, so auto logon
                    ' runs only when the stored value converts to True.
                    If CBool(regKey.GetValue("AutoLogon", False)) Then
                        PokreniAutoLogonProceduru()
                    End If
                    If Not regKey Is Nothing Then
                        regKey.Close()
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Public Sub CloudStatusExt(sMessage As String, sVer As String)
        'XXXX|UKUPNO ONLINE|Serverreply
        If sMessage = "30" Then 'Ispucano je 30 sekundi (nema transakcija)
            ' The "30" message arrives after an idle period, so the version check runs only then
            ' and only once the stopwatch's hour component reaches 12. Restarting before the check
            ' keeps a slow check from being triggered again.
            If timi.Elapsed.Hours >= 12 Then
                timi.Restart()
                ProvjeraNoveVerzijeAplikacije()
            End If
        End If
        If Not String.IsNullOrWhiteSpace(sVer) Then
            If sVer = "0.0.0.0" Then
                lblPrijava.Enabled = True
                ToolStripStatusLabel1.Text = "lorneTra Cloud Server-OffLine"
                chWorkOffline.Checked = True
                ConnectivityStatus.IsOffline = True
                If lblPrijavljeniKorisnik.Visible = True Then
                    If lblJezik.Text = "English" Then
                        lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName & " .::.OffLine način rada"
                    Else
                        lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName & ".::.OffLine Work"
                    End If
                End If
            ElseIf sVer.StartsWith("OnLine") Then
                ConnectivityStatus.IsOffline = False
                chWorkOffline.Checked = False
                lblPrijava.Enabled = True
                If lblPrijavljeniKorisnik.Visible = True Then
                    If lblJezik.Text = "English" Then
                        lblPrijavljeniKorisnik.Text = "Dobrodošli: " & gUserName
                    Else
                        lblPrijavljeniKorisnik.Text = "Welcome: " & gUserName
                    End If
                End If
                ' As in CloudStatus, an online reply must contain at least one '|' because sMsg(1)
                ' is read unconditionally.
                Dim sMsg As String() = sVer.Split("|")
                ToolStripStatusLabel1.Text = "lorneTra Cloud Server-" & sMsg(0)
                If lblJezik.Text = "English" Then
                    lblUkupnoOnline.Text = "Trenutno OnLine: " & sMsg(1)
                Else
                    lblUkupnoOnline.Text = "Currently OnLine: " & sMsg(1)
                End If
                If sMsg.GetLength(0) > 2 Then
                    lblMaintenance.Text = sMsg(2)
                    lblMaintenance.Visible = True
                End If
            Else
                ToolStripStatusLabel1.Text = "lorneTra Cloud Server-" & sVer
            End If
        End If
    End Sub
    ''' <summary>
    ''' The update worker reports through sMessage: "Provjera" while checking, "UpdateNaVerziju"
    ''' with the target version, "ProgesMAX" with the total size, "progresbar" with progress, then
    ''' "END", "ERROR" or "PUKO". bVecProvjeravamNovuVerziju is cleared on END, ERROR and PUKO so
    ''' another check may start.
    ''' </summary>
    Public Sub UpdateProgress(Aplikacija As String, progres As Integer, UkupnaVelicina As Integer, sMessage As String, DodatnaPoruka As String)
        Dim iR As Integer
        If sMessage = "END" Then

            If lblJezik.Text = "English" Then
                ToolStripErrorLabla.Text = "Sve aplikacije su najnovije verzije!"
            Else
                ToolStripErrorLabla.Text = "All applications are up to date!"
            End If
            'Kada napravim update na FMSSys, nakon završetka se automatski pokrene FMSSys.exe, ažuriranje se onda zaustavlja (tako da response stiže 3-5 puta, osim toga javlja END (bez ovog se ne bi izvršio Finally blok),

            If bIdeNgen Then
                ' Any application name other than "Empanda" maps to the "Line.WIN" grid row; the
                ' same mapping is repeated in the other branches.
                Dim sApp As String = String.Empty
                Select Case Aplikacija
                    Case "Line.WIN"
                        sApp = "Line.WIN"
                    Case "Empanda"
                        sApp = "Empanda"
                    Case Else
                        sApp = "Line.WIN"
                End Select
                ' LocateByValue returns Int32.MinValue when no row matches; the other branches
                ' test for it before writing, but here the handle is passed on to Ngenisanje as it
                ' is.
                iR = AdvBand.LocateByValue(0, colAplikacija, sApp)
                Ngenisanje(iR, sApp, curUpdateVerzija)
            Else
                ' An empty curUpdateVerzija means no "UpdateNaVerziju" message arrived, so no row
                ' is marked as updated and btnGO keeps its text.
                If Not String.IsNullOrWhiteSpace(curUpdateVerzija) Then
                    Dim sApp As String = String.Empty
                    Select Case Aplikacija
                        Case "Line.WIN"
                            sApp = "Line.WIN"
                        Case "Empanda"
                            sApp = "Empanda"
                        Case Else
                            sApp = "Line.WIN"
                    End Select
                    iR = AdvBand.LocateByValue(0, colAplikacija, sApp)
                    ' Writing the progress bar's maximum into row 0 draws that bar as full before
                    ' the status cell is overwritten.
                    AdvBand.SetRowCellValue(0, colSlikaNaziv, RepositoryItemProgressBar1.Maximum)
                    If iR <> Int32.MinValue Then
                        AdvBand.SetRowCellValue(iR, colStatus, "OK (" & curUpdateVerzija & ")") 'ZA VELIČINE OD 3.0
                    End If
                    btnGO.Enabled = True
                    If lblJezik.Text = "English" Then
                        btnGO.Text = "POKRENI..."
                    Else
                        btnGO.Text = "START..."
                    End If
                End If
                ' The progress column doubles as the bar's cell; clearing every row and removing
                ' its editor returns the column to plain display after any update.
                For i As Integer = 0 To AdvBand.RowCount - 1
                    AdvBand.SetRowCellValue(i, colSlikaNaziv, String.Empty)
                Next
                colSlikaNaziv.ColumnEdit = Nothing
            End If
            bVecProvjeravamNovuVerziju = False
        ElseIf sMessage = "Provjera" Then
            If lblJezik.Text = "English" Then
                ToolStripErrorLabla.Text = "  Provjera::" & Aplikacija
            Else
                ToolStripErrorLabla.Text = "  Checking::" & Aplikacija
            End If
            lblUpdateServer.Text = "SRV::" & DodatnaPoruka
        ElseIf sMessage = "PUKO" Then
            ' "PUKO" ends the run: MyNotePad receives the text passed as Aplikacija, and the
            ' update thread is aborted.
            MyNotePad(Aplikacija)
            PowerUpdateThread.Abort()
            bVecProvjeravamNovuVerziju = False
        Else
            If sMessage = "ProgesMAX" Then
                ' The maximum must be set before the "progresbar" messages so their values are
                ' drawn against the full size.
                RepositoryItemProgressBar1.Maximum = UkupnaVelicina
                Dim sApp As String = String.Empty
                Select Case Aplikacija
                    Case "Line.WIN"
                        sApp = "Line.WIN"
                    Case "Empanda"
                        sApp = "Empanda"
                    Case Else
                        sApp = "Line.WIN"
                End Select
                iR = AdvBand.LocateByValue(0, colAplikacija, sApp)
                If iR <> Int32.MinValue Then
                    If lblJezik.Text = "English" Then
                        sApp = "Osvježavanje u toku..." 'UnitUpdateInfoPRO kao i lblPrijava_Click i ovdje
                        btnGO.Text = "Osvježavanje..."
                    Else
                        sApp = "Update in progress..."
                        btnGO.Text = sApp 'UnitUpdateInfoPRO kao i lblPrijava_Click i ovdje
                    End If
                    ' The status text written here is one of the strings GCAplikacije_Click
                    ' compares against to set btnGO into its waiting state.
                    AdvBand.SetRowCellValue(iR, colStatus, sApp) 'ZA VELIČINE OD 3.0 NEĆE STATUS MOĆI DA UPIŠE U GRID JER JE PREĆI U PROGRESBAR
                End If
                ToolStripErrorLabla.Text = ".::." & Aplikacija & ".::." & sApp
            ElseIf sMessage = "UpdateNaVerziju" Then
                ' Stored for the "END" message, which shows it as "OK (version)" in the status
                ' cell.
                curUpdateVerzija = DodatnaPoruka
            ElseIf sMessage = "ERROR" Then
                ToolStripErrorLabla.Text = DodatnaPoruka
                bVecProvjeravamNovuVerziju = False
            ElseIf sMessage = "progresbar" Then
                iR = AdvBand.LocateByValue(0, colAplikacija, "Line.WIN")
                ' Progress above 50 sets bIdeNgen, which makes the later "END" hand over to
                ' Ngenisanje instead of marking the row finished; progress of exactly 50 does not
                ' set it.
                If progres > 50 Then 'Ako je 50, znači da se nalazi u direktoriju za NGEN. Klijent je već premješten
                    bIdeNgen = True
                End If
                If iR <> Int32.MinValue Then
                    AdvBand.SetRowCellValue(iR, colSlikaNaziv, progres)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' btnGO's current text selects the action, so it must match what GCAplikacije_Click and
    ''' UpdateProgress write: "INSTALL..." offers installation, either update text blocks launching,
    ''' and anything else launches the selected program.
    ''' </summary>
    Private Sub btnGO_Click(sender As Object, e As EventArgs) Handles btnGO.Click
        Dim gridView As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
        gridView = CType(GCAplikacije.DefaultView, DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView)
        Dim iRow As Integer = gridView.FocusedRowHandle
        Dim FAplikacija As String = CStr(gridView.GetRowCellValue(iRow, colAplikacija))
        Dim FAplikacijaRegistry As String = CStr(gridView.GetRowCellValue(iRow, colRegistry))
        Dim FAplikacijaRegistryApp As String = String.Empty
        Dim FApp As String = String.Empty
        If btnGO.Text = "INSTALL..." Then
            ShowYesNo(String.Format("Aplikacija {0} nije instalirana na vašem računaru!", FAplikacija), "Da li želite pokrenuti proces instalacije?", "Line.System")
            ' gYesNo is read after ShowYesNo returns; 1 means the user confirmed.
            If gYesNo = 1 Then
                PokreniInstall(FAplikacija)
            End If
            Exit Sub
        End If
        If btnGO.Text = "Osvježavanje..." Or btnGO.Text = "Update in progress..." Then
            If lblJezik.Text = "English" Then
                WarningMessage("Molimo sačekajte da završi proces ažuriranja aplikacije!")
            Else
                WarningMessage("Please wait for Update process to finish!")
            End If
            Exit Sub
        End If
        If String.IsNullOrWhiteSpace(gUserName) Then
            If lblJezik.Text = "English" Then
                WarningMessage("Morate se prijaviti da bi mogli pokretati aplikacije!")
            Else
                WarningMessage("You have to be Loged in order to start Application!")
            End If
            Exit Sub
        End If
        ' A company row must exist and be focused, since its ID and address go into the launch
        ' parameter.
        If GVFirmeKorisnik.RowCount = 0 Then Exit Sub
        If GVFirmeKorisnik.FocusedRowHandle < 0 Then Exit Sub

        Dim rmkKey As RegistryKey = Nothing
        Try
            ' The install path is read from the current user's hive first; a missing key or value
            ' throws inside the Try and leaves FApp empty.
            rmkKey = Registry.CurrentUser.OpenSubKey(FAplikacijaRegistry)
            FApp = rmkKey.GetValue("ApplicationPath").ToString
        Catch ex As Exception
            FApp = String.Empty
        End Try
        If rmkKey IsNot Nothing Then rmkKey.Close()

        If String.IsNullOrEmpty(FApp) Then
            Try
                ' Falls back to the machine-wide hive only when the user hive gave no path.
                rmkKey = Registry.LocalMachine.OpenSubKey(FAplikacijaRegistry)
                FApp = rmkKey.GetValue("ApplicationPath").ToString
            Catch ex As Exception

            End Try
            If rmkKey IsNot Nothing Then rmkKey.Close()
            If Not String.IsNullOrEmpty(FApp) Then
                If (VerzijaOSa() = "x64") AndAlso (FApp.Contains("(x86)")) Then
                    ' On a 64-bit system the "(x86)" part and the space before it are cut out:
                    ' "C:\Program Files (x86)\App" becomes "C:\Program Files" plus "\App", giving
                    ' "C:\Program Files\App".
                    Dim sPrvi As String = FApp.Substring(0, FApp.IndexOf("(") - 1)
                    Dim sDrugi As String = FApp.Substring(FApp.IndexOf(")") + 1)
                    FApp = sPrvi & sDrugi
                End If
            End If
        End If

        If String.IsNullOrWhiteSpace(FApp) Then
            Exit Sub
        Else
            ' The trailing backslash is added before the executable name. Only the three listed
            ' applications get an executable name, so any other name leaves FApp as the bare
            ' folder.
            If Not FApp.EndsWith("\") Then FApp = FApp & "\"
            Select Case FAplikacija
                Case "Line.WIN"
                    FApp = FApp & "LineWin.exe"
                Case "FMS.Sys"
                    FApp = FApp & "FMSSys.exe"
                Case "Empanda"
                    FApp = FApp & "Empanda.exe"
            End Select
        End If

        'ZA LINEWIN   
        gFirma = CStr(GVFirmeKorisnik.GetRowCellValue(GVFirmeKorisnik.FocusedRowHandle, colFirmaID))
        ' With no company ID, a fixed default company value is used. Otherwise the ID gets the
        ' "LORNETRA" prefix.
        If String.IsNullOrWhiteSpace(gFirma) Then
            gFirma = "LORNETRA4b21cb55e8c3488c8fe8cce76fc15e93"
        Else
            gFirma = "LORNETRA" & gFirma
        End If
        ' An empty company address falls back to a fixed portal address.
        Dim gurl As String = CStr(GVFirmeKorisnik.GetRowCellValue(GVFirmeKorisnik.FocusedRowHandle, colURI))
        If String.IsNullOrWhiteSpace(gurl) Then
            gurl = "https://www.cloud-portal.example/"
        End If

        Dim parameter As String = String.Empty
        ' The launch argument is user, password, company, current time and address joined by '|';
        ' Now is turned into text with the current culture's date format.
        parameter = parameter & gUserName & "|"
        parameter = parameter & gPassword & "|"
        parameter = parameter & gFirma & "|"
        parameter = parameter & Now & "|"
        parameter = parameter & gurl
        Dim MyPass = String.Empty
        ' EncryptString receives MyPass as well, and whatever MyPass holds after the call is
        ' placed in front of the encrypted text before the "/U:" switch is added.
        parameter = EncryptString(parameter, MyPass)
        parameter = MyPass & parameter
        parameter = "/U:" & parameter

        ' DoEvents lets the cursor change show before the possibly slow process start.
        Cursor.Current = Cursors.AppStarting
        Application.DoEvents()

        Try
            ' The started process is kept in procLineWin so other code can refer to it.
            procLineWin = Process.Start(FApp, parameter)
        Catch ex As Exception
            ' A registry path whose program is missing or moved: the user is shown the path tried.
            Cursor.Current = Cursors.Default
            WarningMessage("Put nije pronadjen!" & ControlChars.NewLine & FApp)
        End Try

    End Sub
    ''' <summary>
    ''' Opening the grid returns to the first tab and sets btnGO's text from the focused row's
    ''' status, which is the state btnGO_Click then acts on.
    ''' </summary>
    Private Sub GCAplikacije_Click(sender As Object, e As EventArgs) Handles GCAplikacije.Click
        TABControl.SelectedTabPageIndex = 0
        Dim gridView As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
        gridView = CType(GCAplikacije.DefaultView, DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView)
        Dim iRow As Integer = gridView.FocusedRowHandle
        Dim FAplikacijaStatus As String = CStr(gridView.GetRowCellValue(iRow, colStatus))
        If FAplikacijaStatus = "INSTALL" Then
            btnGO.Text = "INSTALL..."
        ElseIf FAplikacijaStatus = "Update in progress..." Or FAplikacijaStatus = "Osvježavanje u toku..." Then
            If lblJezik.Text = "English" Then
                btnGO.Text = "Osvježavanje..."
            Else
                btnGO.Text = FAplikacijaStatus
            End If
        Else
            If lblJezik.Text = "English" Then
                btnGO.Text = "POKRENI..."
            Else
                btnGO.Text = "START..."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each cleanup step is wrapped so a failure in chat sign-out or UI reset does not stop the
    ''' logout itself.
    ''' </summary>
    Private Sub OdjavaKorisnika()
        Try
            ' The chat server is told about the sign-out only while it is marked as connected;
            ' errors are ignored.
            If chatServerStatus Then glClass.server.SignOut(glClass.username)
        Catch ex As Exception
        End Try
        Try

            btnNoviPrijatelj.Enabled = False
            btnNoviPrijatelj.Image = My.Resources.Prijatelji_Disable_80
            pnlIstorijaPorukica.Visible = False
            GCNoviZahtjev.Visible = False
            GridNoviZahtjevi.Visible = False
            tmrPorukaPrimljena.Enabled = False
            tmrContactUpdate.Enabled = False
            glClass.username = ""
            pnlkontakti.Controls.Clear()
            glClass.contactList.Clear()
            chatServerStatus = False

        Catch ex As Exception

        End Try
        ' Settings are saved before Logout, because SaveSettings only pushes them to the remote
        ' service while the principal is still authenticated with ClientForms.
        SaveSettings()
        Dim provider As ClientFormsAuthenticationMembershipProvider = _
                                CType(Membership.Provider, ClientFormsAuthenticationMembershipProvider)
        ' Log off the current user.
        Try
            ' If the authentication service cannot be reached, the provider is switched to offline
            ' for a local logout and then back, so the next login again goes online.
            provider.Logout()
        Catch ex As WebException
            MessageBox.Show("Unable to access the authentication service." & Environment.NewLine _
                                & "Logging off locally only.", "Warning", MessageBoxButtons.OK, _
                                 MessageBoxIcon.Exclamation)
            ' Log the current user off locally by simulating offline mode.
            System.Web.ClientServices.ConnectivityStatus.IsOffline = True
            provider.Logout()
            ' Restore normal mode of operation.
            System.Web.ClientServices.ConnectivityStatus.IsOffline = False
        End Try
        ' The stored credentials are cleared after the online or the local logout.
        gUserName = String.Empty
        gPassword = String.Empty
        gFirma = String.Empty

    End Sub
    ''' <summary>
    ''' The current principal must be a ClientRolePrincipal, or the cast throws; the roles are read
    ''' through the client role provider.
    ''' </summary>
    Private Sub DisplayUserRoles()
        ' Cast the current principal to the ClientRolePrincipal type.
        Dim user As System.Web.ClientServices.ClientRolePrincipal = CType(System.Threading.Thread.CurrentPrincipal, System.Web.ClientServices.ClientRolePrincipal)
        ' Retrieve the current user's roles by calling the role provider's GetRolesForUser method.
        Dim roleProvider As ClientRoleProvider = CType(Roles.Provider, ClientRoleProvider)
        Dim roleList As String() = roleProvider.GetRolesForUser(user.Identity.Name)

        For Each role As String In roleList
        Next
    End Sub
    ''' <summary>
    ''' Runs only for a ClientForms-authenticated principal; any other authentication type saves
    ''' nothing here.
    ''' </summary>
    Private Sub SaveSettings()
        If System.Threading.Thread.CurrentPrincipal.Identity.AuthenticationType.Equals("ClientForms") Then
            Try
                ' If you have a form with application settings, commit any
                ' changes made to the settings back to the remote service location.
                My.Settings.Save()
            Catch ex As WebException
                ' An expired login is detected by the message text of the WebException; the user
                ' is then asked to validate again.
                If ex.Message.Contains("You must log on to call this method.") Then
                    MessageBox.Show("Your login has expired. Please log in again to save your settings.", "Attempting to save settings...")
                    Try
                        If Not Membership.ValidateUser(String.Empty, String.Empty) Then
                            MessageBox.Show("Unable to authenticate. Settings were not saved on the remote service.", "Not logged in", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            ' After a successful re-validation the save is retried by calling this
                            ' method again; a further failure goes through the same handling.
                            SaveSettings()
                        End If
                    Catch webEx As WebException
                        MessageBox.Show("Unable to access the authentication service. Settings were not saved on the remote service.", "Not logged in", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Else
                    MessageBox.Show("Unable to access the Web settings service. Settings were not saved on the remote service.", "Not logged in", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Handles the client settings provider registered under that name, so its SettingsSaved event
    ''' reaches this form.
    ''' </summary>
    Private WithEvents settingsProvider As ClientSettingsProvider = CType(My.Settings.Providers("System.Web.ClientServices.Providers.ClientSettingsProvider"), ClientSettingsProvider)
    ''' <summary>
    ''' Raised after a save; only settings listed as failed are reported.
    ''' </summary>
    Private Sub MainForm_SettingsSaved(ByVal sender As Object, ByVal e As System.Web.ClientServices.Providers.SettingsSavedEventArgs) Handles settingsProvider.SettingsSaved
        If e.FailedSettingsList.Count > 0 Then
            Dim data As String = String.Join(Environment.NewLine, e.FailedSettingsList.ToArray())
            ' The format puts the heading, a blank line made of two newlines, then one failed
            ' setting name per line.
            MessageBox.Show(String.Format("{0}{1}{1}{2}", "The following setting(s) were not saved:", Environment.NewLine, data), "Unable to save settings", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Tray menu: brings the form back from the tray and hides the tray icon while the form is
    ''' shown.
    ''' </summary>
    Private Sub PrikaziMenu_Click(sender As Object, e As EventArgs) Handles PrikaziMenu.Click
        Show()
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub
    ''' <summary>
    ''' Like "show", but then starts the login or logout through PrijavaOdjava.
    ''' </summary>
    Private Sub PrijavaMenu_Click(sender As Object, e As EventArgs) Handles PrijavaMenu.Click
        Show()
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        PrijavaOdjava()
    End Sub

    ''' <summary>
    ''' Forwards to the language label's click handler, so the tray menu and the label switch the
    ''' language the same way.
    ''' </summary>
    Private Sub JezikMenu_Click(sender As Object, e As EventArgs) Handles JezikMenu.Click
        lblJezik_Click(sender, e)
    End Sub

    Private Sub PostavkeMenu_Click(sender As Object, e As EventArgs) Handles PostavkeMenu.Click
        Postavke()
    End Sub

    ''' <summary>
    ''' Closing the form runs the form's normal closing handling.
    ''' </summary>
    Private Sub IzlazMenu_Click(sender As Object, e As EventArgs) Handles IzlazMenu.Click
        Close()
    End Sub

End Class
