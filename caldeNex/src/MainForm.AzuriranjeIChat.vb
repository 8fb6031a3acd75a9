' Partial MainForm code that runs the update optimisation step, loads the two news browsers,
' starts the version check, and drives friend requests and chat, plus a few settings handlers.
' Optimisation writes a command line that runs ngen on the main executable. It either runs that
' itself, elevating when needed, or hands the work to a Windows service through files it watches.
' A one-second threading timer moves a progress bar until a finish flag is raised. Chat calls a
' remoting chat server from pool threads, guarded by Boolean busy flags. Every grid or control
' write goes back to the UI thread through Invoke.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports Microsoft.Win32
Imports caldeNex.Cloud.Management
Imports caldeNex.Cloud.Management.Common
Imports caldeNex.Cloud.Management.CRM
Imports caldeNex.Cloud.Management.Workflow
Imports caldeNex.HO
Imports caldeNex.Cloud.Management.Messaging
Imports caldeNex.RT
Imports DevExpress.Utils
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports caldeNex.SPED
Imports caldeNex.Cloud.Management.Sales

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Kontrole"
#End Region

#Region "Deklaracije pomocnih varijabli"

#Region "FileWatchers"
#End Region

#Region "Ukrcavanje aplikacija"

#End Region

#End Region

