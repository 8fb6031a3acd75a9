' Stand-in for DevExpress.XtraTab (DevExpress WinForms, commercial): a TabControl whose TabPages collection keeps
' every page, showing only those with PageVisible; a page with PageEnabled = False cannot be selected.
Namespace DevExpress.XtraTab
    Public Class XtraTabPage
        Inherits TabPage
        Private _visible As Boolean = True, _enabled As Boolean = True
        Friend TabOwner As XtraTabControl
        Public Property PageVisible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If TabOwner IsNot Nothing Then TabOwner.SyncPages()
            End Set
        End Property
        Public Property PageEnabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : Enabled = value
            End Set
        End Property
    End Class

    Public Class XtraTabPageCollection
        Inherits Collections.ObjectModel.Collection(Of XtraTabPage)
        Private ReadOnly _owner As XtraTabControl
        Friend Sub New(owner As XtraTabControl)
            _owner = owner
        End Sub
        Public Sub AddRange(pages As XtraTabPage())
            For Each p In pages
                Add(p)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            MyBase.InsertItem(index, item) : item.TabOwner = _owner : _owner.SyncPages()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).TabOwner = Nothing : MyBase.RemoveItem(index) : _owner.SyncPages()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each p In Me
                p.TabOwner = Nothing
            Next
            MyBase.ClearItems() : _owner.SyncPages()
        End Sub
    End Class

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Private _wanted As XtraTabPage, _syncing As Boolean
        Public Shadows ReadOnly Property TabPages As XtraTabPageCollection
        Public Sub New()
            TabPages = New XtraTabPageCollection(Me)
        End Sub

        Public Property SelectedTabPage As XtraTabPage
            Get
                If _wanted IsNot Nothing AndAlso MyBase.TabPages.Contains(_wanted) Then Return _wanted
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                _wanted = value
                If value IsNot Nothing AndAlso MyBase.TabPages.Contains(value) Then SelectedTab = value
            End Set
        End Property

        ''' <summary>The index in TabPages (hidden pages count).</summary>
        Public Property SelectedTabPageIndex As Integer
            Get
                Return TabPages.IndexOf(SelectedTabPage)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < TabPages.Count Then SelectedTabPage = TabPages(value)
            End Set
        End Property

        ''' <summary>Shows exactly the pages with PageVisible, in TabPages order.</summary>
        Friend Sub SyncPages()
            Dim want = TabPages.Where(Function(p) p.PageVisible).ToList()
            Dim keep = If(_wanted, TryCast(SelectedTab, XtraTabPage))
            _syncing = True
            Try
                If Not MyBase.TabPages.Cast(Of TabPage)().SequenceEqual(want) Then
                    MyBase.TabPages.Clear()
                    For Each p In want
                        MyBase.TabPages.Add(p)
                    Next
                End If
                If keep IsNot Nothing AndAlso want.Contains(keep) Then SelectedTab = keep
            Finally
                _syncing = False
            End Try
        End Sub

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            Dim p = TryCast(e.TabPage, XtraTabPage)
            If Not _syncing AndAlso p IsNot Nothing AndAlso Not p.PageEnabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If Not _syncing Then _wanted = TryCast(SelectedTab, XtraTabPage)
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit have empty bodies here, so nothing is held back between them and
        ''' every page change syncs the visible tabs at once, whereas DevExpress controls use this
        ''' pair to hold back layout and updates until initialization ends.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
