' Presents the report area and manages the navigation view shown in the left workspace. A
' LoadReport event creates that navigation view on first use and loads report modules from a
' catalog, or just rebuilds its navigation on later loads. A ClinicChanged event rechecks access
' to the REP area and either refreshes the navigation view or tears it down. A null
' _navigationView is what sends the next load back through creation and module loading.
Imports TALMEBEX.SecurityController.Interface
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Library.Services
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Configuration
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Services
Imports SCSFContrib.CompositeUI.WinForms.Workspaces
Imports System.Windows.Forms


Public Class ReportViewPresenter
    Inherits Presenter(Of IReportView)

#Region "Member Variables"
    ''' <summary>
    ''' Null until the first LoadReport, and null again after access to REP is lost on a clinic
    ''' change.
    ''' </summary>
    Private _navigationView As NavigationView
#End Region

    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
    End Sub

#Region "Event Handlers"
    Public Sub OnCloseView()
        CloseView()
    End Sub
    ''' <summary>
    ''' True when the security service grants access to the REP system area; it is read fresh on
    ''' each call rather than cached.
    ''' </summary>
    Public Function GetAccess() As Boolean
        Return WorkItem.Services.Get(Of ISecurityService).CanIAccessSystemAreas("REP")
    End Function
    <EventSubscription("LoadReport", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnLoadReport(ByVal sender As Object, ByVal e As EventArgs)
        ' First load creates the view and loads modules; later loads only rebuild the existing
        ' view's navigation.
        If _navigationView Is Nothing Then
            _navigationView = WorkItem.SmartParts.AddNew(Of NavigationView)
            LoadModules()
        Else
            _navigationView.SetNavigation()
        End If
        WorkItem.Workspaces("LeftWorkspace").Show(_navigationView)
        WorkItem.SmartParts.Remove(_navigationView)
        ShowBusinessAreaMessage("REP")
    End Sub
    <EventSubscription("ClinicChanged", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnClinicChanged(ByVal sender As Object, ByVal e As EventArgs(Of String))
        Dim work As OutlookBarWorkspace = DirectCast(WorkItem.Workspaces("LeftWorkspace"), OutlookBarWorkspace)
        Dim _access As Boolean = GetAccess()
        ' Enables or disables this view's entry in the outlook bar to match current access,
        ' whatever the event data holds.
        work.EnableSmartPart(View, _access)
        ' Only a change that names the REP area touches the navigation view, and only once that
        ' view exists.
        If Not e.Data Is Nothing AndAlso e.Data.Equals("REP") AndAlso Not _navigationView Is Nothing Then
            If _access Then
                _navigationView.ResetSecurity()
                _navigationView.SetNavigation()
            Else
                ' Access lost: the event data is cleared, the view is closed and disposed, and the
                ' field is nulled so the next LoadReport creates it again.
                e.Data = Nothing
                work.Close(_navigationView)
                _navigationView.Dispose()
                _navigationView = Nothing
            End If
        End If

    End Sub
#End Region

#Region "Module Loading "
    Private Sub LoadModules()
        Dim moduleInfoStore As IModuleInfoStore = WorkItem.Services.Get(Of IModuleInfoStore)(True)
        ' The catalog is given as a relative name, so the current directory is first set to the
        ' application's startup folder.
        System.Environment.CurrentDirectory = Application.StartupPath
        moduleInfoStore.SetCatalogPath("ReportCatalog.xml")
        Dim modules As IModuleInfo() = WorkItem.Services.Get(Of IModuleEnumerator)(True).EnumerateModules()
        Dim moduleLoader As IModuleLoaderService = WorkItem.Services.Get(Of IModuleLoaderService)()
        Dim [module] As IModuleInfo
        ' Modules already loaded are skipped, so repeated loads add only new ones, each loaded
        ' under the root WorkItem.
        For Each [module] In modules
            If Not CheckModuleLoaded([module]) Then
                moduleLoader.Load(WorkItem.RootWorkItem, [module])
            End If
        Next
    End Sub
    ''' <summary>
    ''' Compares the module's assembly file with each loaded assembly's manifest module name,
    ''' trimmed and case-insensitive, and stops at the first match; for example "Reports.dll"
    ''' matches " reports.dll ". An empty loaded list gives False.
    ''' </summary>
    Private Function CheckModuleLoaded(ByVal [module] As IModuleInfo)
        Dim rtn As Boolean
        Dim LModules As IList(Of Microsoft.Practices.CompositeUI.Services.LoadedModuleInfo) = WorkItem.Services.Get(Of IModuleLoaderService)().LoadedModules
        For Each info As Microsoft.Practices.CompositeUI.Services.LoadedModuleInfo In LModules
            rtn = (info.Assembly.ManifestModule.Name.Trim.Equals([module].AssemblyFile.ToString.Trim, StringComparison.CurrentCultureIgnoreCase))
            If rtn Then Exit For
        Next
        Return rtn
    End Function
#End Region
End Class
