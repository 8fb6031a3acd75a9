' A single-row contact entry control that shows a username and a name label next to two icons, a
' status icon and a messages icon. Each icon is taken from its own image list: index 0 when its
' flag is off and index 1 when it is on. Both constructors show the index 0 icons first, and the
' OnLine and NovePorukice setters later swap the icon and repaint it. A double-click on any child
' is re-raised as the row's own DoubleClick event. Hovering either label highlights the whole row.
Imports System.Windows.Forms
Public Class ListaKorisnika

    ''' <summary>
    ''' Assigning these public fields directly changes the flag without touching the icon; only the
    ''' matching property setters keep the flag and the picture in step.
    ''' </summary>
    Public _OnLine As Boolean
    Public _NovaPorukica As Boolean

    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.picStatus.Image = Me.ListaStatusi.Images.Item(0)
        Me.picPorukice.Image = Me.ListaPorukice.Images.Item(0)

    End Sub

    ''' <summary>
    ''' Label text is set after InitializeComponent, because before that call the labels do not
    ''' exist yet.
    ''' </summary>
    Public Sub New(ByVal Kontakt As String, ByVal Ime As String)

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.picStatus.Image = Me.ListaStatusi.Images.Item(0)
        Me.picPorukice.Image = Me.ListaPorukice.Images.Item(0)
        Me.lblUsername.Text = Kontakt
        Me.lblIme.Text = Ime

    End Sub

    Public Property KontaktUsername() As String
        Get
            Return Me.lblUsername.Text
        End Get
        Set(ByVal value As String)
            Me.lblUsername.Text = value
        End Set
    End Property

    Public Property KontaktIme() As String
        Get
            Return Me.lblIme.Text
        End Get
        Set(ByVal value As String)
            Me.lblIme.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Setting True shows image 1 of ListaStatusi and setting False shows image 0, so the list
    ''' needs at least two images.
    ''' </summary>
    Public Property OnLine() As Boolean
        Get
            Return Me._OnLine
        End Get
        Set(ByVal value As Boolean)
            Me._OnLine = value
            If (Me._OnLine) Then
                Me.picStatus.Image = Me.ListaStatusi.Images.Item(1)
            Else
                Me.picStatus.Image = Me.ListaStatusi.Images.Item(0)
            End If
            ' Update followed by Refresh draws the new icon at once instead of waiting for the
            ' next queued paint.
            Me.picStatus.Update()
            Me.picStatus.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Works the same way as OnLine, but uses ListaPorukice and picPorukice.
    ''' </summary>
    Public Property NovePorukice() As Boolean
        Get
            Return Me._NovaPorukica
        End Get
        Set(ByVal value As Boolean)
            Me._NovaPorukica = value
            If (Me._NovaPorukica) Then
                Me.picPorukice.Image = Me.ListaPorukice.Images.Item(1)
            Else
                Me.picPorukice.Image = Me.ListaPorukice.Images.Item(0)
            End If
            Me.picPorukice.Update()
            Me.picPorukice.Refresh()
        End Set
    End Property

    Private Sub ListaKorisnika_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Whatever height a parent or the designer assigns, the row snaps back to 16 pixels; the
        ' width is left alone.
        Me.Height = 16
    End Sub

    Private Sub lblIme_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIme.DoubleClick
        ' Child controls receive their own double-clicks, so calling OnDoubleClick raises the
        ' row's DoubleClick event and one handler on the row covers all four children.
        MyBase.OnDoubleClick(e)
    End Sub

    Private Sub lblUsername_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUsername.DoubleClick
        MyBase.OnDoubleClick(e)
    End Sub

    Private Sub picPorukice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPorukice.DoubleClick
        MyBase.OnDoubleClick(e)
    End Sub

    Private Sub picStatus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStatus.DoubleClick
        MyBase.OnDoubleClick(e)
    End Sub

    Private Sub lblUsername_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUsername.MouseHover
        ' Both labels and the table panel change together, so the highlight always covers the full
        ' row whichever label is hovered.
        Me.lblUsername.BackColor = SystemColors.HotTrack
        Me.lblUsername.ForeColor = SystemColors.HighlightText
        Me.lblIme.BackColor = SystemColors.HotTrack
        Me.lblIme.ForeColor = SystemColors.HighlightText
        Me.TableLayoutPanel1.BackColor = SystemColors.HotTrack
    End Sub

    ''' <summary>
    ''' When the pointer moves from the username label to the name label, this handler first resets
    ''' the row to white, and the name label's MouseHover then highlights it again after the hover
    ''' delay.
    ''' </summary>
    Private Sub lblUsername_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUsername.MouseLeave
        Me.lblUsername.BackColor = Color.White
        Me.lblUsername.ForeColor = SystemColors.ControlText
        Me.lblIme.BackColor = Color.White
        Me.lblIme.ForeColor = SystemColors.ControlText
        Me.TableLayoutPanel1.BackColor = Color.White
    End Sub

    Private Sub lblIme_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIme.MouseHover
        Me.lblUsername.BackColor = SystemColors.HotTrack
        Me.lblUsername.ForeColor = SystemColors.HighlightText
        Me.lblIme.BackColor = SystemColors.HotTrack
        Me.lblIme.ForeColor = SystemColors.HighlightText
        Me.TableLayoutPanel1.BackColor = SystemColors.HotTrack
    End Sub

    Private Sub lblIme_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIme.MouseLeave
        Me.lblUsername.BackColor = Color.White
        Me.lblUsername.ForeColor = SystemColors.ControlText
        Me.lblIme.BackColor = Color.White
        Me.lblIme.ForeColor = SystemColors.ControlText
        Me.TableLayoutPanel1.BackColor = Color.White
    End Sub

End Class