#Region "Ngenisanje"

    'Delegati
    Private Delegate Sub ExecuteNGENDelegat()
    ''' <summary>
    ''' Signature used to marshal a progress value and the finish flag from the timer thread onto
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub UpdateUIDelegat(ByVal Procenat As Integer, ByVal Kraj As Boolean)

    ''' <summary>
    ''' State object for the optimisation timer: it keeps a reference to the timer so the UI finish
    ''' can stop it, and enabled makes sure the timer is stopped only once.
    ''' </summary>
    Public Class TimerState
        Public counter As Integer = 0
        Public tmr As System.Threading.Timer = Nothing
        Public enabled As Boolean = False
    End Class


    ''' <summary>
    ''' Starts optimising for one grid row. The row index is kept in _tmrRowIndex so the callback,
    ''' the watcher and the timer all update the same row. _zaTimerKraj is cleared so a flag left
    ''' from an earlier run cannot end this one at once.
    ''' </summary>
    Private Sub Ngenisanje(ByVal iRowIndex As Integer, ImeAplikacije As String, novaVerzija As String)

        _tmrRowIndex = iRowIndex
        _zaTimerKraj = False

        ' The progress bar counts seconds (gSekundi goes up by one per tick), so the bar fills
        ' after about 600 one-second ticks unless completion sets it to the maximum earlier.
        Me.RepositoryItemProgressBar1.Maximum = 600
        Me.AdvBand.SetRowCellValue(iRowIndex, Me.colSlikaNaziv, 1)
        Dim tmpStatus As String
        ' When lblJezik shows "English", the interface is in Bosnian, so the Bosnian status and
        ' button texts are chosen, and the reverse otherwise.
        If lblJezik.Text = "English" Then
            tmpStatus = "Optimizacija EDI u toku..."
            btnGO.Text = "Osvježavanje..."
        Else
            tmpStatus = "Update in progress..."
            btnGO.Text = tmpStatus
        End If

        Me.AdvBand.SetRowCellValue(iRowIndex, Me.colStatus, tmpStatus)

        ' With admin rights, or the option to ask for them, ngen is run locally and
        ' NgenisanjeCallBack fires when it returns. Otherwise the request goes to the service, and
        ' completion is signalled only by the deletion of the request file (fswNgen_Deleted).
        Dim bAdmin As Boolean = clsRun.IsRunningAsAdmin()
        Dim canElevate As Boolean = clsRun.CanElevateToAdmin()
        If bAdmin Or canElevate Then
            Dim di As New ExecuteNGENDelegat(AddressOf BeginNgenisanje)
            di.BeginInvoke(New AsyncCallback(AddressOf NgenisanjeCallBack), di)
        Else
            ' No callback is attached here, because the service path finishes through the file
            ' watcher and not through this delegate.
            Dim di As New ExecuteNGENDelegat(AddressOf BeginNgenisanjePrekoWinServisa)
            di.BeginInvoke(Nothing, Nothing)
        End If

        'setup the lokal timer
        ts = New TimerState
        ' The timer fires first after 1000 ms and then every 1000 ms on a pool thread. Each tick
        ' calls LokalniTimerTick, which moves the bar until UpdateNGENProgress stops the timer.
        Dim tsCallback As New System.Threading.TimerCallback(AddressOf LokalniTimerTick)
        Dim tmr As New System.Threading.Timer(tsCallback, ts, 1000, 1000)

        'save the reference of the timer in it own state object
        ts.tmr = tmr

        'initialize the counter for the lokal timer
        ts.counter = 1
        ' Marks the timer as running so the first finishing tick stops it, and later finishing
        ' ticks do not try again.
        ts.enabled = True

    End Sub

    ''' <summary>
    ''' Non-elevated path. It arms the watcher first, then writes the app folder and platform into
    ''' ngenisi.txt for the service, which is expected to delete the file when done. Arming before
    ''' writing keeps the deletion from being missed.
    ''' </summary>
    Private Sub BeginNgenisanjePrekoWinServisa()
        PripremiSeZaServisNgenisanja()

        Dim pathToNgen As String = Environment.SystemDirectory
        Dim platforma As String = "i386"
        Dim putDoServe As String = ""

        Dim regKey As Microsoft.Win32.RegistryKey = Nothing

        ' Builds the ngen path from the system drive root. For example, System32 on C: gives "C:\"
        ' and then "C:\Windows\Microsoft.NET\Framework64\v4.0.30319\ngen" for a 64-bit app on a
        ' 64-bit OS.
        pathToNgen = System.IO.Path.GetPathRoot(pathToNgen)
        ' The 64-bit framework folder is used only when both the OS is x64 and the app runs as
        ' 64-bit; a 32-bit process on x64 uses the 32-bit ngen and reports platform "i386".
        If VerzijaOSa() = "x64" And bIs64bitApp Then
            pathToNgen = pathToNgen & "Windows\Microsoft.NET\Framework64\v4.0.30319\ngen"
            platforma = "x64"
        Else
            pathToNgen = pathToNgen & "Windows\Microsoft.NET\Framework\v4.0.30319\ngen"
        End If

        'Pretrazi Current User sekciju
        Try
            ' The current-user ApplicationPath value is tried first. A missing key or value throws
            ' here and leaves the path empty, so the machine-wide key is tried next.
            regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\e-Line\LineWin", False)
            putDoServe = regKey.GetValue("ApplicationPath").ToString
        Catch ex As Exception
            putDoServe = String.Empty
        End Try
        If regKey IsNot Nothing Then
            regKey.Close()
        End If


        If String.IsNullOrEmpty(putDoServe) Then
            'Pretrazi LocalMachine sekciju
            Try
                ' Machine-wide fallback. On x64 the "(x86)" part and the space before it are cut
                ' out of the path.
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\e-Line\LineWin", False)
                putDoServe = regKey.GetValue("ApplicationPath").ToString

                'Replaceovanje Program files (x86) sa Program Files
                If ModPomocneFunkcije.VerzijaOSa() = "x64" Then
                    If putDoServe.Contains("(x86)") Then
                        ' Example: "C:\Program Files (x86)\App\" gives stari "C:\Program Files"
                        ' (stopping before the space) and novi "\App\", which join to "C:\Program
                        ' Files\App\".
                        Dim stari As String = putDoServe.Substring(0, putDoServe.IndexOf("(") - 1)
                        Dim novi As String = putDoServe.Substring(putDoServe.IndexOf(")") + 1)
                        putDoServe = stari & novi
                    End If
                End If

            Catch ex As Exception
                putDoServe = String.Empty
            End Try
            If regKey IsNot Nothing Then
                regKey.Close()
            End If
        End If

        If putDoServe <> "" AndAlso Not putDoServe.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
            putDoServe = putDoServe & "\"
        End If

        ' The batch file is written only when a folder was found. Failure to write it, for example
        ' for lack of rights, is ignored because the service does the actual work here.
        If Not String.IsNullOrWhiteSpace(putDoServe) Then
            If Not putDoServe.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                putDoServe = putDoServe & "\"
            End If
            ' The command has the form "<ngen path>" install "<app folder>LineWin.exe", with both
            ' paths quoted so spaces in folder names survive.
            Dim cmdLine As String = """" & pathToNgen & """"
            cmdLine = cmdLine & " install "
            cmdLine = cmdLine & """" & putDoServe & "LineWin.exe" & """"

            Dim putDoBatFajla As String = putDoServe & "NG.bat"

            Try
                System.IO.File.WriteAllText(putDoBatFajla, cmdLine)
            Catch ex As Exception

            End Try

        End If

        Try
            ' The request file holds two lines, the app folder (possibly empty) and the platform
            ' string. Its later deletion is what fswNgen_Deleted treats as completion.
            System.IO.File.WriteAllText(putDoFajlaNgen & "ngenisi.txt", putDoServe & Environment.NewLine & platforma)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Replaces any earlier watcher with one for ngenisi.txt in the ngen folder. The watcher is
    ''' created only when the update folder exists, and any failure leaves fswNgen unarmed, so
    ''' completion then never arrives by this path.
    ''' </summary>
    Private Sub PripremiSeZaServisNgenisanja()
        Try
            dir_Provjere = New System.IO.DirectoryInfo(putDoFajlaAzuriranja)
            If dir_Provjere.Exists Then
                ' The old watcher is disposed first so two watchers never both report a deletion
                ' for the same run.
                If fswNgen IsNot Nothing Then fswNgen.Dispose()
                fswNgen = New System.IO.FileSystemWatcher
                fswNgen.Path = putDoFajlaNgen
                fswNgen.Filter = "ngenisi.txt"
                fswNgen.IncludeSubdirectories = False
                fswNgen.EnableRaisingEvents = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Completion of the service path. It sets the row to full, writes the OK status with the
    ''' version, and raises _zaTimerKraj so the next timer tick restores the button and stops the
    ''' timer.
    ''' </summary>
    Private Sub fswNgen_Deleted(sender As Object, e As System.IO.FileSystemEventArgs) Handles fswNgen.Deleted
        ' The watcher raises this on a pool thread; the grid is written on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New System.IO.FileSystemEventHandler(AddressOf fswNgen_Deleted), sender, e)
            Exit Sub
        End If
        _zaTimerKraj = True
        ' Reset so the seconds counter starts again from 1 for the next run.
        gSekundi = 1
        Me.AdvBand.SetRowCellValue(_tmrRowIndex, Me.colSlikaNaziv, Me.RepositoryItemProgressBar1.Maximum)
        If _tmrRowIndex <> Int32.MinValue Then
            Me.AdvBand.SetRowCellValue(_tmrRowIndex, colStatus, "OK (" & curUpdateVerzija & ")")
        End If
    End Sub
    ''' <summary>
    ''' Local path, run on a pool thread through BeginInvoke. It resolves the ngen path and app
    ''' folder the same way as the service path, writes NG.bat into the app folder, and runs it. Its
    ''' return triggers NgenisanjeCallBack.
    ''' </summary>
    Private Sub BeginNgenisanje()

        Dim pathToNgen As String = Environment.SystemDirectory
        Dim putDoServe As String

        pathToNgen = System.IO.Path.GetPathRoot(pathToNgen)
        If VerzijaOSa() = "x64" And bIs64bitApp Then
            pathToNgen = pathToNgen & "Windows\Microsoft.NET\Framework64\v4.0.30319\ngen"
        Else
            pathToNgen = pathToNgen & "Windows\Microsoft.NET\Framework\v4.0.30319\ngen"
        End If


        'Pretrazi Current User sekciju
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\e-Line\LineWin", False)
            putDoServe = regKey.GetValue("ApplicationPath").ToString
        Catch ex As Exception
            putDoServe = String.Empty
        End Try
        If regKey IsNot Nothing Then
            regKey.Close()
        End If

        ' Same registry fallback and "(x86)" removal as in BeginNgenisanjePrekoWinServisa. The two
        ' must stay in step so both paths target the same folder.
        If String.IsNullOrEmpty(putDoServe) Then
            'Pretrazi LocalMachine sekciju
            Try
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\e-Line\LineWin", False)
                putDoServe = regKey.GetValue("ApplicationPath").ToString


                'Replaceovanje Program files (x86) sa Program Files
                If ModPomocneFunkcije.VerzijaOSa() = "x64" Then
                    If putDoServe.Contains("(x86)") Then
                        Dim stari As String = putDoServe.Substring(0, putDoServe.IndexOf("(") - 1)
                        Dim novi As String = putDoServe.Substring(putDoServe.IndexOf(")") + 1)
                        putDoServe = stari & novi
                    End If
                End If


            Catch ex As Exception
                putDoServe = String.Empty
            End Try
            If regKey IsNot Nothing Then
                regKey.Close()
            End If
        End If

        'Oprez
        If Not String.IsNullOrWhiteSpace(putDoServe) Then
            If Not putDoServe.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                putDoServe = putDoServe & "\"
            End If

            ' Same command line as the service path; here it is run directly instead of being left
            ' for the service.
            Dim cmdLine As String = """" & pathToNgen & """"
            cmdLine = cmdLine & " install "
            cmdLine = cmdLine & """" & putDoServe & "LineWin.exe" & """"

            Dim putDoBatFajla As String = putDoServe & "NG.bat"
            Dim batCreated As Boolean = False

            Dim NGProcess As New Process

            'Problem je kod winServiceNG batch fajla.
            'Ne moze da kreira bat fajl zbog toga sto nema adminis.prava
            'Napravio sam "hack" i na taj nacin zaobisao ovaj problem.
            Try
                System.IO.File.WriteAllText(putDoBatFajla, cmdLine)
                batCreated = True
            Catch ex As Exception

            End Try

            ' If the batch file could not be written, nothing is started and the method returns at
            ' once, so the callback still reports OK to the grid.
            If batCreated Then
                NGProcess.StartInfo.FileName = putDoBatFajla
                ' On OS major version 6 and later the "runas" verb asks Windows to prompt for
                ' elevation; older versions start the batch file as is.
                If System.Environment.OSVersion.Version.Major >= 6 Then    ' Windows Vista or higher
                    NGProcess.StartInfo.Verb = "runas"
                Else
                    ' No need to prompt for elevation
                End If

                ' ShellExecute is needed for the "runas" verb to take effect; the window settings
                ' keep the batch console out of sight.
                NGProcess.StartInfo.UseShellExecute = True
                NGProcess.StartInfo.CreateNoWindow = True
                NGProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                Try
                    If NGProcess.Start() Then
                        ' Waiting here keeps the delegate, and so the completion callback, from
                        ' finishing before ngen does. A declined elevation prompt throws and is
                        ' swallowed, and the run still ends as completed.
                        NGProcess.WaitForExit()
                    End If
                Catch ex As Exception

                End Try
            End If
            NGProcess.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Async callback of BeginNgenisanje, invoked when that method returns, whether or not ngen
    ''' ran.
    ''' </summary>
    Private Sub NgenisanjeCallBack(ByVal rezultat As IAsyncResult)
        ' This is called on a pool thread and writes the grid on the UI thread. It raises
        ' _zaTimerKraj, and the next timer tick finishes the UI.
        If Me.InvokeRequired Then
            Me.Invoke(New AsyncCallback(AddressOf NgenisanjeCallBack), rezultat)
            Exit Sub
        End If
        _zaTimerKraj = True
        gSekundi = 1
        Me.AdvBand.SetRowCellValue(_tmrRowIndex, Me.colSlikaNaziv, Me.RepositoryItemProgressBar1.Maximum)
        If _tmrRowIndex <> Int32.MinValue Then
            Me.AdvBand.SetRowCellValue(_tmrRowIndex, colStatus, "OK (" & curUpdateVerzija & ")")
        End If
    End Sub

    ''' <summary>
    ''' Runs on a pool thread every second. It raises gSekundi and passes it, with the current
    ''' finish flag, to the UI thread.
    ''' </summary>
    Private Sub LokalniTimerTick()
        Dim i As New UpdateUIDelegat(AddressOf UpdateNGENProgress)
        gSekundi += 1
        ' UpdateNGENProgress runs on the UI thread, which owns the grid (marshalled through the form:
        ' the grid's tab page may not have been shown yet).
        If Me.InvokeRequired Then Me.Invoke(i, gSekundi, _zaTimerKraj) Else i.Invoke(gSekundi, _zaTimerKraj)
    End Sub
    ''' <summary>
    ''' When not finished, it only sets the row's bar to the seconds count. When finished, it fills
    ''' the row, re-enables and relabels the button, removes the progress editor from the column and
    ''' clears that column in every row.
    ''' </summary>
    Private Sub UpdateNGENProgress(ByVal Procenat As Integer, ByVal JeLiKraj As Boolean)
        If JeLiKraj Then


            ' A second marshalling guard, for the case where the button's thread differs from the
            ' caller's; it re-enters with the finish flag set.
            If btnGO.InvokeRequired Then
                Dim d As New UpdateUIDelegat(AddressOf UpdateNGENProgress)
                btnGO.Invoke(d, New Object() {0, True})
            Else
                Me.AdvBand.SetRowCellValue(_tmrRowIndex, Me.colSlikaNaziv, Me.RepositoryItemProgressBar1.Maximum)

                btnGO.Enabled = True
                If lblJezik.Text = "English" Then btnGO.Text = "POKRENI..." Else btnGO.Text = "START..."
                Me.colSlikaNaziv.ColumnEdit = Nothing
                For rowc As Integer = 0 To Me.AdvBand.RowCount - 1
                    Me.AdvBand.SetRowCellValue(rowc, Me.colSlikaNaziv, String.Empty)
                Next

                ' Change with Infinite for both the due time and the period stops further ticks
                ' without disposing the timer; enabled ensures this happens only once per run.
                If ts.enabled Then
                    ts.enabled = False
                    ts.tmr.Change(System.Threading.Timeout.Infinite, System.Threading.Timeout.Infinite)
                End If
            End If

        Else
            Me.AdvBand.SetRowCellValue(_tmrRowIndex, Me.colSlikaNaziv, gSekundi)
        End If
    End Sub

