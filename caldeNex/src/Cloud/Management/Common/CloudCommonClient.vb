' Wraps a WCF service contract in a client proxy that offers each of its six operations in three
' forms: a blocking call, a Begin/End pair that forwards straight to the channel, and an
' event-based Async method with a matching Completed event. The event-based path hands three
' private callbacks to ClientBase.InvokeAsync. The OnBegin method unpacks an Object array of
' arguments and calls Begin, the OnEnd method calls End and boxes any return value into an Object
' array, and the On…Completed method turns the base class's completion args into the typed
' Completed event. The argument array built in each Async method and the indices read back in its
' OnBegin method must keep the same order.
Namespace Cloud.Management.Common

    ''' <summary>
    ''' The debugger steps over these methods. ClientBase owns the channel and its open, close and
    ''' abort lifetime, while implementing the contract here lets this client be passed anywhere the
    ''' interface is expected.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CloudCommonClient
        Inherits System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon)
        Implements caldeNex.Cloud.Management.Common.ICloudCommon

        ''' <summary>
        ''' Each operation has three delegate fields for begin, end and completed. They start as
        ''' Nothing, the operation's Async method fills them on its first call, and later calls on
        ''' this instance reuse them.
        ''' </summary>
        Private onBeginCloudStatusDelegate As BeginOperationDelegate

        Private onEndCloudStatusDelegate As EndOperationDelegate

        ''' <summary>
        ''' The SendOrPostCallback type lets the base class post the completion through the
        ''' synchronization context captured when InvokeAsync starts, so in a UI application the
        ''' Completed event is raised on the thread that made the call.
        ''' </summary>
        Private onCloudStatusCompletedDelegate As System.Threading.SendOrPostCallback

        Private onBeginSpisakPrijateljaDelegate As BeginOperationDelegate

        Private onEndSpisakPrijateljaDelegate As EndOperationDelegate

        Private onSpisakPrijateljaCompletedDelegate As System.Threading.SendOrPostCallback

        Private onBeginTraziPrijateljeZahtjevDelegate As BeginOperationDelegate

        Private onEndTraziPrijateljeZahtjevDelegate As EndOperationDelegate

        Private onTraziPrijateljeZahtjevCompletedDelegate As System.Threading.SendOrPostCallback

        Private onBeginPosaljiRequestDelegate As BeginOperationDelegate

        Private onEndPosaljiRequestDelegate As EndOperationDelegate

        Private onPosaljiRequestCompletedDelegate As System.Threading.SendOrPostCallback

        Private onBeginPrijatelji_ListaNovihZahtjevaDelegate As BeginOperationDelegate

        Private onEndPrijatelji_ListaNovihZahtjevaDelegate As EndOperationDelegate

        Private onPrijatelji_ListaNovihZahtjevaCompletedDelegate As System.Threading.SendOrPostCallback

        Private onBeginPrijatelji_PrihvatiOdbijZahtjevDelegate As BeginOperationDelegate

        Private onEndPrijatelji_PrihvatiOdbijZahtjevDelegate As EndOperationDelegate

        Private onPrijatelji_PrihvatiOdbijZahtjevCompletedDelegate As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Uses the client endpoint configured for this contract in the application configuration;
        ''' if none or more than one matches, the base class throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Selects a named endpoint element from configuration and takes both binding and address
        ''' from it.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Keeps the named endpoint's binding and behaviours but replaces its address with the
        ''' given URI string, which must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Same as the previous overload, but the EndpointAddress object can also carry identity
        ''' and address headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Needs no configuration file entry at all, because binding and address both come from
        ''' code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Each Completed event is raised once per Async call and carries the outcome, the error
        ''' and the caller's userState. A handler should check Error and Cancelled before it reads
        ''' the result.
        ''' </summary>
        Public Event CloudStatusCompleted As System.EventHandler(Of CloudStatusCompletedEventArgs)

        Public Event SpisakPrijateljaCompleted As System.EventHandler(Of SpisakPrijateljaCompletedEventArgs)

        Public Event TraziPrijateljeZahtjevCompleted As System.EventHandler(Of TraziPrijateljeZahtjevCompletedEventArgs)

        Public Event PosaljiRequestCompleted As System.EventHandler(Of PosaljiRequestCompletedEventArgs)

        Public Event Prijatelji_ListaNovihZahtjevaCompleted As System.EventHandler(Of Prijatelji_ListaNovihZahtjevaCompletedEventArgs)

        ''' <summary>
        ''' This operation returns nothing, so its event uses the plain AsyncCompletedEventArgs,
        ''' which holds only error, cancellation flag and userState.
        ''' </summary>
        Public Event Prijatelji_PrihvatiOdbijZahtjevCompleted As System.EventHandler(Of System.ComponentModel.AsyncCompletedEventArgs)

        ''' <summary>
        ''' Blocking call: it sends the request over the channel the base class creates on first use
        ''' and waits for the string reply. A service fault or communication failure surfaces here
        ''' as an exception.
        ''' </summary>
        Public Function CloudStatus() As String Implements caldeNex.Cloud.Management.Common.ICloudCommon.CloudStatus
            Return MyBase.Channel.CloudStatus
        End Function

        ''' <summary>
        ''' Starts the call without blocking. The callback runs when the reply arrives, and the
        ''' returned IAsyncResult must later be passed to EndCloudStatus. The Advanced attribute
        ''' keeps the method out of default IntelliSense lists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginCloudStatus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginCloudStatus
            Return MyBase.Channel.BeginCloudStatus(callback, asyncState)
        End Function

        ''' <summary>
        ''' Takes the IAsyncResult from BeginCloudStatus, blocks if the reply has not arrived yet,
        ''' and rethrows any failure of the call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndCloudStatus(ByVal result As System.IAsyncResult) As String Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndCloudStatus
            Return MyBase.Channel.EndCloudStatus(result)
        End Function

        ''' <summary>
        ''' Begin callback for InvokeAsync. This operation takes no arguments, so inValues, which is
        ''' Nothing here, is ignored.
        ''' </summary>
        Private Function OnBeginCloudStatus(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginCloudStatus(callback, asyncState)
        End Function

        ''' <summary>
        ''' End callback: the string goes into a one-element array that the base class passes on as
        ''' Results, so Results(0) holds the reply. If EndCloudStatus throws, the base class stores
        ''' the exception as the Error of the completion args instead of letting it escape.
        ''' </summary>
        Private Function OnEndCloudStatus(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndCloudStatus(result)
            Return New Object() {retVal}
        End Function

        Private Sub OnCloudStatusCompleted(ByVal state As Object)
            ' Reads the hidden backing field of the event, so no args object is built when there
            ' are no subscribers.
            If (Not (Me.CloudStatusCompletedEvent) Is Nothing) Then
                ' The state posted by the base class is its own completion args, holding Results,
                ' Error, Cancelled and UserState.
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                ' The Results array from OnEndCloudStatus goes unchanged into the typed args; on
                ' failure Error is set and no result array was produced.
                RaiseEvent CloudStatusCompleted(Me, New CloudStatusCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Passes Nothing as userState, so handlers cannot tell several overlapping calls made
        ''' through this overload apart.
        ''' </summary>
        Public Overloads Sub CloudStatusAsync()
            Me.CloudStatusAsync(Nothing)
        End Sub

        ''' <summary>
        ''' userState is returned unchanged as the event's UserState, which lets a handler match
        ''' each completion to the call that started it.
        ''' </summary>
        Public Overloads Sub CloudStatusAsync(ByVal userState As Object)
            If (Me.onBeginCloudStatusDelegate Is Nothing) Then
                Me.onBeginCloudStatusDelegate = AddressOf Me.OnBeginCloudStatus
            End If
            If (Me.onEndCloudStatusDelegate Is Nothing) Then
                Me.onEndCloudStatusDelegate = AddressOf Me.OnEndCloudStatus
            End If
            If (Me.onCloudStatusCompletedDelegate Is Nothing) Then
                Me.onCloudStatusCompletedDelegate = AddressOf Me.OnCloudStatusCompleted
            End If
            ' Passes Nothing as the argument array because CloudStatus has no parameters. This
            ' method returns before the reply, and the outcome arrives only through
            ' CloudStatusCompleted.
            MyBase.InvokeAsync(Me.onBeginCloudStatusDelegate, Nothing, Me.onEndCloudStatusDelegate, Me.onCloudStatusCompletedDelegate, userState)
        End Sub

        ''' <summary>
        ''' Blocking call that sends one string and returns a DataSet read from the reply; its
        ''' tables and columns are whatever the service sends.
        ''' </summary>
        Public Function SpisakPrijatelja(ByVal ZaKorisnika As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.SpisakPrijatelja
            Return MyBase.Channel.SpisakPrijatelja(ZaKorisnika)
        End Function

        ''' <summary>
        ''' APM form of the same call; the IAsyncResult it returns is the one EndSpisakPrijatelja
        ''' expects.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginSpisakPrijatelja(ByVal ZaKorisnika As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginSpisakPrijatelja
            Return MyBase.Channel.BeginSpisakPrijatelja(ZaKorisnika, callback, asyncState)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndSpisakPrijatelja(ByVal result As System.IAsyncResult) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndSpisakPrijatelja
            Return MyBase.Channel.EndSpisakPrijatelja(result)
        End Function

        ''' <summary>
        ''' inValues is the array built in SpisakPrijateljaAsync, whose only element, at index 0, is
        ''' the ZaKorisnika string.
        ''' </summary>
        Private Function OnBeginSpisakPrijatelja(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim ZaKorisnika As String = CType(inValues(0),String)
            Return Me.BeginSpisakPrijatelja(ZaKorisnika, callback, asyncState)
        End Function

        ''' <summary>
        ''' If the call succeeds, Results(0) of the completion args is this DataSet; if End throws,
        ''' no array is built and the failure goes to Error.
        ''' </summary>
        Private Function OnEndSpisakPrijatelja(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As System.Data.DataSet = Me.EndSpisakPrijatelja(result)
            Return New Object() {retVal}
        End Function

        Private Sub OnSpisakPrijateljaCompleted(ByVal state As Object)
            If (Not (Me.SpisakPrijateljaCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                RaiseEvent SpisakPrijateljaCompleted(Me, New SpisakPrijateljaCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SpisakPrijateljaAsync(ByVal ZaKorisnika As String)
            Me.SpisakPrijateljaAsync(ZaKorisnika, Nothing)
        End Sub

        Public Overloads Sub SpisakPrijateljaAsync(ByVal ZaKorisnika As String, ByVal userState As Object)
            If (Me.onBeginSpisakPrijateljaDelegate Is Nothing) Then
                Me.onBeginSpisakPrijateljaDelegate = AddressOf Me.OnBeginSpisakPrijatelja
            End If
            If (Me.onEndSpisakPrijateljaDelegate Is Nothing) Then
                Me.onEndSpisakPrijateljaDelegate = AddressOf Me.OnEndSpisakPrijatelja
            End If
            If (Me.onSpisakPrijateljaCompletedDelegate Is Nothing) Then
                Me.onSpisakPrijateljaCompletedDelegate = AddressOf Me.OnSpisakPrijateljaCompleted
            End If
            ' Packs the single argument into an array so the base class can carry it to
            ' OnBeginSpisakPrijatelja when it starts the call.
            MyBase.InvokeAsync(Me.onBeginSpisakPrijateljaDelegate, New Object() {ZaKorisnika}, Me.onEndSpisakPrijateljaDelegate, Me.onSpisakPrijateljaCompletedDelegate, userState)
        End Sub

        ''' <summary>
        ''' Both strings are sent as given; nothing on this side trims or validates them, and
        ''' Nothing is passed through.
        ''' </summary>
        Public Function TraziPrijateljeZahtjev(ByVal searchUserName As String, ByVal searchEmail As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.TraziPrijateljeZahtjev
            Return MyBase.Channel.TraziPrijateljeZahtjev(searchUserName, searchEmail)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginTraziPrijateljeZahtjev(ByVal searchUserName As String, ByVal searchEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginTraziPrijateljeZahtjev
            Return MyBase.Channel.BeginTraziPrijateljeZahtjev(searchUserName, searchEmail, callback, asyncState)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndTraziPrijateljeZahtjev(ByVal result As System.IAsyncResult) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndTraziPrijateljeZahtjev
            Return MyBase.Channel.EndTraziPrijateljeZahtjev(result)
        End Function

        ''' <summary>
        ''' Index order must match TraziPrijateljeZahtjevAsync, with searchUserName at 0 and
        ''' searchEmail at 1. Both are strings, so swapping one side would silently swap the two
        ''' search values without any cast error.
        ''' </summary>
        Private Function OnBeginTraziPrijateljeZahtjev(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim searchUserName As String = CType(inValues(0),String)
            Dim searchEmail As String = CType(inValues(1),String)
            Return Me.BeginTraziPrijateljeZahtjev(searchUserName, searchEmail, callback, asyncState)
        End Function

        Private Function OnEndTraziPrijateljeZahtjev(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As System.Data.DataSet = Me.EndTraziPrijateljeZahtjev(result)
            Return New Object() {retVal}
        End Function

        ''' <summary>
        ''' The cast and raise only happen when a handler is attached, as with every operation here.
        ''' </summary>
        Private Sub OnTraziPrijateljeZahtjevCompleted(ByVal state As Object)
            If (Not (Me.TraziPrijateljeZahtjevCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                RaiseEvent TraziPrijateljeZahtjevCompleted(Me, New TraziPrijateljeZahtjevCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub TraziPrijateljeZahtjevAsync(ByVal searchUserName As String, ByVal searchEmail As String)
            Me.TraziPrijateljeZahtjevAsync(searchUserName, searchEmail, Nothing)
        End Sub

        Public Overloads Sub TraziPrijateljeZahtjevAsync(ByVal searchUserName As String, ByVal searchEmail As String, ByVal userState As Object)
            If (Me.onBeginTraziPrijateljeZahtjevDelegate Is Nothing) Then
                Me.onBeginTraziPrijateljeZahtjevDelegate = AddressOf Me.OnBeginTraziPrijateljeZahtjev
            End If
            If (Me.onEndTraziPrijateljeZahtjevDelegate Is Nothing) Then
                Me.onEndTraziPrijateljeZahtjevDelegate = AddressOf Me.OnEndTraziPrijateljeZahtjev
            End If
            If (Me.onTraziPrijateljeZahtjevCompletedDelegate Is Nothing) Then
                Me.onTraziPrijateljeZahtjevCompletedDelegate = AddressOf Me.OnTraziPrijateljeZahtjevCompleted
            End If
            ' The array order here fixes the indices that OnBeginTraziPrijateljeZahtjev reads.
            MyBase.InvokeAsync(Me.onBeginTraziPrijateljeZahtjevDelegate, New Object() {searchUserName, searchEmail}, Me.onEndTraziPrijateljeZahtjevDelegate, Me.onTraziPrijateljeZahtjevCompletedDelegate, userState)
        End Sub

        ''' <summary>
        ''' Sends a string and a Guid and returns the service's string reply.
        ''' </summary>
        Public Function PosaljiRequest(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid) As String Implements caldeNex.Cloud.Management.Common.ICloudCommon.PosaljiRequest
            Return MyBase.Channel.PosaljiRequest(OdKorisnika, ZaKorisnikaGuid)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginPosaljiRequest(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginPosaljiRequest
            Return MyBase.Channel.BeginPosaljiRequest(OdKorisnika, ZaKorisnikaGuid, callback, asyncState)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndPosaljiRequest(ByVal result As System.IAsyncResult) As String Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndPosaljiRequest
            Return MyBase.Channel.EndPosaljiRequest(result)
        End Function

        ''' <summary>
        ''' Unpacks the array from PosaljiRequestAsync: OdKorisnika at index 0 and the boxed Guid at
        ''' index 1.
        ''' </summary>
        Private Function OnBeginPosaljiRequest(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim OdKorisnika As String = CType(inValues(0),String)
            ' The Guid travels boxed in the Object array and is unboxed here, so index 1 must
            ' really hold a Guid or the cast throws.
            Dim ZaKorisnikaGuid As System.Guid = CType(inValues(1),System.Guid)
            Return Me.BeginPosaljiRequest(OdKorisnika, ZaKorisnikaGuid, callback, asyncState)
        End Function

        ''' <summary>
        ''' The string reply becomes Results(0) for PosaljiRequestCompletedEventArgs.
        ''' </summary>
        Private Function OnEndPosaljiRequest(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As String = Me.EndPosaljiRequest(result)
            Return New Object() {retVal}
        End Function

        Private Sub OnPosaljiRequestCompleted(ByVal state As Object)
            If (Not (Me.PosaljiRequestCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                RaiseEvent PosaljiRequestCompleted(Me, New PosaljiRequestCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PosaljiRequestAsync(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid)
            Me.PosaljiRequestAsync(OdKorisnika, ZaKorisnikaGuid, Nothing)
        End Sub

        Public Overloads Sub PosaljiRequestAsync(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid, ByVal userState As Object)
            If (Me.onBeginPosaljiRequestDelegate Is Nothing) Then
                Me.onBeginPosaljiRequestDelegate = AddressOf Me.OnBeginPosaljiRequest
            End If
            If (Me.onEndPosaljiRequestDelegate Is Nothing) Then
                Me.onEndPosaljiRequestDelegate = AddressOf Me.OnEndPosaljiRequest
            End If
            If (Me.onPosaljiRequestCompletedDelegate Is Nothing) Then
                Me.onPosaljiRequestCompletedDelegate = AddressOf Me.OnPosaljiRequestCompleted
            End If
            ' Boxes ZaKorisnikaGuid into the array in second position to match the reads in
            ' OnBeginPosaljiRequest.
            MyBase.InvokeAsync(Me.onBeginPosaljiRequestDelegate, New Object() {OdKorisnika, ZaKorisnikaGuid}, Me.onEndPosaljiRequestDelegate, Me.onPosaljiRequestCompletedDelegate, userState)
        End Sub

        ''' <summary>
        ''' Same pattern as SpisakPrijatelja: one string in and a DataSet out.
        ''' </summary>
        Public Function Prijatelji_ListaNovihZahtjeva(ByVal zaKorisnika As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.Prijatelji_ListaNovihZahtjeva
            Return MyBase.Channel.Prijatelji_ListaNovihZahtjeva(zaKorisnika)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginPrijatelji_ListaNovihZahtjeva(ByVal zaKorisnika As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginPrijatelji_ListaNovihZahtjeva
            Return MyBase.Channel.BeginPrijatelji_ListaNovihZahtjeva(zaKorisnika, callback, asyncState)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndPrijatelji_ListaNovihZahtjeva(ByVal result As System.IAsyncResult) As System.Data.DataSet Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndPrijatelji_ListaNovihZahtjeva
            Return MyBase.Channel.EndPrijatelji_ListaNovihZahtjeva(result)
        End Function

        ''' <summary>
        ''' Index 0 is the only argument put into the array by Prijatelji_ListaNovihZahtjevaAsync.
        ''' </summary>
        Private Function OnBeginPrijatelji_ListaNovihZahtjeva(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim zaKorisnika As String = CType(inValues(0),String)
            Return Me.BeginPrijatelji_ListaNovihZahtjeva(zaKorisnika, callback, asyncState)
        End Function

        ''' <summary>
        ''' Results(0) of the completion args holds this DataSet on success.
        ''' </summary>
        Private Function OnEndPrijatelji_ListaNovihZahtjeva(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As System.Data.DataSet = Me.EndPrijatelji_ListaNovihZahtjeva(result)
            Return New Object() {retVal}
        End Function

        Private Sub OnPrijatelji_ListaNovihZahtjevaCompleted(ByVal state As Object)
            If (Not (Me.Prijatelji_ListaNovihZahtjevaCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                RaiseEvent Prijatelji_ListaNovihZahtjevaCompleted(Me, New Prijatelji_ListaNovihZahtjevaCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Prijatelji_ListaNovihZahtjevaAsync(ByVal zaKorisnika As String)
            Me.Prijatelji_ListaNovihZahtjevaAsync(zaKorisnika, Nothing)
        End Sub

        Public Overloads Sub Prijatelji_ListaNovihZahtjevaAsync(ByVal zaKorisnika As String, ByVal userState As Object)
            If (Me.onBeginPrijatelji_ListaNovihZahtjevaDelegate Is Nothing) Then
                Me.onBeginPrijatelji_ListaNovihZahtjevaDelegate = AddressOf Me.OnBeginPrijatelji_ListaNovihZahtjeva
            End If
            If (Me.onEndPrijatelji_ListaNovihZahtjevaDelegate Is Nothing) Then
                Me.onEndPrijatelji_ListaNovihZahtjevaDelegate = AddressOf Me.OnEndPrijatelji_ListaNovihZahtjeva
            End If
            If (Me.onPrijatelji_ListaNovihZahtjevaCompletedDelegate Is Nothing) Then
                Me.onPrijatelji_ListaNovihZahtjevaCompletedDelegate = AddressOf Me.OnPrijatelji_ListaNovihZahtjevaCompleted
            End If
            ' Starts the call with the single-element argument array; the outcome arrives only
            ' through Prijatelji_ListaNovihZahtjevaCompleted.
            MyBase.InvokeAsync(Me.onBeginPrijatelji_ListaNovihZahtjevaDelegate, New Object() {zaKorisnika}, Me.onEndPrijatelji_ListaNovihZahtjevaDelegate, Me.onPrijatelji_ListaNovihZahtjevaCompletedDelegate, userState)
        End Sub

        ''' <summary>
        ''' Returns no value to the caller. Vrsta is a Byte, so only values from 0 to 255 can be
        ''' sent.
        ''' </summary>
        Public Sub Prijatelji_PrihvatiOdbijZahtjev(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String) Implements caldeNex.Cloud.Management.Common.ICloudCommon.Prijatelji_PrihvatiOdbijZahtjev
            MyBase.Channel.Prijatelji_PrihvatiOdbijZahtjev(ZahtjevID, Vrsta, Username, kontaktUsername)
        End Sub

        ''' <summary>
        ''' Begin half of the pair; its IAsyncResult must be handed to
        ''' EndPrijatelji_PrihvatiOdbijZahtjev to finish the call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginPrijatelji_PrihvatiOdbijZahtjev(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements caldeNex.Cloud.Management.Common.ICloudCommon.BeginPrijatelji_PrihvatiOdbijZahtjev
            Return MyBase.Channel.BeginPrijatelji_PrihvatiOdbijZahtjev(ZahtjevID, Vrsta, Username, kontaktUsername, callback, asyncState)
        End Function

        ''' <summary>
        ''' Called only to complete the call; it returns nothing but still rethrows any failure of
        ''' the operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Sub EndPrijatelji_PrihvatiOdbijZahtjev(ByVal result As System.IAsyncResult) Implements caldeNex.Cloud.Management.Common.ICloudCommon.EndPrijatelji_PrihvatiOdbijZahtjev
            MyBase.Channel.EndPrijatelji_PrihvatiOdbijZahtjev(result)
        End Sub

        ''' <summary>
        ''' Reads four values in the order Prijatelji_PrihvatiOdbijZahtjevAsync stores them:
        ''' ZahtjevID, Vrsta, Username, kontaktUsername.
        ''' </summary>
        Private Function OnBeginPrijatelji_PrihvatiOdbijZahtjev(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' ZahtjevID and Vrsta arrive boxed as Integer and Byte and are converted back to those
            ' types here.
            Dim ZahtjevID As Integer = CType(inValues(0),Integer)
            Dim Vrsta As Byte = CType(inValues(1),Byte)
            Dim Username As String = CType(inValues(2),String)
            Dim kontaktUsername As String = CType(inValues(3),String)
            Return Me.BeginPrijatelji_PrihvatiOdbijZahtjev(ZahtjevID, Vrsta, Username, kontaktUsername, callback, asyncState)
        End Function

        ''' <summary>
        ''' Calls End only to finish the call and bring out any failure, which the base class then
        ''' records as Error.
        ''' </summary>
        Private Function OnEndPrijatelji_PrihvatiOdbijZahtjev(ByVal result As System.IAsyncResult) As Object()
            Me.EndPrijatelji_PrihvatiOdbijZahtjev(result)
            ' There is no return value, so Nothing is returned and the completion args carry no
            ' Results.
            Return Nothing
        End Function

        Private Sub OnPrijatelji_PrihvatiOdbijZahtjevCompleted(ByVal state As Object)
            If (Not (Me.Prijatelji_PrihvatiOdbijZahtjevCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Common.ICloudCommon).InvokeAsyncCompletedEventArgs)
                ' Builds the base AsyncCompletedEventArgs and drops e.Results, since the only
                ' outcomes to report are success, failure or cancellation.
                RaiseEvent Prijatelji_PrihvatiOdbijZahtjevCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(e.Error, e.Cancelled, e.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub Prijatelji_PrihvatiOdbijZahtjevAsync(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String)
            Me.Prijatelji_PrihvatiOdbijZahtjevAsync(ZahtjevID, Vrsta, Username, kontaktUsername, Nothing)
        End Sub

        Public Overloads Sub Prijatelji_PrihvatiOdbijZahtjevAsync(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String, ByVal userState As Object)
            If (Me.onBeginPrijatelji_PrihvatiOdbijZahtjevDelegate Is Nothing) Then
                Me.onBeginPrijatelji_PrihvatiOdbijZahtjevDelegate = AddressOf Me.OnBeginPrijatelji_PrihvatiOdbijZahtjev
            End If
            If (Me.onEndPrijatelji_PrihvatiOdbijZahtjevDelegate Is Nothing) Then
                Me.onEndPrijatelji_PrihvatiOdbijZahtjevDelegate = AddressOf Me.OnEndPrijatelji_PrihvatiOdbijZahtjev
            End If
            If (Me.onPrijatelji_PrihvatiOdbijZahtjevCompletedDelegate Is Nothing) Then
                Me.onPrijatelji_PrihvatiOdbijZahtjevCompletedDelegate = AddressOf Me.OnPrijatelji_PrihvatiOdbijZahtjevCompleted
            End If
            ' Boxes the Integer and Byte into the array in the order
            ' OnBeginPrijatelji_PrihvatiOdbijZahtjev reads them. A handler sees Error as Nothing
            ' when the call succeeds.
            MyBase.InvokeAsync(Me.onBeginPrijatelji_PrihvatiOdbijZahtjevDelegate, New Object() {ZahtjevID, Vrsta, Username, kontaktUsername}, Me.onEndPrijatelji_PrihvatiOdbijZahtjevDelegate, Me.onPrijatelji_PrihvatiOdbijZahtjevCompletedDelegate, userState)
        End Sub

    End Class

End Namespace
