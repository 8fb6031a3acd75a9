' Holds a TimerState (a timer plus an enabled flag), delegate types for handing a DevExpress
' AlertInfo or two strings to a form, and two interval values, 1000 and 180000.
Imports System.Net.Http
Imports System.Threading

Public Class classPorukice
    Dim ts As New TimerState

    Public Class TimerState
        Public counter As Integer = 0
        Public tmr As Threading.Timer = Nothing
        Public enabled As Boolean = False
    End Class

    Private Delegate Sub CallClientPorukice(ByVal myInfo As DevExpress.XtraBars.Alerter.AlertInfo)
    Private Delegate Sub CallClientSat(ByVal Message As String, ByVal Message2 As String)
    Private _clientApp As System.Windows.Forms.Form
    Private _callClientSat As CallClientSat

    Dim gSekundi As Long = 1000
    Dim gSekundi2 As Long = 180000

End Class
