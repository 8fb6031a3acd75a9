' Stand-in for DevExpress.XtraGrid (DevExpress WinForms, commercial): GridControl hosts a read-only, full-row-select
' DataGridView in virtual mode; its MainView (GridView, AdvBandedGridView) takes the rows of the bound DataTable and
' shows its visible columns. Row handles are indices into the bound rows; columns not in the table (or with an
' UnboundType) keep their values per row in the view. Bands only group columns into one stacked grid column.
Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize
        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Friend ReadOnly Grid As New GridCore
        Friend ReadOnly CaptionLabel As New Label With {.Dock = DockStyle.Top, .Visible = False, .Height = 20, .TextAlign = ContentAlignment.MiddleCenter}
        Private _source As Object, _view As BaseView
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection

        Public Sub New()
            With Grid
                ' The grid is always read-only, whatever OptionsBehavior.Editable or
                ' OptionsColumn.AllowEdit say, unlike DevExpress, where cells can be edited in
                ' place by default.
                .Dock = DockStyle.Fill : .ReadOnly = True : .VirtualMode = True : .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToAddRows = False : .AllowUserToDeleteRows = False : .AllowUserToResizeRows = False
                .RowHeadersVisible = False : .BackgroundColor = SystemColors.Window
            End With
            Controls.Add(Grid)
            Controls.Add(CaptionLabel)
            AddHandler Grid.MouseClick, Sub(s, e) OnClick(e)
        End Sub

        Public Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                If _view IsNot Nothing Then _view.DataChanged()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _view
            End Get
            Set(value As BaseView)
                If value Is _view Then Return
                _view = value
                If value Is Nothing Then Return
                If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                value.Attach(Me)
            End Set
        End Property

        Public ReadOnly Property DefaultView As BaseView
            Get
                Return _view
            End Get
        End Property

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            Grid.ContextMenuStrip = ContextMenuStrip
            MyBase.OnContextMenuStripChanged(e)
        End Sub

        Public Sub ForceInitialize()
            If _view IsNot Nothing Then _view.LayoutChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The DataGridView inside a GridControl: Enter goes to the view's KeyDown instead of moving a row down.</summary>
    Friend Class GridCore
        Inherits DataGridView
        Friend View As ColumnView
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return (keyData And Keys.KeyCode) = Keys.Enter OrElse MyBase.IsInputKey(keyData)
        End Function
        ' Mono re-binds on these and moves the current cell to the first row: keep the view's focused row.
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Dim v = View
            If v IsNot Nothing Then v.Hold(True)
            MyBase.OnHandleCreated(e)
            If v IsNot Nothing Then v.Hold(False)
        End Sub
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            Dim v = View
            If v IsNot Nothing Then v.Hold(True)
            MyBase.OnBindingContextChanged(e)
            If v IsNot Nothing Then v.Hold(False)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If View IsNot Nothing Then View.RaiseKeyDown(e)
            If e.Handled OrElse e.KeyCode = Keys.Enter Then Return
            MyBase.OnKeyDown(e)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Enum AutoFilterCondition
        [Default]
        [Like]
        Contains
        BeginsWith
        EndsWith
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property TabStop As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AutoFilterCondition As AutoFilterCondition = AutoFilterCondition.Default
    End Class

    Public Class GridColumn
        Inherits Component
        Private _caption As String = "", _edit As RepositoryItem
        Friend View As ColumnView
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Width As Integer = 75
        ''' <summary>
        ''' Visible, VisibleIndex, Width and FieldName are plain properties: changing them after the
        ''' layout is built does not refresh the grid until LayoutChanged runs, for example through
        ''' Caption or ForceInitialize, while DevExpress updates the view at once.
        ''' </summary>
        Public Property Visible As Boolean
        ''' <summary>Order among the visible columns; -1 puts a visible column after the ordered ones.</summary>
        Public Property VisibleIndex As Integer = -1
        Public Property UnboundType As UnboundColumnType
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                If View IsNot Nothing Then View.LayoutChanged()
            End Set
        End Property
        ''' <summary>How cells are shown: a RepositoryItemProgressBar paints numbers as a bar; Nothing shows text.</summary>
        Public Property ColumnEdit As RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As RepositoryItem)
                _edit = value
                If View IsNot Nothing Then View.InvalidateView()
            End Set
        End Property
        Friend ReadOnly Property HeaderText As String
            Get
                Return If(String.IsNullOrEmpty(_caption), FieldName, _caption)
            End Get
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits Collections.ObjectModel.Collection(Of GridColumn)
        Private ReadOnly _view As ColumnView
        Friend Sub New(view As ColumnView)
            _view = view
        End Sub
        Public Sub AddRange(columns As GridColumn())
            For Each c In columns
                Add(c)
            Next
        End Sub
        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item) : item.View = _view : _view.LayoutChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).View = Nothing : MyBase.RemoveItem(index) : _view.LayoutChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Private _init As Integer
        Public Property Name As String = ""
        Public Property ViewCaption As String = ""
        Public Property ActiveFilterEnabled As Boolean = True
        Public Property GridControl As GridControl
        Public Event KeyDown As KeyEventHandler
        Public Event DoubleClick As EventHandler

        Friend Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub
        Protected Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub
        Protected ReadOnly Property Initializing As Boolean
            Get
                Return _init > 0
            End Get
        End Property
        Friend Overridable Sub Attach(grid As GridControl)
            GridControl = grid : DataChanged()
        End Sub
        Friend Overridable Sub DataChanged()
        End Sub
        Friend Overridable Sub LayoutChanged()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _init += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _init = Math.Max(0, _init - 1)
            If _init = 0 Then LayoutChanged()
        End Sub
    End Class

    ''' <summary>One grid column on screen: a column, or a band's columns stacked in lines by RowIndex.</summary>
    Friend Class DisplayColumn
        Public ReadOnly Header As String, Width As Integer
        Public ReadOnly Lines As New List(Of List(Of GridColumn))
        Public Sub New(header As String, width As Integer)
            Me.Header = header : Me.Width = width
        End Sub
        Public Function Only() As GridColumn
            Return If(Lines.Count = 1 AndAlso Lines(0).Count = 1, Lines(0)(0), Nothing)
        End Function
    End Class

    Public Class ColumnView
        Inherits BaseView
        Private Const NoRow As Integer = Integer.MinValue
        Private _rows As DataView, _focused As Integer = NoRow, _sync As Boolean, _hold As Integer
        Private _shown As New List(Of DisplayColumn)
        Private ReadOnly _unbound As New Dictionary(Of GridColumn, Dictionary(Of Integer, Object))
        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsFilter As New GridOptionsFilter
        Public Event RowClick As RowClickEventHandler

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Private ReadOnly Property Grid As GridCore
            Get
                Return If(GridControl IsNot Nothing AndAlso GridControl.MainView Is Me, GridControl.Grid, Nothing)
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(_rows Is Nothing, 0, _rows.Count)
            End Get
        End Property

        ''' <summary>The focused row's handle; Integer.MinValue when there is none.</summary>
        Public Property FocusedRowHandle As Integer
            Get
                Return _focused
            End Get
            Set(value As Integer)
                ' Any handle outside 0 to RowCount - 1 becomes Integer.MinValue; DevExpress also
                ' uses negative handles for group rows and the new item row, which this stub never
                ' creates.
                _focused = If(value >= 0 AndAlso value < RowCount, value, NoRow)
                OnUi(AddressOf ApplyFocus)
            End Set
        End Property

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= RowCount Then Return Nothing
            If Not IsUnbound(column) Then Return _rows(rowHandle).Row(column.FieldName)
            Dim d As Dictionary(Of Integer, Object) = Nothing, v As Object = Nothing
            If _unbound.TryGetValue(column, d) AndAlso d.TryGetValue(rowHandle, v) Then Return v
            Return Nothing
        End Function

        Public Function GetFocusedRowCellValue(column As GridColumn) As Object
            Return GetRowCellValue(_focused, column)
        End Function

        ''' <summary>
        ''' No event is raised when a value is set, unlike DevExpress, where SetRowCellValue raises
        ''' CellValueChanged.
        ''' </summary>
        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= RowCount Then Return
            If IsUnbound(column) Then
                ' Unbound values are kept here by row handle and dropped whenever the data source
                ' changes; DevExpress instead asks for them through its CustomUnboundColumnData
                ' event, which this stub does not have.
                If Not _unbound.ContainsKey(column) Then _unbound(column) = New Dictionary(Of Integer, Object)
                _unbound(column)(rowHandle) = value
            Else
                _rows(rowHandle).Row(column.FieldName) = If(value, DBNull.Value)
            End If
            OnUi(Sub() If Grid IsNot Nothing AndAlso rowHandle < Grid.RowCount Then Grid.InvalidateRow(rowHandle))
        End Sub

        ''' <summary>The first row from startRowHandle whose cell equals value; Integer.MinValue when none does.</summary>
        Public Function LocateByValue(startRowHandle As Integer, column As GridColumn, value As Object) As Integer
            For r = Math.Max(0, startRowHandle) To RowCount - 1
                Dim v = GetRowCellValue(r, column)
                If Object.Equals(v, value) OrElse (v IsNot Nothing AndAlso value IsNot Nothing AndAlso Not IsDBNull(v) AndAlso
                    String.Equals(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))) Then Return r
            Next
            Return NoRow
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            OnUi(Sub()
                     If Grid IsNot Nothing AndAlso rowHandle >= 0 AndAlso rowHandle < Grid.RowCount Then Grid.Rows(rowHandle).Selected = True
                 End Sub)
        End Sub

        Public Sub MakeRowVisible(rowHandle As Integer)
            OnUi(Sub()
                     Dim g = Grid
                     If g Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= g.RowCount OrElse g.Rows(rowHandle).Displayed Then Return
                     Try
                         g.FirstDisplayedScrollingRowIndex = rowHandle
                     Catch ex As InvalidOperationException
                     End Try
                 End Sub)
        End Sub

        Private Function IsUnbound(c As GridColumn) As Boolean
            Return c.UnboundType <> UnboundColumnType.Bound OrElse _rows Is Nothing OrElse _rows.Table Is Nothing OrElse Not _rows.Table.Columns.Contains(c.FieldName)
        End Function

        Private Sub OnUi(a As Action)
            Dim g = Grid
            If g Is Nothing Then Return
            If g.InvokeRequired Then g.BeginInvoke(a) Else a()
        End Sub

        Friend Sub InvalidateView()
            OnUi(Sub() If Grid IsNot Nothing Then Grid.Invalidate())
        End Sub

        Friend Overridable Function BuildDisplay() As List(Of DisplayColumn)
            Dim list As New List(Of DisplayColumn)
            For Each c In Columns.Where(Function(x) x.Visible).OrderBy(Function(x) If(x.VisibleIndex < 0, Integer.MaxValue, x.VisibleIndex))
                Dim d As New DisplayColumn(c.HeaderText, c.Width)
                d.Lines.Add(New List(Of GridColumn) From {c})
                list.Add(d)
            Next
            Return list
        End Function

        Friend Overrides Sub Attach(grid As GridControl)
            Dim g = grid.Grid
            g.View = Me
            AddHandler g.CellValueNeeded, AddressOf Grid_CellValueNeeded
            AddHandler g.CellPainting, AddressOf Grid_CellPainting
            AddHandler g.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler g.CellMouseClick, AddressOf Grid_CellMouseClick
            AddHandler g.CellMouseDoubleClick, AddressOf Grid_CellMouseDoubleClick
            AddHandler g.DoubleClick, AddressOf Grid_DoubleClick
            MyBase.Attach(grid)
        End Sub

        Friend Overrides Sub DataChanged()
            If _rows IsNot Nothing Then RemoveHandler _rows.ListChanged, AddressOf Rows_ListChanged
            Dim src = If(GridControl Is Nothing, Nothing, GridControl.DataSource)
            If TypeOf src Is DataSet AndAlso DirectCast(src, DataSet).Tables.Count > 0 Then src = DirectCast(src, DataSet).Tables(0)
            If TypeOf src Is DataTable Then src = DirectCast(src, DataTable).DefaultView
            ' Only a DataView, a DataTable or the first table of a DataSet gives rows; any other
            ' source, such as a list of objects, leaves the view empty, unlike DevExpress, which
            ' binds to lists as well.
            _rows = TryCast(src, DataView)
            If _rows IsNot Nothing Then AddHandler _rows.ListChanged, AddressOf Rows_ListChanged
            _unbound.Clear()
            _focused = If(RowCount > 0, 0, NoRow)
            LayoutChanged()
        End Sub

        Private Sub Rows_ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged Then InvalidateView() Else LayoutChanged()
        End Sub

        ''' <summary>Rebuilds the shown columns and rows from Columns, the options and the bound rows.</summary>
        Friend Overrides Sub LayoutChanged()
            Dim g = Grid
            If Initializing OrElse g Is Nothing Then Return
            If g.InvokeRequired Then g.BeginInvoke(New MethodInvoker(AddressOf LayoutChanged)) : Return
            _sync = True
            Try
                g.Rows.Clear() : g.Columns.Clear()
                _shown = BuildDisplay()
                For Each d In _shown
                    ' Columns are never sortable here, whatever AllowSort says, while a DevExpress
                    ' grid sorts by a column when its header is clicked.
                    g.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = d.Header, .Width = Math.Max(5, d.Width),
                                  .FillWeight = Math.Max(1, d.Width), .SortMode = DataGridViewColumnSortMode.NotSortable})
                Next
                Dim lines = If(_shown.Count = 0, 1, _shown.Max(Function(d) d.Lines.Count))
                g.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
                Dim h = OptionsView.ShowHorizontalLines <> DefaultBoolean.False, v = OptionsView.ShowVerticalLines <> DefaultBoolean.False
                g.CellBorderStyle = If(h AndAlso v, DataGridViewCellBorderStyle.Single, If(h, DataGridViewCellBorderStyle.SingleHorizontal,
                                    If(v, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.None)))
                g.RowTemplate.Height = lines * (g.Font.Height + 6)
                If g.ColumnCount > 0 Then g.RowCount = RowCount
                GridControl.CaptionLabel.Text = ViewCaption
                GridControl.CaptionLabel.Visible = OptionsView.ShowViewCaption
                If RowCount = 0 Then
                    _focused = NoRow
                ElseIf _focused < 0 OrElse _focused >= RowCount Then
                    _focused = If(_focused < 0, 0, RowCount - 1)
                End If
                ApplyFocus()
            Finally
                _sync = False
            End Try
        End Sub

        Private Sub ApplyFocus()
            Dim g = Grid
            If g Is Nothing OrElse g.ColumnCount = 0 OrElse g.RowCount = 0 Then Return
            Dim was = _sync
            _sync = True
            Try
                If _focused >= 0 AndAlso _focused < g.RowCount Then
                    g.CurrentCell = g(0, _focused)
                    g.Rows(_focused).Selected = True
                Else
                    g.ClearSelection()
                End If
            Catch ex As InvalidOperationException
            Finally
                _sync = was
            End Try
        End Sub

        Friend Sub Hold(start As Boolean)
            _hold += If(start, 1, -1)
            If _hold = 0 Then ApplyFocus()
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs)
            Dim g = Grid
            If Not _sync AndAlso _hold = 0 AndAlso g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing Then _focused = g.CurrentCell.RowIndex
        End Sub

        Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= RowCount Then Return
            _focused = e.RowIndex
            RaiseEvent RowClick(Me, New RowClickEventArgs(New MouseEventArgs(e.Button, 1, e.X, e.Y, e.Delta), e.RowIndex))
        End Sub

        Private Sub Grid_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= RowCount Then Return
            _focused = e.RowIndex
            RaiseEvent RowClick(Me, New RowClickEventArgs(New MouseEventArgs(e.Button, 2, e.X, e.Y, e.Delta), e.RowIndex))
        End Sub

        Private Sub Grid_DoubleClick(sender As Object, e As EventArgs)
            RaiseDoubleClick(e)
        End Sub

        Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            If e.ColumnIndex < 0 OrElse e.ColumnIndex >= _shown.Count Then Return
            Dim c = _shown(e.ColumnIndex).Only()
            If c Is Nothing Then Return
            Dim v = GetRowCellValue(e.RowIndex, c)
            e.Value = If(v Is Nothing OrElse IsDBNull(v) OrElse TypeOf v Is Image, "", v.ToString())
        End Sub

        ''' <summary>Paints stacked band cells, progress bars and images; plain text cells paint themselves.</summary>
        Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= _shown.Count OrElse e.RowIndex >= RowCount Then Return
            Dim d = _shown(e.ColumnIndex), c = d.Only()
            If c IsNot Nothing AndAlso Not TypeOf c.ColumnEdit Is RepositoryItemProgressBar AndAlso Not TypeOf GetRowCellValue(e.RowIndex, c) Is Image Then Return
            Dim sel = (e.State And DataGridViewElementStates.Selected) <> 0, b = e.CellBounds, g = e.Graphics
            Using back As New SolidBrush(If(sel, e.CellStyle.SelectionBackColor, e.CellStyle.BackColor))
                g.FillRectangle(back, b)
            End Using
            Dim lineH = b.Height \ d.Lines.Count
            For i = 0 To d.Lines.Count - 1
                Dim line = d.Lines(i), total = Math.Max(1, line.Sum(Function(x) x.Width)), x0 = b.X
                For j = 0 To line.Count - 1
                    Dim w = If(j = line.Count - 1, b.Right - x0, b.Width * line(j).Width \ total)
                    PaintValue(g, New Rectangle(x0, b.Y + i * lineH, w, lineH), line(j), GetRowCellValue(e.RowIndex, line(j)),
                               If(sel, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), e.CellStyle.Font)
                    x0 += w
                Next
            Next
            If Grid.CellBorderStyle <> DataGridViewCellBorderStyle.None Then
                Using p As New Pen(Grid.GridColor)
                    g.DrawLine(p, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1)
                    g.DrawLine(p, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1)
                End Using
            End If
            e.Handled = True
        End Sub

        Private Shared Sub PaintValue(g As Graphics, r As Rectangle, c As GridColumn, v As Object, fore As Color, font As Font)
            Dim bar = TryCast(c.ColumnEdit, RepositoryItemProgressBar)
            If bar IsNot Nothing Then
                Dim code = If(v Is Nothing, TypeCode.Empty, Type.GetTypeCode(v.GetType()))
                If code < TypeCode.SByte OrElse code > TypeCode.Decimal Then Return
                Dim frac = Math.Min(1.0, Math.Max(0.0, (Convert.ToDouble(v) - bar.Minimum) / Math.Max(1, bar.Maximum - bar.Minimum)))
                Dim box = Rectangle.Inflate(r, -3, -3)
                If box.Width <= 0 OrElse box.Height <= 0 Then Return
                g.FillRectangle(Brushes.WhiteSmoke, box)
                Using fill As New SolidBrush(Color.FromArgb(86, 156, 214))
                    g.FillRectangle(fill, box.X, box.Y, CInt(box.Width * frac), box.Height)
                End Using
                g.DrawRectangle(Pens.Gray, box.X, box.Y, box.Width - 1, box.Height - 1)
                If bar.ShowTitle Then TextRenderer.DrawText(g, CInt(frac * 100) & "%", font, box, Color.Black,
                                                            TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            ElseIf TypeOf v Is Image Then
                Dim img = DirectCast(v, Image), k = Math.Min(1.0, Math.Min(r.Width / img.Width, r.Height / img.Height))
                g.DrawImage(img, r.X + (r.Width - CInt(img.Width * k)) \ 2, r.Y + (r.Height - CInt(img.Height * k)) \ 2, CInt(img.Width * k), CInt(img.Height * k))
            Else
                Dim s = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
                TextRenderer.DrawText(g, s, font, Rectangle.Inflate(r, -2, 0), fore,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
            End If
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridOptionsView
        ''' <summary>
        ''' Only ColumnAutoWidth, ShowColumnHeaders, ShowViewCaption and the two grid line settings
        ''' are read, in LayoutChanged; the group panel, row indicator, auto filter row and other
        ''' flags show nothing, though DevExpress shows the group panel and indicator by default.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowAutoFilterRow As Boolean
        Public Property RowAutoHeight As Boolean
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowViewCaption As Boolean
        Public Property ShowBands As Boolean = True
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowGroupExpandCollapseButtons As Boolean = True
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ShowFilterPanelMode As ShowFilterPanelMode = ShowFilterPanelMode.Default
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowPreviewRowLines As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class GridOptionsBehavior
        ''' <summary>
        ''' These settings are never read; the grid never lets the user add or delete rows, and
        ''' editing stays off whatever Editable says.
        ''' </summary>
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class GridOptionsFilter
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowAutoFilterConditionChange As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class RowClickEventArgs
        Inherits MouseEventArgs
        Public ReadOnly Property RowHandle As Integer
        Public Property Handled As Boolean
        Public Sub New(e As MouseEventArgs, rowHandle As Integer)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
        End Sub
    End Class

    Public Delegate Sub RowClickEventHandler(sender As Object, e As RowClickEventArgs)

    Public Class GridView
        Inherits ColumnView
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid
    Public Class OptionsBand
        Public Property FixedWidth As Boolean
        Public Property ShowCaption As Boolean = True
    End Class

    Public Class BandedGridColumn
        Inherits GridColumn
        Public Property RowIndex As Integer
        ''' <summary>
        ''' RowCount is ignored: each column takes exactly one line of its band, unlike DevExpress,
        ''' where a larger RowCount makes the column span that many rows.
        ''' </summary>
        Public Property RowCount As Integer = 1
    End Class

    ''' <summary>Layout only: a band's visible columns are shown as one grid column, in lines by RowIndex.</summary>
    Public Class GridBand
        Inherits Component
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 75
        Public Property MinWidth As Integer
        Public Property VisibleIndex As Integer
        Public Property Visible As Boolean = True
        Public ReadOnly Property OptionsBand As New OptionsBand
        Public ReadOnly Property Columns As New List(Of BandedGridColumn)
    End Class

    Public Class BandedGridView
        Inherits GridView
        Public ReadOnly Property Bands As New List(Of GridBand)

        ''' <summary>
        ''' RowIndex stacks a band's columns in lines for BandedGridView as well; in DevExpress only
        ''' the advanced banded view arranges a band's columns in several rows.
        ''' </summary>
        Friend Overrides Function BuildDisplay() As List(Of DisplayColumn)
            Dim list As New List(Of DisplayColumn), used As New HashSet(Of GridColumn)
            For Each b In Bands.Where(Function(x) x.Visible).OrderBy(Function(x) x.VisibleIndex)
                Dim cols = b.Columns.Where(Function(c) c.Visible AndAlso Columns.Contains(c)).ToList()
                If cols.Count = 0 Then Continue For
                Dim d As New DisplayColumn(If(b.Caption = "", cols(0).HeaderText, b.Caption), b.Width)
                For Each grp In cols.GroupBy(Function(c) c.RowIndex).OrderBy(Function(x) x.Key)
                    d.Lines.Add(grp.Cast(Of GridColumn)().ToList())
                Next
                used.UnionWith(cols)
                list.Add(d)
            Next
            list.AddRange(MyBase.BuildDisplay().Where(Function(d) Not used.Contains(d.Lines(0)(0))))
            Return list
        End Function
    End Class

    Public Class AdvBandedGridView
        Inherits BandedGridView
    End Class
End Namespace
