Namespace Cloud.Management.Common
    
    ''' <summary>
    ''' Completion arguments for the asynchronous CloudStatus call. The return value is carried in
    ''' results(0), next to the error, the cancel flag and the caller's state.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CloudStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the array reference as passed. Index 0 is the operation's return value.
        ''' </summary>
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<summary>
        'Remarks:
        'This property is not meant for direct use in application code.  Use the [Begin...] and [End...] methods for asynchrnously invoking
        'the 'CloudStatus' operation.
        '</summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call was cancelled or failed, so results(0) is never read in those
                ' cases. Check Cancelled and Error before reading Result.
                Me.RaiseExceptionIfNecessary
                ' A Nothing return value stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as above, for SpisakPrijatelja. The return value is a DataSet.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SpisakPrijateljaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<summary>
        'Remarks:
        'This property is not meant for direct use in application code.  Use the [Begin...] and [End...] methods for asynchrnously invoking
        'the 'SpisakPrijatelja' operation.
        '</summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing return passes through, so the DataSet and its tables may be absent.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern, for TraziPrijatelje_Zahtjev. The return value is a DataSet.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TraziPrijateljeZahtjevCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<summary>
        'Remarks:
        'This property is not meant for direct use in application code.  Use the [Begin...] and [End...] methods for asynchrnously invoking
        'the 'TraziPrijatelje_Zahtjev' operation.
        '</summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Same Nothing rule as the other DataSet results.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern, for PosaljiRequest. The return value is a String.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class PosaljiRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<summary>
        'Remarks:
        'This property is not meant for direct use in application code.  Use the [Begin...] and [End...] methods for asynchrnously invoking
        'the 'PosaljiRequest' operation.
        '</summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern, for Prijatelji_ListaNovihZahtjeva. The return value is a DataSet.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Prijatelji_ListaNovihZahtjevaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<summary>
        'Remarks:
        'This property is not meant for direct use in application code.  Use the [Begin...] and [End...] methods for asynchrnously invoking
        'the 'Prijatelji_ListaNovihZahtjeva' operation.
        '</summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
