Imports System.Net
Imports System.ServiceModel
Imports caldeNex.Cloud.Management.Common

''' <summary>
''' Cloud checks started by PokreniSveThreadove on background threads. Each hands its result to
''' the form on the UI thread through Invoke.
''' </summary>
Public Class clsCloudProvjere
    Private Delegate Sub CallClientStatus(ByVal Message As String, ByVal Verzija As String)
    Private Delegate Sub CallClientDataSet(ByVal Message As String, ByVal xDS As DataSet)

    Private _clientApp As MainForm

    Public Sub New(ByVal clientApp As MainForm)
        _clientApp = clientApp
    End Sub

    Public Sub PozoviCloudStatus()
        Dim Verzija As String
        Dim cc As New CloudCommonClient
        cc.Endpoint.Address = New EndpointAddress(GetManagementURI("CloudCommon"))
        Try
            Verzija = cc.CloudStatus
            cc.Close()
        Catch ex As Exception
            cc.Abort()
            ' CloudStatus reads "0.0.0.0" as off line and shows the text after "|".
            Verzija = "0.0.0.0|" & ex.Message
        End Try
        CallClient(New CallClientStatus(AddressOf _clientApp.CloudStatus), "END", Verzija)
    End Sub

    ''' <summary>
    ''' The list is a zipped XML on the download mirror. A failed attempt switches URISLIKICE to the
    ''' other mirror, for up to MAXBROJPOKUSAJAREKURZIJE attempts.
    ''' </summary>
    Public Sub PozoviPopisAplikacija()
        Dim sGreska As String = String.Empty
        For pokusaj As Integer = 1 To MAXBROJPOKUSAJAREKURZIJE
            Try
                Dim DS As DataSet = PreuzmiPopisAplikacija()
                CallClient(New CallClientDataSet(AddressOf _clientApp.PopisAplikacija), "END", DS)
                Exit Sub
            Catch ex As Exception
                sGreska = ex.Message
                If URISLIKICE = URISLIKICE_DEFAULT Then URISLIKICE = URISLIKICE_NAMECHEAP Else URISLIKICE = URISLIKICE_DEFAULT
            End Try
        Next
        CallClient(New CallClientDataSet(AddressOf _clientApp.PopisAplikacija), "ERROR " & sGreska, Nothing)
    End Sub

    ' No service delivers ads or RSS data: the browsers of those tabs show them.
    Public Sub PozoviReklame()
        CallClient(New CallClientDataSet(AddressOf _clientApp.ReklamniPanoLayout), "END", Nothing)
    End Sub

    Public Sub PozoviRSSFeed()
        CallClient(New CallClientDataSet(AddressOf _clientApp.RSSFeed), "END", Nothing)
    End Sub

    Friend Shared Function PreuzmiPopisAplikacija() As DataSet
        Using wc As New WebClient()
            Return UnZip_MemoryStream(New IO.MemoryStream(wc.DownloadData(URISLIKICE & "Aplikacije.zip")))
        End Using
    End Function

    Private Sub CallClient(ByVal d As [Delegate], ByVal Message As String, ByVal Podaci As Object)
        Try
            _clientApp.Invoke(d, New Object() {Message, Podaci})
        Catch ex As Exception
        End Try
    End Sub
End Class
