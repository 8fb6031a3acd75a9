' Stand-in for DevExpress.XtraEditors, .Controls and .Repository (DevExpress WinForms, commercial): the forms and
' editors on their System.Windows.Forms counterparts; a "Properties" repository item applies its settings to its editor.
Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Class FormIconOptions
        Private ReadOnly _form As Form
        Friend Sub New(form As Form)
            _form = form
        End Sub
        Public Property Icon As Icon
            Get
                Return _form.Icon
            End Get
            Set(value As Icon)
                _form.Icon = value
            End Set
        End Property
    End Class

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property IconOptions As FormIconOptions
        Public Sub New()
            IconOptions = New FormIconOptions(Me)
        End Sub
    End Class

    Public Class XtraUserControl
        Inherits UserControl
    End Class

    ''' <summary>A captioned frame around child controls.</summary>
    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            Appearance.Owner = Me
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            Appearance.Owner = Me
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Private _mode As LabelAutoSizeMode
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            AutoSize = True
            Appearance.Owner = Me
        End Sub
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _mode
            End Get
            Set(value As LabelAutoSizeMode)
                ' Any mode other than None turns on WinForms AutoSize, so the label grows sideways
                ' on one line; in DevExpress the Vertical mode instead wraps the text to the
                ' label's width and grows its height.
                _mode = value : AutoSize = value <> LabelAutoSizeMode.None
            End Set
        End Property
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As New RepositoryItemTextEdit
        Public Property EnterMoveNextControl As Boolean
        Public Property UseOptimizedRendering As Boolean
        Public Sub New()
            Properties.Attach(Me)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If EnterMoveNextControl AndAlso e.KeyCode = Keys.Enter AndAlso Not Multiline AndAlso Parent IsNot Nothing Then
                e.Handled = True
                Parent.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A check box; Properties.Caption is its text.</summary>
    Public Class CheckEdit
        Inherits CheckBox
        Public ReadOnly Property Properties As New RepositoryItemCheckEdit
        Public Sub New()
            Properties.Attach(Me)
        End Sub
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                ' Any value that converts to True checks the box, and a string that does not
                ' convert throws; DevExpress instead compares EditValue with
                ' Properties.ValueChecked and ValueUnchecked.
                Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
            End Set
        End Property
    End Class

    Public Class SimpleButtonImageOptions
        Private ReadOnly _button As Button
        Friend Sub New(button As Button)
            _button = button
        End Sub
        Public Property Image As Image
            Get
                Return _button.Image
            End Get
            Set(value As Image)
                _button.Image = value
                _button.ImageAlign = ContentAlignment.MiddleLeft
                _button.TextImageRelation = TextImageRelation.ImageBeforeText
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions(Me)
            Appearance.Owner = Me
        End Sub
    End Class

    ''' <summary>A picture box whose EditValue is its image (an Image, or the bytes of an image file).</summary>
    Public Class PictureEdit
        Inherits PictureBox
        Private _value As Object
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Public Sub New()
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Properties.Attach(Me)
        End Sub
        Public Property EditValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
                If TypeOf value Is Image Then
                    Image = DirectCast(value, Image)
                ElseIf TypeOf value Is Byte() AndAlso DirectCast(value, Byte()).Length > 0 Then
                    Using ms As New IO.MemoryStream(DirectCast(value, Byte())), img = Drawing.Image.FromStream(ms)
                        Image = New Bitmap(img)
                    End Using
                Else
                    Image = Nothing
                End If
            End Set
        End Property
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox
        Public ReadOnly Property Properties As New RepositoryItemComboBox
        Public Sub New()
            Properties.Attach(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Glyph
        Close
        Right
        Left
        Up
        Down
        Ellipsis
        Combo
        DropDown
        Plus
        Minus
        Delete
        OK
        Search
        Clear
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        Squeeze
        StretchHorizontal
        StretchVertical
    End Enum

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum ProgressViewStyle
        Broken
        Solid
    End Enum

    Public Class EditorButton
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits List(Of EditorButton)
    End Class

    Public Class ImageComboBoxItem
        Public Property Description As String = ""
        Public Property Value As Object
        Public Property ImageIndex As Integer = -1
        Public Sub New()
        End Sub
        Public Sub New(description As String, value As Object, imageIndex As Integer)
            Me.Description = description : Me.Value = value : Me.ImageIndex = imageIndex
        End Sub
    End Class

    Public Class ImageComboBoxItemCollection
        Inherits List(Of ImageComboBoxItem)
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>Editor settings. Attached to an editor (its Properties) they are applied to it; in a grid they
    ''' describe how a column's cells are shown.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Protected Friend OwnerEdit As Control
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AutoHeight As Boolean = True
        Public Property Name As String = ""
        Public Property Tag As Object
        ''' <summary>
        ''' ReadOnly is only stored and is never applied to the editor, unlike DevExpress, where it
        ''' makes the attached editor read-only.
        ''' </summary>
        Public Property [ReadOnly] As Boolean
        Friend Sub Attach(edit As Control)
            OwnerEdit = edit : Appearance.Owner = edit
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Private _pwd As Char, _max As Integer
        Public Property PasswordChar As Char
            Get
                Return _pwd
            End Get
            Set(value As Char)
                _pwd = value
                If TypeOf OwnerEdit Is TextBox Then DirectCast(OwnerEdit, TextBox).PasswordChar = value
            End Set
        End Property
        Public Property MaxLength As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value
                ' Zero or less becomes the TextBox limit of 32767 characters, while in DevExpress
                ' a MaxLength of 0 means the length is not limited.
                If TypeOf OwnerEdit Is TextBoxBase Then DirectCast(OwnerEdit, TextBoxBase).MaxLength = If(value <= 0, 32767, value)
            End Set
        End Property
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private _caption As String = ""
        Public Property Caption As String
            Get
                Return If(OwnerEdit Is Nothing, _caption, OwnerEdit.Text)
            End Get
            Set(value As String)
                _caption = value
                If OwnerEdit IsNot Nothing Then OwnerEdit.Text = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Buttons As New EditorButtonCollection
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox
        Public ReadOnly Property Items As New ImageComboBoxItemCollection
        Public Property SmallImages As Object
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Private _mode As PictureSizeMode, _border As BorderStyles
        ''' <summary>
        ''' ShowMenu and ShowZoomSubMenu are ignored: no context menu opens on the picture, unlike
        ''' DevExpress, where the editor offers a menu for cut, copy, paste, load and save by
        ''' default.
        ''' </summary>
        Public Property ShowMenu As Boolean = True
        Public Property ShowZoomSubMenu As DefaultBoolean = DefaultBoolean.Default
        Public Property PictureInterpolationMode As Drawing2D.InterpolationMode = Drawing2D.InterpolationMode.Default
        Public Property SizeMode As PictureSizeMode
            Get
                Return _mode
            End Get
            Set(value As PictureSizeMode)
                _mode = value
                Dim box = TryCast(OwnerEdit, PictureBox)
                If box Is Nothing Then Return
                Select Case value
                    Case PictureSizeMode.Clip : box.SizeMode = PictureBoxSizeMode.Normal
                    ' Squeeze maps to Zoom, so small images are also enlarged, unlike DevExpress,
                    ' where Squeeze shows an image that fits at its real size and only shrinks
                    ' larger ones; StretchHorizontal and StretchVertical both stretch in both
                    ' directions here.
                    Case PictureSizeMode.Zoom, PictureSizeMode.Squeeze : box.SizeMode = PictureBoxSizeMode.Zoom
                    Case Else : box.SizeMode = PictureBoxSizeMode.StretchImage
                End Select
            End Set
        End Property
        Public Property BorderStyle As BorderStyles
            Get
                Return _border
            End Get
            Set(value As BorderStyles)
                _border = value
                Dim box = TryCast(OwnerEdit, PictureBox)
                If box IsNot Nothing Then box.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property
    End Class

    ''' <summary>In a grid column (ColumnEdit) its numeric cell values are painted as a bar from Minimum to Maximum.</summary>
    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Public Property Minimum As Integer = 0
        Public Property Maximum As Integer = 100
        Public Property [Step] As Integer = 10
        Public Property ShowTitle As Boolean
        Public Property ProgressViewStyle As ProgressViewStyle = ProgressViewStyle.Broken
    End Class
End Namespace
