''' <summary>
''' Immutable, serializable pair of message text and sender name returned by IServer.Receive; the
''' constructor sets both values once, and the properties only read them.
''' </summary>
<Serializable> Public Class PrimljenaPoruka
    Private m_message As String
    Private m_from As String

    Public Sub New(ByVal message As String, ByVal od As String)
        Me.m_message = message
        Me.m_from = od
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return Me.m_message
        End Get
    End Property

    Public ReadOnly Property From() As String
        Get
            Return Me.m_from
        End Get
    End Property
    End Class
