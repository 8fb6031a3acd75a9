' Stand-in for DevExpress.XtraBars.Alerter (DevExpress WinForms, commercial): AlertControl.Show opens a small
' borderless AlertFormCore near the bottom right of the screen with the caption, text and the control's buttons;
' it closes itself after AutoFormDelay unless the mouse is over it or it has the focus.
Namespace DevExpress.XtraBars.Alerter
    Public Enum AlertFormDisplaySpeed
        Slow
        Moderate
        Fast
    End Enum

    Public Enum AlertButtonStyle
        Button
        CheckButton
    End Enum

    Public Class AlertButtonImageOptions
        Public Property ImageIndex As Integer = -1
        Public Property Image As Image
    End Class

    Public Class AlertButton
        Public Property Name As String = ""
        Public Property Hint As String = ""
        Public Property Style As AlertButtonStyle = AlertButtonStyle.Button
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public ReadOnly Property ImageOptions As New AlertButtonImageOptions
    End Class

    Public Class AlertInfo
        Public Property Caption As String
        Public Property Text As String
        Public Property Image As Image
        Public Property Tag As Object
        Public Sub New(caption As String, text As String)
            Me.Caption = caption : Me.Text = text
        End Sub
        Public Sub New(caption As String, text As String, image As Image)
            Me.New(caption, text) : Me.Image = image
        End Sub
    End Class

    Public Class AlertFormLoadEventArgs
        Inherits EventArgs
        Public ReadOnly Property AlertForm As AlertFormCore
        Public Sub New(form As AlertFormCore)
            AlertForm = form
        End Sub
    End Class

    Public Class AlertButtonClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As AlertButton
        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertForm As AlertFormCore
        Public ReadOnly Property ButtonName As String
            Get
                Return Button.Name
            End Get
        End Property
        Public Sub New(button As AlertButton, info As AlertInfo, form As AlertFormCore)
            Me.Button = button : Me.Info = info : AlertForm = form
        End Sub
    End Class

    Public Delegate Sub AlertFormLoadEventHandler(sender As Object, e As AlertFormLoadEventArgs)
    Public Delegate Sub AlertButtonClickEventHandler(sender As Object, e As AlertButtonClickEventArgs)

    Public Class AlertControl
        Inherits Component
        Public ReadOnly Property Buttons As New List(Of AlertButton)
        Public ReadOnly Property AlertFormList As New List(Of AlertFormCore)
        Public Property AllowHotTrack As Boolean = True
        Public Property AutoHeight As Boolean
        Public Property AutoFormDelay As Integer = 7000
        ''' <summary>
        ''' FormDisplaySpeed, AllowHotTrack and AutoHeight are stored but never read in this stub,
        ''' so the alert appears at once at a fixed size, without the sliding or fading animation
        ''' DevExpress plays.
        ''' </summary>
        Public Property FormDisplaySpeed As AlertFormDisplaySpeed = AlertFormDisplaySpeed.Moderate
        Public Property ShowCloseButton As Boolean = True
        ''' <summary>An ImageCollection or ImageList; AlertButton.ImageOptions.ImageIndex points into it.</summary>
        Public Property Images As Object
        Public Event FormLoad As AlertFormLoadEventHandler
        Public Event ButtonClick As AlertButtonClickEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub Show(owner As Form, info As AlertInfo)
            Dim f As New AlertFormCore(Me, owner, info)
            AlertFormList.Add(f)
            AddHandler f.FormClosed, Sub() AlertFormList.Remove(f)
            f.Show()
        End Sub

        Friend Sub RaiseFormLoad(f As AlertFormCore)
            RaiseEvent FormLoad(Me, New AlertFormLoadEventArgs(f))
        End Sub
        Friend Sub RaiseButtonClick(f As AlertFormCore, b As AlertButton)
            RaiseEvent ButtonClick(Me, New AlertButtonClickEventArgs(b, f.Info, f))
        End Sub
        Friend Function ButtonImage(b As AlertButton) As Image
            If b.ImageOptions.Image IsNot Nothing Then Return b.ImageOptions.Image
            Dim i = b.ImageOptions.ImageIndex
            Dim list As Collections.IList = Nothing
            If TypeOf Images Is ImageCollection Then list = DirectCast(Images, ImageCollection).Images
            If TypeOf Images Is ImageList Then list = DirectCast(Images, ImageList).Images
            If list Is Nothing OrElse i < 0 OrElse i >= list.Count Then Return Nothing
            Return TryCast(list(i), Image)
        End Function
    End Class

    Public Class AlertFormCore
        Inherits Form
        Private ReadOnly _text As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8, 4, 8, 4)}
        Private ReadOnly _timer As New Timer
        Private ReadOnly _built As Boolean
        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertControl As AlertControl
        Public ReadOnly Property OwnerForm As Form

        Friend Sub New(control As AlertControl, owner As Form, info As AlertInfo)
            AlertControl = control : OwnerForm = owner : Me.Info = info
            FormBorderStyle = FormBorderStyle.None : ShowInTaskbar = False : TopMost = True
            StartPosition = FormStartPosition.Manual : Size = New Size(320, 130)
            BackColor = Color.White : Padding = New Padding(1)
            Dim caption As New Label With {.Dock = DockStyle.Top, .Height = 24, .Text = info.Caption, .BackColor = Color.SteelBlue,
                .ForeColor = Color.White, .Font = New Font(Font, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(6, 0, 0, 0)}
            Dim closer As New Label With {.Dock = DockStyle.Right, .Width = 22, .Text = "×", .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand}
            AddHandler closer.Click, Sub() Me.Close()
            If control.ShowCloseButton Then caption.Controls.Add(closer)
            _text.Text = info.Text
            Dim tips As New ToolTip
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32, .Padding = New Padding(4, 2, 4, 2)}
            For Each b In control.Buttons.Where(Function(x) x.Visible)
                Dim img = control.ButtonImage(b), ab = b
                ' A button with the CheckButton style is shown as a plain button that never stays
                ' pressed, unlike DevExpress, where such an alert button toggles a pressed state.
                Dim btn As New Button With {.Image = img, .Enabled = b.Enabled, .Height = 26, .FlatStyle = FlatStyle.Flat,
                    .Text = If(img Is Nothing, If(b.Hint <> "", b.Hint, b.Name), ""), .AutoSize = img Is Nothing, .Width = 28}
                tips.SetToolTip(btn, b.Hint)
                AddHandler btn.Click, Sub() control.RaiseButtonClick(Me, ab)
                bar.Controls.Add(btn)
            Next
            Controls.Add(_text)
            If info.Image IsNot Nothing Then Controls.Add(New PictureBox With {.Dock = DockStyle.Left, .Width = 56, .Image = info.Image, .SizeMode = PictureBoxSizeMode.CenterImage})
            If bar.Controls.Count > 0 Then Controls.Add(bar)
            Controls.Add(caption)
            _timer.Interval = Math.Max(1000, control.AutoFormDelay)
            AddHandler _timer.Tick, AddressOf Timer_Tick
            _built = True
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>A control the caller adds (e.g. a reply box) takes the place of the text.</summary>
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If Not _built Then Return
            _text.Visible = False
            Controls.SetChildIndex(e.Control, 0)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim area = If(OwnerForm Is Nothing, Screen.PrimaryScreen, Screen.FromControl(OwnerForm)).WorkingArea
            Dim n = Math.Max(0, AlertControl.AlertFormList.IndexOf(Me))
            Location = New Point(area.Right - Width - 8, area.Bottom - (Height + 8) * (n + 1))
            MyBase.OnLoad(e)
            AlertControl.RaiseFormLoad(Me)
            _timer.Start()
        End Sub

        Private Sub Timer_Tick(sender As Object, e As EventArgs)
            If Bounds.Contains(Cursor.Position) OrElse ContainsFocus Then Return
            Close()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            _timer.Dispose()
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(Pens.SteelBlue, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class
End Namespace
