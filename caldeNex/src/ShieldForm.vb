' Shows a modal prompt for an activation code when a sign-in comes from a location that has not
' been authorized before. The caller sets the user fields and `tipPoziva`, and registers a
' callback that receives the code once the user confirms. The form also lets the user ask the
' service to resend the code, at most once every two minutes, and that limit is tracked by a
' stopwatch that lives as long as the form.
Imports System.Net
Imports System.ServiceModel

Public Class ShieldForm
    ''' <summary>
    ''' Write-only, so the form can invoke the caller's handler but never exposes it back to other
    ''' code.
    ''' </summary>
    Public WriteOnly Property SetActCodeCallBack As SetActCode
        Set(ByVal value As SetActCode)
            _SetActCodeCallBack = value

        End Set
    End Property


    ''' <summary>
    ''' The caller must set these fields before showing the form: `Resursi` reads `MyJezik` and
    ''' `tipPoziva` on load, and the resend call uses `MyUserName` and `myPass` as service
    ''' credentials.
    ''' </summary>
    Friend MyJezik As String = ""
    Friend MyUserName As String = ""
    Friend myPass As String = ""
    Friend tipPoziva As Short
    ''' <summary>
    ''' Keeps the time since the last accepted resend request, and it keeps running between clicks
    ''' so that the two-minute gap can be measured.
    ''' </summary>
    Dim tim As New Stopwatch
    Private upozorenjeVrijeme As String
    Private odgovorServisa1 As String
    Private odgovorServisa2 As String
    Private odgovorServisa3 As String

    Private _SetActCodeCallBack As SetActCode

    ''' <summary>
    ''' Stops the resend timer when the form closes.
    ''' </summary>
    Private Sub ShieldForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If tim.IsRunning Then tim.Stop()
        If String.IsNullOrEmpty(myPass) Then lblPonoviEmail.Visible = False

    End Sub

    Private Sub ShieldForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Labels and messages must be filled in before the code box takes focus, because
        ' `lblPonoviEmail_Click` later shows the message strings that are stored here.
        Resursi()
        txtActCode.Focus()
        txtActCode.SelectAll()


    End Sub

    Private Sub Resursi()
        'Provjera jezika
        If MyJezik = "English" Then
            Me.Text = "lorneTra Cloud Shield "
            lblTIP.Text = "Lokacija s koje se pokušavate prijaviti nije nikada autorizirana. Na email vam je poslan Aktivacijski Kod kojeg morate unijeti u sljedećih 48 sati."
            lblActCode.Text = "Aktivacijski Kod:"

            btnCancel.Text = "Otkaži"
            btnOK.Text = "Nastavi"

            chkZapamtiLokaciju.Text = "Zapamti ovu lokaciju"
            lblPonoviEmail.Text = "Ukoliko niste dobili aktivacijski kod na e-mail kliknite ovdje"

            upozorenjeVrijeme = "Molimo sačekajte najmanje 2 minute prije nego ponovite zahtjev za novim aktivacijskim kodom!"
            odgovorServisa1 = "Novi aktivacijski kod je poslan na vašu email adresu. Molimo pričekajte nekoliko minuta da primite email."
            odgovorServisa2 = "Server nije u mogućnosti odrediti vašu trenutnu lokaciju te nije poslan novi email."
            odgovorServisa3 = "Server nije u mogućnosti da pošalje novi autorizacijski kod. Molimo pokušajte ponovo za nekoliko minuta."
        Else
            Me.Text = "lorneTra Cloud Shield "
            lblTIP.Text = "Location you are trying to log in from was never authorized. Authorization code is sent to your email address which you have to enter in next 48 hours."
            lblActCode.Text = "Activation Code:"

            btnCancel.Text = "Cancel"
            btnOK.Text = "Continue"

            chkZapamtiLokaciju.Text = "Remember this location"
            lblPonoviEmail.Text = "If you did not receive activation code click here."


            upozorenjeVrijeme = "Please wait at least 2 minutes before you request new activation code!"
            odgovorServisa1 = "New activation code is sent to your email address. Please wait few minutes to receive new email."
            odgovorServisa2 = "Cloud Server is unable to validate your current location. Email is not sent!"
            odgovorServisa3 = "Cloud Server is currently unable to send new activation code. Please try again in few minutes."

        End If

        ' Only a `tipPoziva` of 2 offers the resend link, and every other value hides it.
        If tipPoziva = 2 Then
            lblPonoviEmail.Visible = True
        Else
            lblPonoviEmail.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A blank code or a missing callback does nothing and leaves the dialog open, while a
        ' valid entry sends the trimmed code and sets `DialogResult`, which closes the modal form.
        If Not String.IsNullOrWhiteSpace(txtActCode.Text) AndAlso _SetActCodeCallBack IsNot Nothing Then
            _SetActCodeCallBack.Invoke(Me.MyUserName, Trim(txtActCode.Text), chkZapamtiLokaciju.Checked)
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If

    End Sub

    Private Sub lblPonoviEmail_Click(sender As Object, e As EventArgs) Handles lblPonoviEmail.Click
        ' The first click starts the timer and goes straight on to send. A later click within 120
        ' seconds only shows a warning: for example, clicks at 0 s, 45 s and 130 s send, warn, and
        ' send again.
        If tim.IsRunning Then
            If tim.Elapsed.Seconds > Int32.MaxValue Then
                tim.Stop()
            ElseIf tim.Elapsed.TotalSeconds < 120 Then
                WarningMessage(upozorenjeVrijeme)
                Exit Sub
            End If
        Else
            tim.Start()
        End If
        ' The timer restarts before the remote call, so a failed request still starts a new
        ' two-minute wait.
        tim.Restart()


        ' A new client is built on every click and closed or aborted within this method, so no
        ' channel outlives one request.
        Dim klijentCl As New Cloud.Management.Korisnici.CloudKorisniciClient
        Dim rez As Short = -1

        klijentCl.ClientCredentials.UserName.UserName = MyUserName
        klijentCl.ClientCredentials.UserName.Password = myPass

        ' The address has to be set before the first call, because the channel is built from the
        ' endpoint when that call is made.
        klijentCl.Endpoint.Address = New EndpointAddress(GetManagementURI("CloudKorisnici"))


        Try
            rez = klijentCl.ResendEmailToVerifyUser(MyUserName)
            ' `Close` is only reached after a successful reply. The catch uses `Abort`, which
            ' tears the channel down without the close handshake on a faulted connection.
            klijentCl.Close()
        Catch ex As Exception
            ' The server cannot be reached or fails: it could not send.
            klijentCl.Abort()
            WarningMessage(odgovorServisa3)
            Exit Sub
        End Try

        ' Status 0 means the code was resent and -1 means the location could not be determined,
        ' and every other value gets the generic failure message.
        If rez = 0 Then
            WarningMessage(odgovorServisa1)
        ElseIf rez = -1 Then
            WarningMessage(odgovorServisa2)
        Else
            WarningMessage(odgovorServisa3)
        End If


    End Sub

End Class
