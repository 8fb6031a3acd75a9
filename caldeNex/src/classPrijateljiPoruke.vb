' Calls the cloud service's Prijatelji_ListaNovihZahtjeva for a user, with the global gUserName
' and gPassword credentials, and hands the returned DataSet to MainForm.DonesiListuNovihZahtjeva
' on the UI thread. The constructor sets that delegate only when Akcija is "NoviZahtjevi";
' otherwise it stays Nothing.
Imports System.ServiceModel

Public Class classPrijateljiPoruke
    Private _CallClientPrijatelji As CallClientPrijatelji
    Private _clientApp As System.Windows.Forms.Form
    Private Delegate Sub CallClientPrijatelji(ByVal Message As String, ByVal xDS As Data.DataSet)


    Public Sub New(ByVal forma As MainForm, ByVal Akcija As String)
        _clientApp = forma
        If Akcija = "NoviZahtjevi" Then
            _CallClientPrijatelji = AddressOf forma.DonesiListuNovihZahtjeva
        End If
    End Sub

    Public Sub PogledajImaLiNovihZahtjeva(ZaUserName As String)
        Dim cs As New caldeNex.Cloud.Management.Common.CloudCommonClient()
        cs.ClientCredentials.UserName.UserName = gUserName
        cs.ClientCredentials.UserName.Password = gPassword
        cs.Endpoint.Address = New EndpointAddress(GetManagementURI("CloudCommon"))

        Dim localList As New Data.DataSet("Prijatelji")
        Dim Message As String = String.Empty

        Try
            localList = cs.Prijatelji_ListaNovihZahtjeva(ZaUserName)
            cs.Close()
        Catch ex As Exception
            ' On any failure the proxy is aborted, and the empty DataSet named Prijatelji is still
            ' passed to the form.
            cs.Abort()
        End Try

        ' Invoke blocks until the form's handler returns; Message is always empty.
        _clientApp.Invoke(_CallClientPrijatelji, Message, localList)

    End Sub


End Class
