Imports System.IO
Imports System.Net
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32

''' <summary>
''' Compares each installed application (registry Ver under its registriput) with the version on
''' the download mirror and installs the newer package into its ApplicationPath. Progress goes to
''' MainForm.UpdateProgress on the UI thread.
''' </summary>
Public Class clsPowerUpdate
    ''' <summary>
    ''' Matches MainForm.UpdateProgress: sMessage carries the step word (Provjera, UpdateNaVerziju,
    ''' ProgesMAX, progresbar, ERROR, PUKO, END), and progres is the bar value on the 0 to 100 scale
    ''' that ProgesMAX sets.
    ''' </summary>
    Private Delegate Sub CallClientUpdate(Aplikacija As String, progres As Integer, UkupnaVelicina As Integer, sMessage As String, DodatnaPoruka As String)

    Private _clientApp As MainForm
    Private _callClient As CallClientUpdate
    Private _is64bit As Boolean

    Public Sub New(ByVal clientApp As MainForm, ByVal is64bit As Boolean)
        _clientApp = clientApp
        _callClient = New CallClientUpdate(AddressOf clientApp.UpdateProgress)
        _is64bit = is64bit
    End Sub

    ''' <summary>
    ''' Runs on the calling thread and handles rows in list order. The first WebException or other
    ''' error ends the whole run, so later applications wait for the next run. zadnjaAplikacija
    ''' names the last application updated, not the one that failed.
    ''' </summary>
    Public Sub PozoviPowerUpdate()
        Dim zadnjaAplikacija As String = String.Empty
        Try
            Dim DS As DataSet = clsCloudProvjere.PreuzmiPopisAplikacija()
            For Each row As DataRow In DS.Tables(0).Rows
                Dim Aplikacija As String = row("program").ToString
                ' Opened writable because Ver is written back below. A missing key means the
                ' application is not installed, so the row is skipped.
                Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(row("registriput").ToString, True)
                If regKey Is Nothing Then Continue For
                Try
                    Dim lokalnaVerzija As String = regKey.GetValue("Ver", String.Empty).ToString
                    Dim serverVerzija As String = row("verzija").ToString
                    ' A row with no recorded version is skipped before the comparison, where New
                    ' Version would throw on an empty string.
                    If String.IsNullOrEmpty(lokalnaVerzija) Then Continue For
                    CallClient(Aplikacija, 0, 0, "Provjera", New Uri(URISLIKICE).Host)
                    ' Compared as Version, not as text: server 2.10 beats local 2.9, and server
                    ' 2.1.0 beats local 2.1 because the missing build part counts as lower. A
                    ' malformed string throws and ends in the PUKO branch.
                    If New Version(serverVerzija) <= New Version(lokalnaVerzija) Then Continue For

                    CallClient(Aplikacija, 0, 0, "UpdateNaVerziju", serverVerzija)
                    CallClient(Aplikacija, 0, 100, "ProgesMAX", String.Empty)
                    Dim paket As Byte() = PreuzmiPaket(Aplikacija)
                    CallClient(Aplikacija, 10, 0, "progresbar", String.Empty)
                    Raspakuj(Aplikacija, paket, regKey.GetValue("ApplicationPath", String.Empty).ToString)
                    ' Past 50: the files are in place, so UpdateProgress goes on to Ngen at END.
                    CallClient(Aplikacija, 100, 0, "progresbar", String.Empty)
                    ' Written only after every file is extracted, so a failed download or
                    ' extraction keeps the old Ver and the next run tries again.
                    regKey.SetValue("Ver", serverVerzija)
                    zadnjaAplikacija = Aplikacija
                Finally
                    ' Also runs on Continue For, so skipped rows release the key too.
                    regKey.Close()
                End Try
            Next
        Catch ex As WebException
            CallClient(zadnjaAplikacija, 0, 0, "ERROR", ex.Message)
            Exit Sub
        Catch ex As Exception
            CallClient(ex.ToString, 0, 0, "PUKO", String.Empty)
            Exit Sub
        End Try
        ' END is sent even when nothing was newer, and then the application name is empty.
        CallClient(zadnjaAplikacija, 0, 0, "END", String.Empty)
    End Sub

    ''' <summary>
    ''' The x64 package is taken where the mirror has one; otherwise the common package.
    ''' </summary>
    Private Function PreuzmiPaket(ByVal Aplikacija As String) As Byte()
        ' On 64-bit, a WebException from the x64 URL, such as a missing file, falls through to the
        ' common package. A failure on the common package goes to the caller.
        Using wc As New WebClient()
            If _is64bit Then
                Try
                    Return wc.DownloadData(URISLIKICE & "Update/x64/" & Aplikacija & ".zip")
                Catch ex As WebException
                End Try
            End If
            Return wc.DownloadData(URISLIKICE & "Update/" & Aplikacija & ".zip")
        End Using
    End Function

    Private Sub Raspakuj(ByVal Aplikacija As String, ByVal paket As Byte(), ByVal ApplicationPath As String)
        ' A second stream over the same bytes counts the entries for the progress total. Directory
        ' entries are counted, as they are in brojac, so the last entry reaches 50.
        Dim ukupno As Integer = New ZipFile(New MemoryStream(paket)).Count
        Dim brojac As Integer = 0
        Using zis As New ZipInputStream(New MemoryStream(paket))
            Dim entry As ZipEntry = zis.GetNextEntry()
            Do Until entry Is Nothing
                Dim fajl As String = Path.Combine(ApplicationPath, entry.Name)
                If entry.IsDirectory Then
                    Directory.CreateDirectory(fajl)
                Else
                    Directory.CreateDirectory(Path.GetDirectoryName(fajl))
                    Using fs As FileStream = File.Create(fajl)
                        zis.CopyTo(fs)
                    End Using
                End If
                brojac += 1
                ' Extraction fills 10 to 50. With 8 entries, the third gives 10 + 120 \ 8 = 25 and
                ' the last gives 50. Multiplying before the integer division keeps the steps even.
                CallClient(Aplikacija, 10 + (40 * brojac) \ Math.Max(ukupno, 1), 0, "progresbar", String.Empty)
                entry = zis.GetNextEntry()
            Loop
        End Using
    End Sub

    Private Sub CallClient(Aplikacija As String, progres As Integer, UkupnaVelicina As Integer, sMessage As String, DodatnaPoruka As String)
        Try
            ' Invoke waits for the UI thread, so the steps are shown in order and the update never
            ' runs ahead of the display.
            _clientApp.Invoke(_callClient, New Object() {Aplikacija, progres, UkupnaVelicina, sMessage, DodatnaPoruka})
        Catch ex As InvalidOperationException
            ' The form is closed: nobody is left to show the progress.
        End Try
    End Sub
End Class