#End Region

#Region "Browsanje"

    ''' <summary>
    ''' Starts BeginBrowsanje through a delegate's BeginInvoke. BeginBrowsanje marshals itself back
    ''' to the browser's thread, so the navigation still runs on the UI thread.
    ''' </summary>
    Private Sub BrowsanjeAsync()
        Dim di As New ExecuteNGENDelegat(AddressOf BeginBrowsanje)
        di.BeginInvoke(Nothing, Nothing)
    End Sub

    'Delegati
    Private Delegate Sub UpdateUIBrowsersDelegat()
    ''' <summary>
    ''' Points the news browser and the ads browser at their pages; both Navigate calls pass False
    ''' as their second argument.
    ''' </summary>
    Private Sub BeginBrowsanje()

        If Me.RSSBrowser.InvokeRequired Then
            Dim d As New UpdateUIBrowsersDelegat(AddressOf BeginBrowsanje)
            Me.RSSBrowser.Invoke(d)
        Else
            Me.RSSBrowser.Navigate("https://www.portal.example/ba/RSSNewsFeed", False)
            Me.OglasiBrowser.Navigate("https://www.portal.example/ba/PregledOglasa", False)
        End If
    End Sub

#End Region

#Region "Provjera za novom verzijom aplikacija"

    Private Sub ProvjeriNoveVerzijeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProvjeriNoveVerzijeToolStripMenuItem.Click
        ProvjeraNoveVerzijeAplikacije()
    End Sub

    ''' <summary>
    ''' Starts a version check, unless one is already marked as running (bVecProvjeravamNovuVerziju)
    ''' or the button does not show its idle text. It attaches the progress editor to the column and
    ''' runs clsPowerUpdate on a named background thread.
    ''' </summary>
    Private Sub ProvjeraNoveVerzijeAplikacije()

        If bVecProvjeravamNovuVerziju Then Exit Sub
        If Me.GCAplikacije.InvokeRequired Then
            Dim d As New UpdateUIBrowsersDelegat(AddressOf ProvjeraNoveVerzijeAplikacije)
            Me.GCAplikacije.Invoke(d)
            Exit Sub
        End If


        'Ako grid nije aktivan("POKRENI") onda se ne bi trebalo izvrsavati
        'Ova provjera je tu da se grid ne reloada kod OneDrive azuriranja(pri pokretanju svaki fajl odradi event)
        If (btnGO.Text = "POKRENI..." Or btnGO.Text = "START...") = False Then Exit Sub

        'Provjeri nove verzije
        'Prosljedio informaciju da je u pitanju x64 app
        Me.colSlikaNaziv.ColumnEdit = Me.RepositoryItemProgressBar1

        ' clsPowerUpdate gets the form and the 64-bit flag; the background thread lets the UI stay
        ' responsive, and IsBackground keeps it from holding the process open at exit.
        Dim pu As New clsPowerUpdate(Me, bIs64bitApp)
        PowerUpdateThread = New Threading.Thread(AddressOf pu.PozoviPowerUpdate)
        PowerUpdateThread.Name = "PowerUpdate"
        PowerUpdateThread.IsBackground = True
        PowerUpdateThread.Start()
        ' The flag is raised after the thread starts, so a second call from the menu or the file
        ' watcher exits at the first line.
        bVecProvjeravamNovuVerziju = True

    End Sub

#End Region


    ''' <summary>
    ''' Delegates used with Invoke to move chat, contact and server-status updates onto the UI
    ''' thread. ProvjeraStatusaKontakta is also used with BeginInvoke to run the refresh and receive
    ''' loops on pool threads.
    ''' </summary>
    Private Delegate Sub CitanjePorukeDelegat(ByVal kontakt As String, ByVal poruka As String, koSaljePoruku As String)
    Private Delegate Sub UpdateStatusaKontakta(ByVal kontrola As ListaKorisnika, ByVal status As Boolean)
    Private Delegate Sub UpdateZutiStatusUI(ByVal kontrola As ListaKorisnika)
    Private Delegate Sub UpdateUiContactPanel(ByVal arr As ArrayList)
    Private Delegate Sub ServerStatusDelegat(ByVal Status As Byte)
    Private Delegate Sub ProvjeraStatusaKontakta()

    Friend Sub PorukiceReplyCallback(Poruka As String, KomeOdgovaras As String, pratiTred As String)
        ' The reply typed in a message alert (ReplyKontrola) goes out like one from the history panel.
        PosaljiPoruku(KomeOdgovaras, Poruka)
    End Sub

