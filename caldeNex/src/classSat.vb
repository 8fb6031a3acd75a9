' Drives two System.Threading timers that report to a Windows Forms window. One sends the current
' time; the other regularly asks the cloud management service for its status and version. Each
' callback first disarms its own timer, does its work, and re-arms it in Finally, so the next tick
' is timed from the end of the previous callback. Results reach the form through CallClient, which
' runs a delegate on the UI thread with Control.Invoke. The constructor only prepares intervals
' and delegates; Sinhroniziraj and ProvjeriOnLineStatus start the timers.
Imports caldeNex.modPomocneFunkcije
Imports caldeNex.Cloud.Management.Common

Public Class classSat
    ''' <summary>
    ''' Pairs a timer with a flag saying whether it is armed, so a callback disarms it once and
    ''' re-arms it once.
    ''' </summary>
    Class TimerState
        Public counter As Integer = 0
        Public tmr As Threading.Timer = Nothing
        Public enabled As Boolean = False
    End Class

    Private ts As New TimerState
    Private tsS As New TimerState
    Private _clientApp As Form

    ''' <summary>
    ''' Due time in milliseconds for both timers, scaled by the constructor's IntervalOsvjezavanja;
    ''' gSekundi2 is not scaled.
    ''' </summary>
    Private gSekundi As Long = 1000 * 1
    Private gSekundi2 As Long = 1000 * 10
    ''' <summary>
    ''' Counts every status tick and is sent to the form with each successful query; it resets after
    ''' reaching 30 or on failure.
    ''' </summary>
    Protected IntervalPrijatelja As Integer
    ''' <summary>
    ''' Cycles 0 to 23, and a cloud query runs only on ticks where it is 0.
    ''' </summary>
    Protected provjeraStatusaInterval As Integer = 0

    Private Delegate Sub CallClientSat(ByVal Message As String, ByVal Message2 As String)

    Private Delegate Sub CallClientCloudStatus(ByVal Message As String, ByVal Verzija As String)

    Private _callClientSat As CallClientSat
    Private _callClientOnLine As CallClientCloudStatus

    Public Sub New()
        Me.New(MainForm, 1)
    End Sub

    Public Sub New(ByVal clientApp As Form)
        Me.New(clientApp, 1)
    End Sub

    Public Sub New(ByVal clientApp As Form, ByVal IntervalOsvjezavanja As Long)
        gSekundi = gSekundi * IntervalOsvjezavanja
        ' clientApp must be a MainForm or this cast throws; the delegate binds to that form's
        ' CloudStatusExt.
        _callClientOnLine = New CallClientCloudStatus(AddressOf CType(clientApp, MainForm).CloudStatusExt)
        _clientApp = clientApp
        IntervalPrijatelja = 0
        provjeraStatusaInterval = 0
    End Sub

    Public Sub Sinhroniziraj()
        If Threading.Thread.CurrentThread.Name = Nothing Then Threading.Thread.CurrentThread.Name = "Sat"
        ' The first tick comes after one second, then one every gSekundi milliseconds.
        ts.tmr = New Threading.Timer(AddressOf Me.PokreniSat, ts, 1000, gSekundi)
        ts.enabled = True
    End Sub
    Public Sub ProvjeriOnLineStatus()
        If Threading.Thread.CurrentThread.Name = Nothing Then Threading.Thread.CurrentThread.Name = "OnLineCheck"
        ' Each callback re-arms with due time gSekundi, so later ticks are also spaced by gSekundi
        ' after each callback ends.
        tsS.tmr = New Threading.Timer(AddressOf Me.ProvjeriStatus, tsS, gSekundi, gSekundi2)
        tsS.enabled = True
    End Sub
    Private Sub ProvjeriStatus(ByVal state As Object)
        Try
            If tsS.enabled = True Then
                tsS.enabled = False
                tsS.tmr.Change(Threading.Timeout.Infinite, Threading.Timeout.Infinite)
            End If
            IntervalPrijatelja += 1
            ' Tick 1 sees 0, queries and sets 1; ticks 2 to 24 count up to 24, which wraps to 0,
            ' so tick 25 queries again.
            If provjeraStatusaInterval = 0 Then
                provjeraStatusaInterval += 1
                If provjeraStatusaInterval >= 24 Then provjeraStatusaInterval = 0

                Dim cc = New CloudCommonClient
                cc.Endpoint.Address = New ServiceModel.EndpointAddress(GetManagementURI("CloudCommon"))
                Dim Verzija As String = String.Empty

                ' Thread.Name can be set only once, hence the check. CallClient is given the
                ' status name itself, because a pool thread may carry another name.
                If Threading.Thread.CurrentThread.Name = Nothing Then Threading.Thread.CurrentThread.Name = "OnLineCheck"

                Try
                    Verzija = cc.CloudStatus
                    cc.Close()
                    ' The counter is sent before its reset, e.g. 1, 25, 49, then it returns to 0.
                    CallClient("OnLineCheck", Verzija, IntervalPrijatelja.ToString)
                    If IntervalPrijatelja >= 30 Then IntervalPrijatelja = 0
                Catch ex As Exception
                    cc.Abort()
                    IntervalPrijatelja = 0
                    provjeraStatusaInterval = 0
                    CallClient("OnLineCheck", "0.0.0.0", "")
                End Try
            Else
                provjeraStatusaInterval += 1
                If provjeraStatusaInterval >= 24 Then provjeraStatusaInterval = 0
            End If


        Catch ex As Exception
        Finally
            ' Re-arms only what this callback disarmed; errors are swallowed above, so the timer
            ' keeps running.
            If Not tsS.enabled = True Then
                tsS.tmr.Change(gSekundi, gSekundi2)
                tsS.enabled = True
            End If
        End Try
    End Sub
    Private Sub PokreniSat(ByVal state As Object)
        Try
            If ts.enabled = True Then
                ts.enabled = False
                ts.tmr.Change(Threading.Timeout.Infinite, Threading.Timeout.Infinite)
            End If

            Dim Vrijeme As String

            Vrijeme = FormatDateTime(Now, DateFormat.LongTime)
            CallClient("Sat", Vrijeme, "")
        Catch ex As Exception
        Finally
            If Not ts.enabled = True Then
                ts.tmr.Change(gSekundi, gSekundi)
                ts.enabled = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' For OnLineCheck the arguments are swapped, so the form gets the counter first and the
    ''' version second. Invoke blocks the timer thread until the UI thread has run the delegate, and
    ''' any error is ignored.
    ''' </summary>
    Private Sub CallClient(ThreadName As String, Message As String, Message2 As String)
        Try
            Select Case ThreadName
                Case "Sat"
                    _clientApp.Invoke(_callClientSat, New Object() {Message, Message2})
                Case "OnLineCheck"
                    _clientApp.Invoke(_callClientOnLine, New Object() {Message2, Message})
                Case Else
                    _clientApp.Invoke(_callClientOnLine, New Object() {"END", Message})
            End Select
        Catch ex As Exception
        End Try
        Threading.Thread.Sleep(1)
    End Sub
End Class
