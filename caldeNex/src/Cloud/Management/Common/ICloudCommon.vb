' Declares a WCF service contract that a client proxy or channel calls over the wire. Each
' operation appears once as a blocking method and again as a Begin/End pair for the asynchronous
' pattern. Begin shares its Action and ReplyAction with the blocking twin, so both send the same
' message and the service sees one operation. End takes the IAsyncResult from Begin and yields the
' reply. Replies are strings or DataSets, and the last operation is one-way.
Option Strict On
Option Explicit On


Namespace Cloud.Management.Common
    
    ''' <summary>
    ''' ConfigurationName is the name a client endpoint's contract setting must use to bind to this
    ''' interface, so renaming it breaks configuration lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Cloud.Management.Common.ICloudCommon")>  _
    Public Interface ICloudCommon
        
        ''' <summary>
        ''' Takes no parameters; the reply carries a single string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudCommon/CloudStatus", ReplyAction:="http://tempuri.org/ICloudCommon/CloudStatusResponse")>  _
        Function CloudStatus() As String
        
        ''' <summary>
        ''' AsyncPattern marks this as the start of the same operation as the blocking CloudStatus,
        ''' since Action and ReplyAction match; the callback fires when the reply arrives, and
        ''' asyncState is handed back through the IAsyncResult.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/CloudStatus", ReplyAction:="http://tempuri.org/ICloudCommon/CloudStatusResponse")>  _
        Function BeginCloudStatus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Has no attribute of its own; WCF pairs it with its Begin method by name, and it must
        ''' receive the IAsyncResult from that Begin call to return the string or rethrow a fault.
        ''' </summary>
        Function EndCloudStatus(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' The DataSet is serialized into the reply with its schema, so the caller gets a
        ''' disconnected copy of the tables.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudCommon/SpisakPrijatelja", ReplyAction:="http://tempuri.org/ICloudCommon/SpisakPrijateljaResponse")>  _
        Function SpisakPrijatelja(ByVal ZaKorisnika As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/SpisakPrijatelja", ReplyAction:="http://tempuri.org/ICloudCommon/SpisakPrijateljaResponse")>  _
        Function BeginSpisakPrijatelja(ByVal ZaKorisnika As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSpisakPrijatelja(ByVal result As System.IAsyncResult) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjev", ReplyAction:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjevResponse")>  _
        Function TraziPrijateljeZahtjev(ByVal searchUserName As String, ByVal searchEmail As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjev", ReplyAction:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjevResponse")>  _
        Function BeginTraziPrijateljeZahtjev(ByVal searchUserName As String, ByVal searchEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndTraziPrijateljeZahtjev(ByVal result As System.IAsyncResult) As System.Data.DataSet
        
        ''' <summary>
        ''' One side is identified by a string and the other by a Guid, so callers must hold the
        ''' Guid form of the target before sending.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudCommon/PosaljiRequest", ReplyAction:="http://tempuri.org/ICloudCommon/PosaljiRequestResponse")>  _
        Function PosaljiRequest(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/PosaljiRequest", ReplyAction:="http://tempuri.org/ICloudCommon/PosaljiRequestResponse")>  _
        Function BeginPosaljiRequest(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndPosaljiRequest(ByVal result As System.IAsyncResult) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjeva", ReplyAction:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjevaResponse")>  _
        Function Prijatelji_ListaNovihZahtjeva(ByVal zaKorisnika As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjeva", ReplyAction:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjevaResponse")>  _
        Function BeginPrijatelji_ListaNovihZahtjeva(ByVal zaKorisnika As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndPrijatelji_ListaNovihZahtjeva(ByVal result As System.IAsyncResult) As System.Data.DataSet
        
        ''' <summary>
        ''' IsOneWay means no ReplyAction and a Sub signature: the call returns once the message is
        ''' sent, and nothing, not even a service fault, comes back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(IsOneWay:=true, Action:="http://tempuri.org/ICloudCommon/Prijatelji_PrihvatiOdbijZahtjev")>  _
        Sub Prijatelji_PrihvatiOdbijZahtjev(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String)
        
        <System.ServiceModel.OperationContractAttribute(IsOneWay:=true, AsyncPattern:=true, Action:="http://tempuri.org/ICloudCommon/Prijatelji_PrihvatiOdbijZahtjev")>  _
        Function BeginPrijatelji_PrihvatiOdbijZahtjev(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Still has to be called to complete the one-way send started by its Begin method, though
        ''' it returns nothing.
        ''' </summary>
        Sub EndPrijatelji_PrihvatiOdbijZahtjev(ByVal result As System.IAsyncResult)
    End Interface
End Namespace
