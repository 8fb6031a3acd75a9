' Holds the designer-side half of a DevExpress XtraForm: its component container and the Dispose
' override that releases it, the controls declared as WithEvents fields so Handles clauses in the
' class can bind to their events, and private state. That state covers six worker threads, a
' process, a stopwatch, alert information, the current user's credentials and two row indexes. All
' of these fields start as Nothing or zero until code in the class assigns them, so any use must
' come after that setup.
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports DevExpress.XtraBars.Alerter
Imports System.Threading
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports caldeNex.Cloud.Management.Common

Imports System.Web
Imports System.Web.ClientServices.Providers
Imports Microsoft.VisualBasic.Logging


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal. When disposing is False (finalizer
        ' path), other managed objects may already be finalized, so they are left alone. The
        ' Nothing check covers a form whose designer never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so XtraForm frees its own window handle and resources;
        ' dropping it would leak them even when the container is handled.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches its
    ''' Handles-bound methods from the old control and attaches them to the new one; assigning
    ''' Nothing stops those handlers from firing.
    ''' </summary>
    Friend WithEvents GCLogirani As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblJezik As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPostavke As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPrijava As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPassword As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtuserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbluserName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnLogin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblZaboraviliLozinku As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cbZapamtiMe As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblPrijavljeniKorisnik As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GCAplikacije As DevExpress.XtraGrid.GridControl
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnOtkazi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ToolStripErrorLabla As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents RepositoryItemPopupContainerEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents lblSat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents chWorkOffline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAutoLogon As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TABControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TPageNovosti As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents RSSBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents TPageProgrami As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PrikaziMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrijavaMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JezikMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PostavkeMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IzlazMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TPageOglasi As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents OglasiBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents lblUkupnoOnline As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StatusBarDoleLijevoMaloSamoDuze As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AdvBand As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents colAplikacija As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colSlikaNaziv As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colRegistry As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colOpis As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colSlika As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents btnGO As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GCFirmeKorisnik As DevExpress.XtraGrid.GridControl
    Friend WithEvents GVFirmeKorisnik As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFirmaID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFIRMAIME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colURI As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPartnerNaziv As DevExpress.XtraGrid.Columns.GridColumn

    ''' <summary>
    ''' Stays Nothing until assigned, so reading a member such as Exists before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private dir_Provjere As DirectoryInfo

#Region " Global Variables "
    ''' <summary>
    ''' Declared but not created here; a Stopwatch must be instantiated and started before Elapsed
    ''' means anything.
    ''' </summary>
    Dim timi As System.Diagnostics.Stopwatch
    'Chat server is up or not
    'Trenutni kontakt

    ' sadrži informacije o poruci
    Dim porukicaInfo As AlertInfo


    ' --------------------------
    '        podaktivnosti
    ' --------------------------

    Dim AppThread As Thread
    ''' <summary>
    ''' Each of these is Nothing until a Thread is assigned, and a Thread object can be started only
    ''' once. Running the same work again needs a fresh Thread; calling Start twice on one throws
    ''' ThreadStateException.
    ''' </summary>
    Dim ReklameThread As Thread
    Dim RSSThread As Thread
    Dim CloudStatusThread As Thread
    Dim PowerUpdateThread As Thread
    Dim OnLineCheckThread As Thread

    'lineWin
    Dim procLineWin As Process

    ''' <summary>
    ''' ClientFormsAuthenticationCredentials carries a user name, a password and a remember-me flag
    ''' together, so this one field holds all three for the current user.
    ''' </summary>
    Dim myCurrUser As ClientFormsAuthenticationCredentials
    ''' <summary>
    ''' A String field defaults to Nothing, not an empty string, so comparisons or length checks on
    ''' it must allow for Nothing until it is set.
    ''' </summary>
    Dim curUpdateVerzija As String


#End Region

    Private ts As TimerState

    ''' <summary>
    ''' Integer fields start at 0, which is also the index of a grid's first row, so the initial
    ''' value alone does not show whether a row was ever recorded.
    ''' </summary>
    Private _tmrRowIndex As Integer


    ''' <summary>
    ''' Same default of 0 applies here; code reading it before assignment sees the first row's
    ''' index.
    ''' </summary>
    Private iRowPrijatelji As Integer

End Class
