''' <summary>
''' Serializable, mutable record of one contact: a username, a display name and a Byte category. The
''' constructor fills all three, and each property reads or replaces its backing field without any
''' check.
''' </summary>
<Serializable> Public Class clsKontakti

    Private _kontakt As String
    Private _kontaktImePrezime As String
    Private _vrstaPrijatelja As Byte

    Public Property KontaktUserName() As String
        Get
            Return Me._kontakt
        End Get
        Set(ByVal value As String)
            Me._kontakt = value
        End Set
    End Property

    Public Property KontaktImePrezime() As String
        Get
            Return Me._kontaktImePrezime
        End Get
        Set(ByVal value As String)
            Me._kontaktImePrezime = value
        End Set
    End Property

    ''' <summary>
    ''' As a Byte, VrstaPrijatelja holds only 0 to 255, and this class gives those values no
    ''' meaning.
    ''' </summary>
    Public Property VrstaPrijatelja() As Byte
        Get
            Return Me._vrstaPrijatelja
        End Get
        Set(ByVal value As Byte)
            Me._vrstaPrijatelja = value
        End Set
    End Property

    Public Sub New(ByVal userKontakt As String, ByVal kontaktIme As String, ByVal vrstaPr As Byte)
        Me._kontakt = userKontakt
        Me._kontaktImePrezime = kontaktIme
        Me._vrstaPrijatelja = vrstaPr
    End Sub
    End Class