#Region "Prijatelji - zahtjevi prijatelji"

    Public Sub DonesiListuNovihZahtjeva(ByVal msg As String, ByVal DS As DataSet)
        ' Arrives on the UI thread from classPrijateljiPoruke. The grid shows while requests wait; a request
        ' not seen before also pops up an alert whose buttons answer it.
        Dim tabela As DataTable = Nothing
        ' The table is used only when a user is signed in and the DataSet has a table; otherwise
        ' the grid is hidden and unbound.
        If DS IsNot Nothing AndAlso DS.Tables.Count > 0 AndAlso Not String.IsNullOrEmpty(gUserName) Then tabela = DS.Tables(0)
        If tabela Is Nothing OrElse tabela.Rows.Count = 0 Then
            GridNoviZahtjevi.Visible = False
            GridNoviZahtjevi.DataSource = Nothing
            Exit Sub
        End If
        GridNoviZahtjevi.DataSource = tabela
        GridNoviZahtjevi.Visible = True
        For Each red As DataRow In tabela.Rows
            ' Request ids already alerted are skipped, so each request pops up at most once for
            ' the life of the form, even though the list arrives again on every refresh.
            If Not vidjeniZahtjevi.Contains(CInt(red("REQ_ID"))) Then
                vidjeniZahtjevi.Add(CInt(red("REQ_ID")))
                Dim naslov As String = If(lblJezik.Text = "English", "Novi zahtjev za prijatelja", "New friend request")
                ' The DataRow goes into the alert's Tag, so AlertCtrlPoruke_ButtonClick can
                ' recognise a request alert and read REQ_ID and the sender from it.
                AlertCtrlPoruke.Show(Me, New Alerter.AlertInfo(naslov, CStr(red("REQ_Zahtjev"))) With {.Tag = red})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ids of requests already shown as alerts. It is only added to, never cleared.
    ''' </summary>
    Private vidjeniZahtjevi As New List(Of Integer)

    ''' <summary>
    ''' Opens the answer dialog for the focused request; a negative row handle means no data row is
    ''' focused.
    ''' </summary>
    Private Sub GVNoviZahtjevi_DoubleClick(sender As Object, e As EventArgs) Handles GVNoviZahtjevi.DoubleClick
        If GVNoviZahtjevi.FocusedRowHandle < 0 Then Exit Sub
        Dim forma As New PrihvatiZahtjevForm
        forma.myZahtjev = CInt(GVNoviZahtjevi.GetFocusedRowCellValue(colREQ_ID))
        ' The form's myJezik names the language to show, while lblJezik names the other one.
        forma.myJezik = If(lblJezik.Text = "English", "Bosanski", "English")
        forma.myUser = gUserName
        forma.myKontakt = CStr(GVNoviZahtjevi.GetFocusedRowCellValue(colREQ_posiljalacUsername))
        ' The dialog answers through OdgovorNaZahtjev, so the dialog and the alert buttons share
        ' one code path.
        forma.SetZahtjevCallback = New ZahtjeviDelegat(AddressOf OdgovorNaZahtjev)
        forma.ShowDialog(Me)
        forma.Dispose()
    End Sub

    ''' <summary>
    ''' The ZahtjeviDelegat of PrihvatiZahtjevForm and of the alert's buttons: Vrsta 1 accepts, 0 denies.
    ''' </summary>
    Private Sub OdgovorNaZahtjev(Vrsta As Byte, Zahtjev As Integer, user As String, Kontakt As String)
        ' Each call builds a fresh WCF client with the signed-in user's name and password and the
        ' CloudCommon endpoint; the same pattern is repeated in the search and send-request
        ' handlers.
        Dim msvcComm As New caldeNex.Cloud.Management.Common.CloudCommonClient
        msvcComm.ClientCredentials.UserName.UserName = gUserName
        msvcComm.ClientCredentials.UserName.Password = gPassword
        msvcComm.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetManagementURI("CloudCommon"))
        Try
            msvcComm.Prijatelji_PrihvatiOdbijZahtjev(Zahtjev, Vrsta, user, Kontakt)
            ' Close on success and Abort in the catch, since a faulted channel cannot be closed
            ' normally.
            msvcComm.Close()
            ' An accepted request is also added as a contact on the chat server, but only while it
            ' is connected. If it is not, the contact appears after a later refresh, provided the
            ' server's list includes it.
            If Vrsta = 1 AndAlso chatServerStatus Then glClass.server.AddContact(Zahtjev, user, Kontakt)
        Catch ex As Exception
            msvcComm.Abort()
            WarningMessage(ex.Message)
        End Try
        ' The refresh runs even after a failure, so the request grid and contacts reflect whatever
        ' the server now holds.
        tmrContactUpdate_Tick(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Clears the search form and shows the request panel at a fixed spot, hiding the request grid
    ''' and the chat history it would cover.
    ''' </summary>
    Private Sub btnNoviPrijatelj_Click(sender As Object, e As EventArgs) Handles btnNoviPrijatelj.Click
        txtKorisnickoIme.Text = ""
        txtEmail.Text = ""
        Me.GridNoviZahtjevi.Visible = False
        Me.pnlIstorijaPorukica.Visible = False
        GCPretragaZahtjeva.DataSource = Nothing

        GCNoviZahtjev.Location = New Point(304, 62)
        GCNoviZahtjev.Visible = True
        GCNoviZahtjev.BringToFront()
        txtKorisnickoIme.Focus()
        txtKorisnickoIme.SelectAll()

    End Sub

    ''' <summary>
    ''' "%" stands for an empty field, so an empty user name with an e-mail filled in searches by
    ''' e-mail alone.
    ''' </summary>
    Private Sub btnTraziKorisnike_Click(sender As Object, e As EventArgs) Handles btnTraziKorisnike.Click
        Dim Username As String = "%"
        Dim Email As String = "%"

        If Not String.IsNullOrWhiteSpace(txtKorisnickoIme.Text) Then
            Username = txtKorisnickoIme.Text
        End If
        If Not String.IsNullOrWhiteSpace(txtEmail.Text) Then
            Email = txtEmail.Text
        End If

        ' Both fields empty means both stay "%", which is refused instead of searching for
        ' everyone.
        If Username = "%" And Email = "%" Then

            If lblJezik.Text = "English" Then
                WarningMessage("Morate upisati korisničko ime ili e-mail korisnika kojeg tražite!")
            Else
                WarningMessage("Please enter Username or e-mail!")
            End If
            Exit Sub
        End If

        Dim msvcComm As New caldeNex.Cloud.Management.Common.CloudCommonClient
        msvcComm.ClientCredentials.UserName.UserName = gUserName
        msvcComm.ClientCredentials.UserName.Password = gPassword
        msvcComm.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetManagementURI("CloudCommon"))

        Dim dataSet As New DataSet("ListaUsera")
        Dim komentar As String = String.Empty
        Try
            ' If the call fails, dataSet stays the new empty DataSet with no tables, so the grid
            ' is simply cleared below.
            dataSet = msvcComm.TraziPrijateljeZahtjev(Username, Email)
            msvcComm.Close()
        Catch ex As Exception
            msvcComm.Abort()
            WarningMessage(ex.Message)

        End Try

        If dataSet.Tables.Count > 0 Then
            ' More than 5 matches are not shown at all; the user must narrow the search.
            If dataSet.Tables.Item(0).Rows.Count > 5 Then
                If lblJezik.Text = "English" Then
                    WarningMessage("Vaša pretraga je vratila previše korisnika! Probajte suziti pretragu pa pokušajte ponovo.")
                Else
                    WarningMessage("Your request return to many users! Please narow the search and try again.")
                End If
                GCPretragaZahtjeva.DataSource = Nothing
            Else
                GCPretragaZahtjeva.DataSource = dataSet.Tables(0)
            End If
        Else
            GCPretragaZahtjeva.DataSource = Nothing
        End If

    End Sub

    Private Sub btnOtkaziZahtjev_Click(sender As Object, e As EventArgs) Handles btnOtkaziZahtjev.Click
        Me.GCNoviZahtjev.Visible = False
    End Sub

    Private Sub btnPosaljiZahtjev_Click(sender As Object, e As EventArgs) Handles btnPosaljiZahtjev.Click
        ' Needs both a non-empty result grid and a focused data row; each case gives the same
        ' warning.
        If gvPretragaZahtjeva.RowCount = 0 Then
            If lblJezik.Text = "English" Then
                WarningMessage("Selektirajte korisnika kojem želite poslati zahtjev!")
            Else
                WarningMessage("Select user you want to send Friend Request!")
            End If
            Exit Sub
        End If

        If gvPretragaZahtjeva.FocusedRowHandle < 0 Then
            If lblJezik.Text = "English" Then
                WarningMessage("Selektirajte korisnika kojem želite poslati zahtjev!")
            Else
                WarningMessage("Select user you want to send Friend Request!")
            End If
            Exit Sub
        End If

        Dim msvcComm As New caldeNex.Cloud.Management.Common.CloudCommonClient
        msvcComm.ClientCredentials.UserName.UserName = gUserName
        msvcComm.ClientCredentials.UserName.Password = gPassword
        msvcComm.Endpoint.Address = New System.ServiceModel.EndpointAddress(GetManagementURI("CloudCommon"))

        Dim komentar As String = String.Empty
        Try
            ' The service returns an empty string on success and a message to show otherwise.
            komentar = msvcComm.PosaljiRequest(gUserName, gvPretragaZahtjeva.GetFocusedRowCellValue(colZahtjevUSERID))
            msvcComm.Close()

            If komentar = "" Then
                Me.GCNoviZahtjev.Visible = False
                If lblJezik.Text = "English" Then
                    WarningMessage("Zahtjev poslan za " & gvPretragaZahtjeva.GetFocusedRowCellValue(colZahtjevImePrezime))
                Else
                    WarningMessage("Request sent " & gvPretragaZahtjeva.GetFocusedRowCellValue(colZahtjevImePrezime))
                End If

            Else
                WarningMessage(komentar)
            End If

        Catch ex As Exception
            msvcComm.Abort()
            WarningMessage(ex.Message)
        End Try

    End Sub

