' Loads rows from the XML file at My.Settings.PutDoXML and scrolls each row's Desc text through a
' fixed-width window, sending each frame to MainForm.NewsFeed on the UI thread. Two thread-pool
' timers take turns. ts runs PokreniNewsFeed, which stops ts, loads the next row and starts
' tsFeed. tsFeed runs UpdateText every 150 ms until the row has made Broj + 1 passes, then stops
' itself and restarts ts. Sinhroniziraj must run first, because it creates both timers.
Imports System.Net.Http
Imports System.Threading

Public Class classNewsFeed
    Dim ts As New TimerState
    Dim tsFeed As New TimerState
    Dim offsetCounter As Integer = -70
    Dim ukupniText As String = "Ovo je taj neki dugački tekst što smo preuzeli sa Interneta."
    Dim samoZaDuzinu As String = "StatusBarDoleLijevoMaloSamoDuze i jos ponesto pa da znamo koliko je to"

    Dim ukupnoRazlicitihVijesti As Integer = 0
    Dim trenutnaVijest As Integer = 0
    Dim trenutnoPonavljanje As Integer = 0
    Dim brojPonavljanjaJedneVijesti As Integer = 0

    Dim xDataSet As Data.DataSet = New Data.DataSet("NewsFeeds")
    Dim PutDoXML As String = My.Settings.PutDoXML

    Public Sub New(ByVal clientApp As Form, ByVal IntervalOsvjezavanja As Long)
        ' izmijenjeni zbog mogućeg stanja da klijent promijeni interval osvježavanja
        _clientApp = clientApp
        gSekundi = IntervalOsvjezavanja
        ' clientApp must be a MainForm; the CType cast throws InvalidCastException for any other
        ' form.
        _callClientNewsFeed = New CallClientNewsFeed(AddressOf CType(clientApp, MainForm).NewsFeed)
    End Sub

    Public Sub New(ByVal clientApp As Form)
        Me.New(clientApp, 150)
    End Sub

    Public Sub New()
        Me.New(MainForm, 150)
    End Sub

    Private Delegate Sub CallClientNewsFeed(ByVal Message As String, ByVal Message2 As String)

    Private _callClientNewsFeed As CallClientNewsFeed

    Private _clientApp As System.Windows.Forms.Form

    Public Class TimerState
        Public counter As Integer = 0
        Public tmr As Threading.Timer = Nothing
        Public enabled As Boolean = False
    End Class

    Dim gSekundi As Long = 150

    Public Sub Sinhroniziraj()
        ' CallClient checks this name to choose between Invoke and BeginInvoke.
        If Thread.CurrentThread.Name = Nothing Then
            Threading.Thread.CurrentThread.Name = "ScrollNewsFeed"
        End If

        Try
            ' A missing or unreadable file is ignored, which leaves the DataSet without tables, so
            ' the END message is sent below.
            xDataSet.ReadXml(PutDoXML)
        Catch ex As Exception

        End Try

        If Not xDataSet Is Nothing Then
            If xDataSet.Tables.Count > 0 Then
                ukupnoRazlicitihVijesti = xDataSet.Tables(0).Rows.Count
                ' Starting at -1 means the first increment in PokreniNewsFeed selects row 0.
                trenutnaVijest = -1
            Else
                Call CallClient(Threading.Thread.CurrentThread.Name, "", "END")
            End If
        Else
            Call CallClient(Threading.Thread.CurrentThread.Name, "", "END")
        End If

        System.Threading.Thread.Sleep(500)

        ts.tmr = New Threading.Timer(AddressOf PokreniNewsFeed, ts, 1000, 1000)
        ts.enabled = True

        ' Created stopped (no due time). It starts only once an item has been loaded.
        tsFeed.tmr = New Threading.Timer(AddressOf UpdateText, tsFeed, Timeout.Infinite, Timeout.Infinite)
        tsFeed.enabled = False

    End Sub

    Private Sub PokreniNewsFeed(ByVal state As Object)
        Try

            If ts.enabled Then
                ts.enabled = False
                ts.tmr.Change(Timeout.Infinite, Timeout.Infinite)
            End If

            trenutnaVijest += 1
            ' With 3 rows the order is 0, 1, 2, 0; with no rows, Rows(0) throws and the Catch
            ' leaves both timers stopped.
            If trenutnaVijest >= ukupnoRazlicitihVijesti Then trenutnaVijest = 0
            trenutnoPonavljanje = 0

            ukupniText = xDataSet.Tables(0).Rows(trenutnaVijest).Item("Desc")
            ' Broj is converted to Integer and is the number of extra passes after the first.
            brojPonavljanjaJedneVijesti = xDataSet.Tables(0).Rows(trenutnaVijest).Item("Broj")

            ' With the 70-character window, -70 makes the first frame blank, and the text enters
            ' at the right edge on the next tick.
            offsetCounter = -70

            System.Threading.Thread.Sleep(500)

            If Not tsFeed.enabled Then
                tsFeed.tmr.Change(150, 150)
                tsFeed.enabled = True
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds one frame: window position i shows ukupniText(i + offsetCounter), or a space when
    ''' that index falls outside the text; each call then moves the text one character to the left.
    ''' </summary>
    Private Sub UpdateText(ByVal state As Object)
        Dim sb As Char() = New Char(samoZaDuzinu.Length - 1) {}

        For index As Integer = 0 To samoZaDuzinu.Length - 1
            If index + offsetCounter >= 0 AndAlso index + offsetCounter < ukupniText.Length Then
                sb(index) = ukupniText.Chars(index + offsetCounter)
            Else
                sb(index) = " "
            End If
        Next

        offsetCounter += 1

        ' For a 100-character text, offsetCounter runs from -70 to 104, which is 174 ticks of 150
        ' ms, about 26 s, and ends with a few blank frames.
        If offsetCounter > ukupniText.Length + 3 Then
            trenutnoPonavljanje += 1
            ' trenutnoPonavljanje starts at 0, so Broj = 2 gives three passes before ts takes over
            ' again after 500 ms.
            If trenutnoPonavljanje > brojPonavljanjaJedneVijesti Then
                If tsFeed.enabled Then
                    tsFeed.enabled = False
                    tsFeed.tmr.Change(Timeout.Infinite, Timeout.Infinite)
                End If

                If Not ts.enabled Then
                    ts.tmr.Change(500, 500)
                    ts.enabled = True
                End If
            End If

            offsetCounter = -70
        End If
        ' Message2 is empty for scroll frames; only Sinhroniziraj sends END.
        Call CallClient(Threading.Thread.CurrentThread.Name, New String(sb), "")
    End Sub

    ''' <summary>
    ''' Invoke runs the handler on the UI thread and waits for it; the timer's ticks only post it, so
    ''' that ticks waiting for a busy UI thread do not use up the thread pool. Any failure is ignored.
    ''' </summary>
    Private Sub CallClient(ByVal ThreadName As String, ByVal Message As String, ByVal Message2 As String)
        Try
            Select Case ThreadName
                Case "ScrollNewsFeed"
                    _clientApp.Invoke(_callClientNewsFeed, Message, Message2)
                Case Else
                    _clientApp.BeginInvoke(_callClientNewsFeed, Message, Message2)
            End Select
        Catch ex As Exception
        End Try

        Threading.Thread.Sleep(1)
    End Sub

End Class
