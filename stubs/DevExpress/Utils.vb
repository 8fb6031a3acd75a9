' Stand-in for DevExpress.Utils, DevExpress.Images, DevExpress.LookAndFeel and DevExpress.Data (DevExpress WinForms,
' commercial): enums, appearance objects applied to their control, ImageCollection with its .resx streamer,
' ToolTipController and the icon cache (a blank placeholder, as DevExpress's icon library cannot be had).
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private ReadOnly _owner As AppearanceObject
        Private _h As HorzAlignment, _v As VertAlignment
        Friend Sub New(owner As AppearanceObject)
            _owner = owner
        End Sub
        Public Property HAlignment As HorzAlignment
            Get
                Return _h
            End Get
            Set(value As HorzAlignment)
                _h = value : _owner.Apply()
            End Set
        End Property
        Public Property VAlignment As VertAlignment
            Get
                Return _v
            End Get
            Set(value As VertAlignment)
                _v = value : _owner.Apply()
            End Set
        End Property
        ''' <summary>
        ''' Kept but never applied, unlike DevExpress, which uses it when drawing text; a control
        ''' here keeps its own wrapping.
        ''' </summary>
        Public Property WordWrap As WordWrap
    End Class

    ''' <summary>Font and colours of a control; each value set is applied to the control it belongs to.</summary>
    Public Class AppearanceObject
        Private _owner As Control, _font As Font, _fore As Color, _back As Color
        ''' <summary>
        ''' Apply ignores these flags, and setting Font or a colour leaves them false. DevExpress
        ''' instead sets the matching Use flag on assignment and applies a value only while that
        ''' flag is true.
        ''' </summary>
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As TextOptions
        Public Sub New()
            TextOptions = New TextOptions(Me)
        End Sub
        Friend Property Owner As Control
            Get
                Return _owner
            End Get
            Set(value As Control)
                _owner = value : Apply()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value : Apply()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _fore
            End Get
            Set(value As Color)
                _fore = value : Apply()
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return _back
            End Get
            Set(value As Color)
                _back = value : Apply()
            End Set
        End Property
        Friend Sub Apply()
            If _owner Is Nothing Then Return
            If _font IsNot Nothing Then _owner.Font = _font
            If Not _fore.IsEmpty Then _owner.ForeColor = _fore
            If Not _back.IsEmpty Then
                Try
                    _owner.BackColor = _back
                Catch ex As ArgumentException ' a control without transparent backgrounds
                End Try
            End If
            ' Only a Label takes the alignment; other controls here ignore TextOptions, unlike
            ' DevExpress controls, which align their own text by it.
            Dim lbl = TryCast(_owner, Label)
            If lbl IsNot Nothing Then
                Dim col = If(TextOptions.HAlignment = HorzAlignment.Center, 2, If(TextOptions.HAlignment = HorzAlignment.Far, 4, 1))
                Dim row = If(TextOptions.VAlignment = VertAlignment.Center, 16, If(TextOptions.VAlignment = VertAlignment.Bottom, 256, 1))
                lbl.TextAlign = CType(col * row, ContentAlignment)
            End If
        End Sub
    End Class

    ''' <summary>The images of an ImageCollection, each with an optional key name.</summary>
    Public Class ImageCollectionImages
        Inherits Collections.ObjectModel.Collection(Of Image)
        Private ReadOnly _keys As New List(Of String)
        Protected Overrides Sub InsertItem(index As Integer, item As Image)
            MyBase.InsertItem(index, item) : _keys.Insert(index, "")
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : _keys.RemoveAt(index)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : _keys.Clear()
        End Sub
        Public Sub SetKeyName(index As Integer, name As String)
            If index >= 0 AndAlso index < Count Then _keys(index) = name
        End Sub
        Default Public Overloads ReadOnly Property Item(key As String) As Image
            Get
                Dim i = _keys.IndexOf(key)
                Return If(i < 0, Nothing, Me(i))
            End Get
        End Property
    End Class

    ''' <summary>What the .resx keeps for ImageCollection.ImageStream: a PNG strip of square images
    ''' (height = image size, width = count x height), or no bytes for no images.</summary>
    <TypeConverter(GetType(ImageCollectionStreamerConverter))>
    Public Class ImageCollectionStreamer
        Public ReadOnly Property Images As New List(Of Image)
        Public Sub New(data As Byte())
            If data Is Nothing OrElse data.Length = 0 Then Return
            Using ms As New IO.MemoryStream(data), strip As New Bitmap(ms)
                Dim h = strip.Height
                If h <= 0 Then Return
                For x = 0 To strip.Width - h Step h
                    Dim b As New Bitmap(h, h)
                    Using g = Graphics.FromImage(b)
                        g.DrawImage(strip, New Rectangle(0, 0, h, h), New Rectangle(x, 0, h, h), GraphicsUnit.Pixel)
                    End Using
                    Images.Add(b)
                Next
            End Using
        End Sub
    End Class

    Public Class ImageCollectionStreamerConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(Byte()) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object) As Object
            If TypeOf value Is Byte() Then Return New ImageCollectionStreamer(DirectCast(value, Byte()))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Private _stream As ImageCollectionStreamer
        Public ReadOnly Property Images As New ImageCollectionImages
        Public Property ImageSize As Size = New Size(16, 16)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return _stream
            End Get
            Set(value As ImageCollectionStreamer)
                _stream = value
                Images.Clear()
                If value Is Nothing Then Return
                For Each img In value.Images
                    Images.Add(img)
                Next
                If Images.Count > 0 Then ImageSize = Images(0).Size
            End Set
        End Property
        ''' <summary>
        ''' The path argument is ignored; the image given is stored under name at the clamped index.
        ''' </summary>
        Public Sub InsertGalleryImage(name As String, path As String, image As Image, index As Integer)
            index = Math.Max(0, Math.Min(index, Images.Count))
            Images.Insert(index, image)
            Images.SetKeyName(index, name)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ToolTipController
        Inherits Component
        Private ReadOnly _tip As New ToolTip
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Sub SetToolTip(control As Control, text As String)
            _tip.SetToolTip(control, text)
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Images
    Public Class ImageResourceCache
        Public Shared ReadOnly Property [Default] As New ImageResourceCache
        ''' <summary>A blank 16x16 placeholder for the named icon.</summary>
        Public Function GetImage(path As String) As Image
            Return New Bitmap(16, 16)
        End Function
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        WindowsXP
        Skin
    End Enum

    ''' <summary>
    ''' Values here are only stored: no skin or style reaches any control, unlike DevExpress, where
    ''' setting SkinName or Style repaints the controls that use this look and feel.
    ''' </summary>
    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Property SkinName As String = ""
    End Class
End Namespace

Namespace DevExpress.Data
    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        [DateTime]
        [String]
        [Boolean]
        [Object]
    End Enum
End Namespace