#End Region

    Private WithEvents wSVCCommon As Cloud.Management.Common.CloudCommonClient

    Private Sub PrikaziStatusChatServera(ByVal Status As Byte)
        ' Status 1: signed in to the chat server; 0: it cannot be reached (the rest of the program goes on).
        ' Marshalled through the form: controls on a tab page not shown yet have no handle of their own.
        If Me.InvokeRequired Then
            Me.Invoke(New ServerStatusDelegat(AddressOf PrikaziStatusChatServera), Status)
            Exit Sub
        End If
        ' An empty glClass.username means chat is not signed in, so a late status report is
        ' ignored.
        If String.IsNullOrEmpty(glClass.username) Then Exit Sub
        chatServerStatus = (Status = 1)
        PictureEditChatSrv.Image = If(chatServerStatus, My.Resources.ChatSrv_OK_32, My.Resources.ChatSrv_NotOK_32)
        PictureEditChatSrv.Visible = True
        ' Receiving messages is polled only while the server is reachable; a failed call elsewhere
        ' sets status 0 and stops the polling.
        tmrPorukaPrimljena.Enabled = chatServerStatus
    End Sub

#Region "Chat"

    Private bOsvjezavamPrijatelje As Boolean = False
    Private bOsvjeziPonovo As Boolean = False
    Private bPrimamPoruke As Boolean = False

    ''' <summary>
    ''' Once signed in online: the friend button, then new requests and the chat server, again on every
    ''' tmrContactUpdate tick.
    ''' </summary>
    Private Sub PrijavaNaChat()
        ' Setting glClass.username here is what lets the chat status and contact-panel updates go
        ' through their sign-in checks.
        btnNoviPrijatelj.Enabled = True
        btnNoviPrijatelj.Image = My.Resources.Prijatelji_Enable_80
        glClass.username = gUserName
        tmrContactUpdate.Enabled = True
        ' An immediate first refresh, so the user need not wait for the first timer interval.
        tmrContactUpdate_Tick(Nothing, EventArgs.Empty)
    End Sub

    Private Sub tmrContactUpdate_Tick(sender As Object, e As EventArgs) Handles tmrContactUpdate.Tick
        ' A refresh asked for while one runs (e.g. right after answering a request) makes that one go round again.
        bOsvjeziPonovo = True
        ' Only one refresh runs at a time. Setting bOsvjeziPonovo before this check means a tick
        ' that comes during a refresh makes the running loop go round once more instead of being
        ' lost.
        If bOsvjezavamPrijatelje Then Exit Sub
        bOsvjezavamPrijatelje = True
        Dim d As New ProvjeraStatusaKontakta(AddressOf OsvjeziPrijatelje)
        d.BeginInvoke(Nothing, Nothing)
    End Sub

    ' Background: new requests, then (connecting first when needed) the contacts and their status.
    Private Sub OsvjeziPrijatelje()
        Try
            ' Each pass clears the repeat flag first, so only a request made after that point
            ' causes another pass.
            Do While bOsvjeziPonovo
                bOsvjeziPonovo = False
                Dim zahtjevi As New classPrijateljiPoruke(Me, "NoviZahtjevi")
                zahtjevi.PogledajImaLiNovihZahtjeva(gUserName)
                ' A disconnected client tries to reconnect on each pass; contacts are read only if
                ' that left the status connected.
                If Not chatServerStatus Then SpojiNaChatServer()
                If chatServerStatus Then ProvjeriKontakte()
            Loop
        Finally
            ' Cleared in Finally so an exception in a pass cannot leave refreshes blocked for
            ' good.
            bOsvjezavamPrijatelje = False
        End Try
    End Sub

    ''' <summary>
    ''' Connects through a .NET Remoting proxy at CHATURI, signs in, and fetches messages kept while
    ''' offline. It always reports status 1 or 0, then handles the offline messages as offline.
    ''' </summary>
    Private Sub SpojiNaChatServer()
        Dim status As Byte = 0
        Dim offline As ArrayList = Nothing
        Try
            glClass.server = CType(Activator.GetObject(GetType(lorneTra.Cloud.ChatLibrary.IServer), CHATURI & "/ChatServer.soap"), lorneTra.Cloud.ChatLibrary.IServer)
            ' Offline messages are fetched only after a successful sign-in.
            If glClass.server.SignIn(glClass.username, True) Then
                status = 1
                offline = glClass.server.ReceiveOffline(glClass.username)
            End If
        Catch ex As Exception
            ' An unreachable server (NEMACHATSERVERA on Windows, a WebException under Mono) only shows in the icon.
            If ex.HResult <> NEMACHATSERVERA AndAlso Not TypeOf ex Is System.Net.WebException Then ErrorLogMyDoc("SpojiNaChatServer", ex.Message)
        End Try
        ' The status is reported before the offline messages are handled, so their alerts appear
        ' with the server already shown as connected.
        PrikaziStatusChatServera(status)
        If offline IsNot Nothing Then
            For Each p As lorneTra.Cloud.ChatLibrary.PrimljenaPoruka In offline
                ObradiPoruku(p, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds any new contacts to the panel, then sets each row's online state to logged-in and
    ''' visible. Any failure marks the server unreachable, so the next refresh reconnects.
    ''' </summary>
    Private Sub ProvjeriKontakte()
        Try
            PrikaziKontakte(glClass.server.GetContacts(glClass.username))
            Dim kontakti As Object()
            ' The contact list is copied under the lock, so the remote IsLoggedIn and IsVisible
            ' calls and the UI Invoke run without holding it.
            SyncLock glClass.contactList
                kontakti = glClass.contactList.ToArray()
            End SyncLock
            For Each red As ListaKorisnika In kontakti
                PostaviStatusKontakta(red, glClass.server.IsLoggedIn(red.Name) AndAlso glClass.server.IsVisible(red.Name))
            Next
        Catch ex As Exception
            PrikaziStatusChatServera(0)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row for each contact whose user name is not yet a control in the panel; rows are
    ''' never removed here.
    ''' </summary>
    Private Sub PrikaziKontakte(ByVal arr As ArrayList)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateUiContactPanel(AddressOf PrikaziKontakte), arr)
            Exit Sub
        End If
        If String.IsNullOrEmpty(glClass.username) Then Exit Sub
        For Each k As lorneTra.Cloud.ChatLibrary.clsKontakti In arr
            If Not pnlkontakti.Controls.ContainsKey(k.KontaktUserName) Then
                Dim red As New ListaKorisnika(k.KontaktUserName, k.KontaktImePrezime)
                ' The control's Name is the user name. ContainsKey above and Controls.Find in
                ' OtvoriKontakt look rows up by this key.
                red.Name = k.KontaktUserName
                red.Dock = DockStyle.Top
                red.ContextMenuStrip = cmPrijatelji
                AddHandler red.DoubleClick, AddressOf Kontakt_DoubleClick
                pnlkontakti.Controls.Add(red)
                SyncLock glClass.contactList
                    glClass.contactList.Add(red)
                End SyncLock
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets OnLine only when it changes, so unchanged contacts are left as they are.
    ''' </summary>
    Private Sub PostaviStatusKontakta(ByVal kontrola As ListaKorisnika, ByVal status As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateStatusaKontakta(AddressOf PostaviStatusKontakta), kontrola, status)
        ElseIf kontrola.OnLine <> status Then
            kontrola.OnLine = status
        End If
    End Sub

    Private Sub OznaciNovePorukice(ByVal kontrola As ListaKorisnika)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateZutiStatusUI(AddressOf OznaciNovePorukice), kontrola)
        Else
            kontrola.NovePorukice = True
        End If
    End Sub

    ''' <summary>
    ''' Poll tick for incoming messages; the busy flag keeps a slow receive from overlapping the
    ''' next tick.
    ''' </summary>
    Private Sub tmrPorukaPrimljena_Tick(sender As Object, e As EventArgs) Handles tmrPorukaPrimljena.Tick
        If bPrimamPoruke Then Exit Sub
        bPrimamPoruke = True
        Dim d As New ProvjeraStatusaKontakta(AddressOf PrimiPoruke)
        d.BeginInvoke(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Drains the server queue, handling messages until Receive returns Nothing. Any failure
    ''' reports the server as unreachable, which also stops this timer.
    ''' </summary>
    Private Sub PrimiPoruke()
        Try
            Dim p As lorneTra.Cloud.ChatLibrary.PrimljenaPoruka = glClass.server.Receive(glClass.username)
            Do While p IsNot Nothing
                ObradiPoruku(p, False)
                p = glClass.server.Receive(glClass.username)
            Loop
        Catch ex As Exception
            PrikaziStatusChatServera(0)
        Finally
            bPrimamPoruke = False
        End Try
    End Sub

    ' Background: a received message goes to the history file, marks its contact and pops up an alert.
    Private Sub ObradiPoruku(ByVal p As lorneTra.Cloud.ChatLibrary.PrimljenaPoruka, ByVal JeLiOffLine As Boolean)
        ' The sender's name serves both as the history file's contact and as the author shown in
        ' it.
        ZabiljeziIstorijuChatPoruka(p.From, p.Message, JeLiOffLine, p.From)
        Dim kontakti As Object()
        SyncLock glClass.contactList
            kontakti = glClass.contactList.ToArray()
        End SyncLock
        For Each red As ListaKorisnika In kontakti
            ' Every panel row whose Name matches the sender is marked as having new messages.
            If red.Name = p.From Then OznaciNovePorukice(red)
        Next
        CitanjePoruke(p.From, p.Message, p.From)
    End Sub

    ''' <summary>
    ''' Shows an alert titled with the sender and, if that contact's history is open, reloads it so
    ''' the new line appears.
    ''' </summary>
    Private Sub CitanjePoruke(ByVal kontakt As String, ByVal poruka As String, koSaljePoruku As String)
        If Me.InvokeRequired Then
            Me.Invoke(New CitanjePorukeDelegat(AddressOf CitanjePoruke), kontakt, poruka, koSaljePoruku)
            Exit Sub
        End If
        porukicaInfo = New Alerter.AlertInfo(koSaljePoruku, poruka) With {.Tag = kontakt}
        AlertCtrlPoruke.Show(Me, porukicaInfo)
        If pnlIstorijaPorukica.Visible AndAlso trenutniKontakt = kontakt Then PrikaziIstorijuChata(kontakt)
    End Sub

    Private Sub AlertCtrlPoruke_ButtonClick(sender As Object, e As Alerter.AlertButtonClickEventArgs) Handles AlertCtrlPoruke.ButtonClick
        ' A message alert carries its contact, a request alert the request's row.
        Dim zahtjev As DataRow = TryCast(e.Info.Tag, DataRow)
        Dim kontakt As String = TryCast(e.Info.Tag, String)
        ' Request buttons act only on a request alert (DataRow tag), and message buttons only on a
        ' message alert (String tag), so a button of the other kind does nothing.
        If (e.ButtonName = "btnOdobriZahtjev" Or e.ButtonName = "btnOdbijZahtjev") AndAlso zahtjev IsNot Nothing Then
            OdgovorNaZahtjev(If(e.ButtonName = "btnOdobriZahtjev", 1, 0), CInt(zahtjev("REQ_ID")), gUserName, CStr(zahtjev("posiljalacUsername")))
            e.AlertForm.Close()
        ElseIf e.ButtonName = "btnOtvoriPoruku" AndAlso kontakt IsNot Nothing Then
            OtvoriKontakt(kontakt)
            e.AlertForm.Close()
        ElseIf e.ButtonName = "btnOdgovori" AndAlso kontakt IsNot Nothing Then
            ' Reply keeps the alert open and adds a reply box to it. The text is sent through
            ' PorukiceReplyCallback.
            e.AlertForm.Controls.Add(New ReplyKontrola(e.AlertForm, kontakt, e.Info.Text))
        End If
    End Sub

    ''' <summary>
    ''' Clears the contact's new-message mark, switches to the collaboration tab and loads that
    ''' contact's chat history.
    ''' </summary>
    Private Sub OtvoriKontakt(ByVal kontakt As String)
        Dim redovi As Control() = pnlkontakti.Controls.Find(kontakt, False)
        If redovi.Length > 0 Then CType(redovi(0), ListaKorisnika).NovePorukice = False
        TABControl.SelectedTabPage = TPageKolaboracija
        PrikaziIstorijuChata(kontakt)
    End Sub

    Private Sub Kontakt_DoubleClick(sender As Object, e As EventArgs)
        OtvoriKontakt(CType(sender, ListaKorisnika).KontaktUsername)
    End Sub

    Private Sub cm_NovaPoruka_Click(sender As Object, e As EventArgs) Handles cm_NovaPoruka.Click
        ' The menu opens over a contact row or one of its labels.
        Dim c As Control = cmPrijatelji.SourceControl
        ' Walks up the parent chain from the clicked control until it reaches the contact row;
        ' nothing happens if no row is found.
        Do While c IsNot Nothing AndAlso Not TypeOf c Is ListaKorisnika
            c = c.Parent
        Loop
        If c IsNot Nothing Then OtvoriKontakt(CType(c, ListaKorisnika).KontaktUsername)
    End Sub

    Private Sub btnPosaljiPoruku_Click(sender As Object, e As EventArgs) Handles btnPosaljiPoruku.Click
        If PosaljiPoruku(trenutniKontakt, textPoruke.Text) Then PrikaziIstorijuChata(trenutniKontakt)
    End Sub

    ''' <summary>
    ''' Returns False for empty text or recipient, no server connection, or a failed send. History
    ''' is written only after the server accepted the message.
    ''' </summary>
    Private Function PosaljiPoruku(ByVal kome As String, ByVal poruka As String) As Boolean
        If String.IsNullOrWhiteSpace(poruka) OrElse String.IsNullOrEmpty(kome) Then Return False
        If Not chatServerStatus Then
            If lblJezik.Text = "English" Then WarningMessage("Chat server nije dostupan!") Else WarningMessage("Chat server is not available!")
            Return False
        End If
        Try
            glClass.server.Send(glClass.username, kome, poruka)
        Catch ex As Exception
            WarningMessage(ex.Message)
            Return False
        End Try
        ZabiljeziIstorijuChatPoruka(kome, poruka, False, glClass.username)
        If pnlIstorijaPorukica.Visible AndAlso trenutniKontakt = kome Then PrikaziIstorijuChata(kome)
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Shows the history panel for one contact, clears and focuses the input, makes Enter send, and
    ''' loads only the current month's history file.
    ''' </summary>
    Private Sub PrikaziIstorijuChata(ByVal zaKoga As String)
        Me.trenutniKontakt = zaKoga

        Me.GCNoviZahtjev.Visible = False
        Me.GridNoviZahtjevi.Visible = False
        Me.pnlIstorijaPorukica.Location = New Point(304, 66)
        Me.pnlIstorijaPorukica.Visible = True
        Me.pnlIstorijaPorukica.BringToFront()

        textPoruke.Text = String.Empty
        textPoruke.Select()
        textPoruke.Focus()
        ' AcceptButton makes Enter in the form press the send button.
        Me.AcceptButton = Me.btnPosaljiPoruku
        Me.rtbPoruke.Clear()

        ' The month is padded to two digits, so month 3 gives "03" and the period is the
        ' four-digit year followed by "03".
        Dim mesec As String = DateAndTime.Month(Now)
        If mesec.Length = 1 Then mesec = "0" & mesec

        Dim period As String = DateAndTime.Year(Now) & mesec
        ' The file is named contact + yyyyMM + ".txt" in gMyDocFolder, so each contact has one
        ' file per month.
        Dim pom As String = zaKoga & period & ".txt"
        Try
            Dim fajlSource As String = System.IO.File.ReadAllText(gMyDocFolder & pom)
            ' The "|" characters in the file are shown as spaces. If the file is missing or
            ' unreadable, the box stays empty.
            fajlSource = fajlSource.Replace(Chr(124), Chr(32))

            Me.rtbPoruke.Text = fajlSource

        Catch ex As Exception

        End Try
    End Sub

#Region "Azuriranje aplikacija preko OneDrive-a"

    ''' <summary>
    ''' Watches the update folder for changes to AzurirajMe.txt; the watcher is not created when the
    ''' folder is missing, and any error leaves it unset.
    ''' </summary>
    Private Sub SlusajFajlAzuriranja()
        Try
            dir_Provjere = New System.IO.DirectoryInfo(putDoFajlaAzuriranja)
            If dir_Provjere.Exists Then
                fswIn = New System.IO.FileSystemWatcher
                fswIn.Path = putDoFajlaAzuriranja
                fswIn.Filter = "AzurirajMe.txt"
                fswIn.IncludeSubdirectories = False
                fswIn.EnableRaisingEvents = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each change to the trigger file reloads the user's list, starts a version check and deletes
    ''' the file. Repeated events are absorbed by the guards in ProvjeraNoveVerzijeAplikacije.
    ''' </summary>
    Private Sub fswIn_Changed(sender As Object, e As System.IO.FileSystemEventArgs) Handles fswIn.Changed
        'Dodao sam sleep kako bi se mreza "odmorila" sekundu ako je bio problem
        Dim tmstp = DateTime.Now
        tmstp = tmstp.AddSeconds(1)
        ' A busy wait of about one second on the watcher's thread before the list is reloaded.
        Do
            'Do Nothing
        Loop While DateTime.Now <= tmstp

        PopulateZaKorisnika()
        ProvjeraNoveVerzijeAplikacije()
        Try
            ' A failed delete is ignored; the file then stays until a later event removes it.
            IO.File.Delete(putDoFajlaAzuriranja & "AzurirajMe.txt")
        Catch ex As Exception

        End Try

    End Sub

#End Region

    Private Sub chkx64_CheckedChanged(sender As Object, e As EventArgs) Handles chkx64.CheckedChanged
        ' isLoading skips the write while the form sets the checkbox from saved settings.
        If isLoading Then Exit Sub

        ' Stores the choice as DWORD 1 or 0 under gRegistryName for the current user. If the key
        ' cannot be opened, SetValue throws and the change is silently not saved.
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(gRegistryName, True)
        Dim jeLi As Short
        If chkx64.Checked Then jeLi = 1 Else jeLi = 0
        Try
            regKey.SetValue("x64", jeLi, Microsoft.Win32.RegistryValueKind.DWord)
        Catch ex As Exception

        End Try

        If regKey IsNot Nothing Then
            regKey.Close()
        End If

    End Sub

    Private Sub picTeamViewer_Click(sender As Object, e As EventArgs) Handles picTeamViewer.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim tvURL As String = "https://get.teamviewer.com/YOUR_MODULE_ID"
        ' The quick-support program is expected next to the application's executable.
        Dim tvFajl As String = My.Application.Info.DirectoryPath & "\TeamViewerQS_15.exe"

        Try
            System.Diagnostics.Process.Start(tvFajl)
        Catch ex As Exception
            ' If it cannot be started, the missing path is shown and then the download address.
            WarningMessage("Put nije pronadjen!" & ControlChars.NewLine & tvFajl)
            OKMessage("Probajte skinuti TeamViewer sa sljedeće lokacije:" & ControlChars.NewLine & tvURL)
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
End Class
