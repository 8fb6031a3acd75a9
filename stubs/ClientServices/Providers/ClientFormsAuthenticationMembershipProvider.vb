' Stands in for System.Web.ClientServices.Providers.ClientFormsAuthenticationMembershipProvider
' (client application services). Online it asks the sign-in service at serviceUri (form POST
' username=..&password=.. -> "true"/"false"; logout=<user> -> "true") and keeps a salted SHA-256
' hash of each user's last good password in LocalApplicationData/ClientServices, so that offline
' (ConnectivityStatus.IsOffline) the same user can sign in again. Only sign-in and sign-out work;
' the other members of MembershipProvider throw NotSupportedException.
Namespace System.Web.ClientServices.Providers
    Public Class ClientFormsAuthenticationMembershipProvider
        Inherits MembershipProvider

        Private serviceUri As String
        Private signedInUser As String = String.Empty

        ''' <summary>
        ''' Only serviceUri is taken from config. The real provider also reads attributes such as
        ''' credentialsProvider and savePasswordHashLocally; here they stay in config and have no
        ''' effect.
        ''' </summary>
        Public Overrides Sub Initialize(name As String, config As Specialized.NameValueCollection)
            If String.IsNullOrEmpty(name) Then name = "ClientFormsAuthenticationMembershipProvider"
            If config IsNot Nothing Then
                serviceUri = config("serviceUri")
                config.Remove("serviceUri")
            End If
            MyBase.Initialize(name, config)
        End Sub

        ''' <summary>
        ''' Empty strings are posted like any others here, whereas the real provider, given an empty
        ''' user name and password, asks its configured credentials provider for them.
        ''' </summary>
        Public Overrides Function ValidateUser(username As String, password As String) As Boolean
            If username Is Nothing Then username = String.Empty
            If password Is Nothing Then password = String.Empty
            Dim valid As Boolean
            If ConnectivityStatus.IsOffline Then
                valid = MatchesKeptHash(username, password)
            Else
                ' A WebException (service unreachable) goes to the caller.
                valid = Post("username=" & Uri.EscapeDataString(username) & "&password=" & Uri.EscapeDataString(password))
                ' The hash is always kept here; the real provider keeps it only when
                ' savePasswordHashLocally is on.
                If valid Then KeepHash(username, password)
            End If
            If valid Then
                signedInUser = username
                Thread.CurrentPrincipal = New ClientRolePrincipal(New ClientFormsIdentity(username, True))
            End If
            Return valid
        End Function

        Public Sub Logout()
            ' Online the service is told first; a WebException goes to the caller and the user stays signed in.
            If Not ConnectivityStatus.IsOffline Then Post("logout=" & Uri.EscapeDataString(signedInUser))
            signedInUser = String.Empty
            Thread.CurrentPrincipal = New GenericPrincipal(New GenericIdentity(String.Empty), New String() {})
        End Sub

        ''' <summary>
        ''' The real provider calls the ASP.NET authentication service's JSON Login and Logout
        ''' operations and keeps the cookie it returns. This stub posts a plain form and reads only
        ''' a true or false reply.
        ''' </summary>
        Private Function Post(body As String) As Boolean
            If String.IsNullOrEmpty(serviceUri) Then Throw New InvalidOperationException("serviceUri is not configured for " & Name & ".")
            Using client As New WebClient()
                client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                Return client.UploadString(serviceUri, "POST", body).Trim().Equals("true", StringComparison.OrdinalIgnoreCase)
            End Using
        End Function

        ' One file per user, named by the hash of the user name; it holds the salt and the salted hash.
        Private Shared Function HashFile(username As String) As String
            Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ClientServices")
            Return Path.Combine(folder, ToHex(HashBytes(Encoding.UTF8.GetBytes(username))) & ".hash")
        End Function

        Private Shared Sub KeepHash(username As String, password As String)
            Dim salt(15) As Byte
            Using rng As New RNGCryptoServiceProvider()
                rng.GetBytes(salt)
            End Using
            Dim file = HashFile(username)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllLines(file, {ToHex(salt), SaltedHash(salt, password)})
        End Sub

        Private Shared Function MatchesKeptHash(username As String, password As String) As Boolean
            Dim file = HashFile(username)
            If Not IO.File.Exists(file) Then Return False
            Dim lines = IO.File.ReadAllLines(file)
            If lines.Length < 2 Then Return False
            Return SaltedHash(FromHex(lines(0)), password) = lines(1)
        End Function

        Private Shared Function SaltedHash(salt As Byte(), password As String) As String
            Dim pwd = Encoding.UTF8.GetBytes(password)
            Dim data(salt.Length + pwd.Length - 1) As Byte
            salt.CopyTo(data, 0)
            pwd.CopyTo(data, salt.Length)
            Return ToHex(HashBytes(data))
        End Function

        Private Shared Function HashBytes(data As Byte()) As Byte()
            Using sha = SHA256.Create()
                Return sha.ComputeHash(data)
            End Using
        End Function

        Private Shared Function ToHex(data As Byte()) As String
            Return BitConverter.ToString(data).Replace("-", "")
        End Function

        Private Shared Function FromHex(text As String) As Byte()
            Dim data(text.Length \ 2 - 1) As Byte
            For i = 0 To data.Length - 1
                data(i) = Convert.ToByte(text.Substring(i * 2, 2), 16)
            Next
            Return data
        End Function

        ' Members MembershipProvider forces; the program does not use them.
        Public Overrides Property ApplicationName As String

        Public Overrides ReadOnly Property EnablePasswordReset As Boolean
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property EnablePasswordRetrieval As Boolean
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property MaxInvalidPasswordAttempts As Integer
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property MinRequiredNonAlphanumericCharacters As Integer
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property MinRequiredPasswordLength As Integer
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property PasswordAttemptWindow As Integer
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property PasswordFormat As MembershipPasswordFormat
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property PasswordStrengthRegularExpression As String
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property RequiresQuestionAndAnswer As Boolean
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides ReadOnly Property RequiresUniqueEmail As Boolean
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides Function ChangePassword(username As String, oldPassword As String, newPassword As String) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Function ChangePasswordQuestionAndAnswer(username As String, password As String, newPasswordQuestion As String, newPasswordAnswer As String) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Function CreateUser(username As String, password As String, email As String, passwordQuestion As String, passwordAnswer As String, isApproved As Boolean, providerUserKey As Object, ByRef status As MembershipCreateStatus) As MembershipUser
            Throw New NotSupportedException()
        End Function

        Public Overrides Function DeleteUser(username As String, deleteAllRelatedData As Boolean) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Function FindUsersByEmail(emailToMatch As String, pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
            Throw New NotSupportedException()
        End Function

        Public Overrides Function FindUsersByName(usernameToMatch As String, pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetAllUsers(pageIndex As Integer, pageSize As Integer, ByRef totalRecords As Integer) As MembershipUserCollection
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetNumberOfUsersOnline() As Integer
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetPassword(username As String, answer As String) As String
            Throw New NotSupportedException()
        End Function

        Public Overloads Overrides Function GetUser(username As String, userIsOnline As Boolean) As MembershipUser
            Throw New NotSupportedException()
        End Function

        Public Overloads Overrides Function GetUser(providerUserKey As Object, userIsOnline As Boolean) As MembershipUser
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetUserNameByEmail(email As String) As String
            Throw New NotSupportedException()
        End Function

        Public Overrides Function ResetPassword(username As String, answer As String) As String
            Throw New NotSupportedException()
        End Function

        Public Overrides Function UnlockUser(userName As String) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub UpdateUser(user As MembershipUser)
            Throw New NotSupportedException()
        End Sub
    End Class
End Namespace
