' A reply panel that fills a DevExpress alert window and remembers the recipient and the thread of
' the message being answered. Clicking the button sends the typed text to the main form's reply
' callback and then closes the alert.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter

Public Class ReplyKontrola

    Private _KomeOdgovaras As String
    Private _PorukaThread As String
    Private Delegate Sub CallNazad(ByVal Poruka As String, ByVal Kome As String, ByVal PratiTredPoruke As String)
    Private _CallNazad As ReplyKontrola.CallNazad
    Private ReadOnly _AlertForm As AlertFormCore

    Public Property KomeOdgovaras() As String
        Get
            Return Me._KomeOdgovaras
        End Get
        Set(ByVal value As String)
            Me._KomeOdgovaras = value
        End Set
    End Property

    Public Property PorukaThread() As String
        Get
            Return Me._PorukaThread
        End Get
        Set(ByVal value As String)
            Me._PorukaThread = value
        End Set
    End Property

    Public Sub New(ByVal alertForm As AlertFormCore, ByVal Kome As String, ByVal OvajTred As String)

        Me._AlertForm = alertForm

        Me._KomeOdgovaras = Kome

        Me._PorukaThread = OvajTred

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Dock = DockStyle.Fill

        ' The callback is bound to the My.Forms default MainForm instance, so replies always go to
        ' that form.
        Me._CallNazad = New ReplyKontrola.CallNazad(AddressOf My.Forms.MainForm.PorukiceReplyCallback)

        Me.MemoEdit1.Focus()

        Me.MemoEdit1.SelectAll()

    End Sub

    Private Sub btnReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReply.Click

        ' Invoke runs the callback synchronously on the alert form's thread, with text, recipient
        ' and thread in that order. The alert closes only after the callback returns.
        _AlertForm.Invoke(Me._CallNazad, Me.MemoEdit1.Text, Me._KomeOdgovaras, Me._PorukaThread)

        _AlertForm.Close()

    End Sub

End Class
