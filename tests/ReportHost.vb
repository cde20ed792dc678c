Imports System.IO
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Services
Imports Microsoft.Practices.CompositeUI.WinForms
Imports SCSFContrib.CompositeUI.WinForms.Workspaces
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.ReportViewModule
Imports TALMEBEX.SecurityController.Interface.BusinessEntities
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Joins the module as the shell does: a root work item with the two workspaces on a shown form,
''' the test's own security and system-parameter services, and the module loaded from its catalog.
''' </summary>
Public NotInheritable Class ReportHost
    Implements IDisposable

    Public ReadOnly Root As New WorkItem()
    Public ReadOnly Security As New TestSecurityService()
    Public ReadOnly Parameters As New TestSystemParameterService()
    Public ReadOnly Loader As New ModuleLoaderService()
    Public ReadOnly LeftWorkspace As New OutlookBarWorkspace With {.Dock = DockStyle.Left, .Width = 250}
    Public ReadOnly MainWorkspace As New DeckWorkspace With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' The workspaces sit on this form, which is shown in the constructor so their controls get
    ''' window handles before the module loads.
    ''' </summary>
    Private ReadOnly _form As New Form With {.Size = New Drawing.Size(1000, 700)}
    Private ReadOnly _listener As TopicListener
    ''' <summary>
    ''' The working directory at construction is restored on Dispose, so a change made while a test
    ''' runs does not carry into the next one.
    ''' </summary>
    Private ReadOnly _directory As String = Environment.CurrentDirectory

    Shared Sub New()
        ' The module reads its catalog from the start-up folder of the program that runs it, which
        ' under the test host is the host's folder: the catalog is placed there as an install would.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ReportCatalog.xml"), Path.Combine(Application.StartupPath, "ReportCatalog.xml"), True)
    End Sub

    ''' <summary>
    ''' The access argument sets what CanIAccessSystemAreas answers. With withMainWorkspace False
    ''' the deck stays on the form but is not registered under the name MainWorkspace.
    ''' </summary>
    Public Sub New(Optional ByVal access As Boolean = True, Optional ByVal withMainWorkspace As Boolean = True)
        Security.Access = access
        _form.Controls.Add(MainWorkspace)
        _form.Controls.Add(LeftWorkspace)
        _form.Show()
        Dim catalog As New FileCatalogModuleEnumerator()
        ' Services, workspaces and the listener are all added to Root before Loader.Load, so the
        ' module finds them while it loads.
        Root.Services.Add(Of ISecurityService)(Security)
        Root.Services.Add(Of ISystemParameterService)(Parameters)
        ' One catalog instance is registered under both interfaces, so whatever asks for either
        ' gets the same object.
        Root.Services.Add(Of IModuleInfoStore)(catalog)
        Root.Services.Add(Of IModuleEnumerator)(catalog)
        Root.Services.Add(Of IModuleLoaderService)(Loader)
        LeftWorkspace.WorkItem = Root
        Root.Workspaces.Add(LeftWorkspace, "LeftWorkspace")
        If withMainWorkspace Then Root.Workspaces.Add(MainWorkspace, "MainWorkspace")
        ' AddNew places the listener in Root, which wires its EventSubscription methods to Root's
        ' topics before the module publishes anything.
        _listener = Root.Items.AddNew(Of TopicListener)()
        ' This path points at the copy the shared constructor made in the start-up folder.
        catalog.SetCatalogPath(Path.Combine(Application.StartupPath, "ReportCatalog.xml"))
        Loader.Load(Root, catalog.EnumerateModules())
    End Sub

    Public Sub Publish(ByVal topic As String, Optional ByVal e As System.EventArgs = Nothing)
        ' The host is the sender, and missing arguments become EventArgs.Empty. DoEvents then lets
        ' queued window messages run before the test asserts.
        Root.EventTopics(topic).Fire(Me, If(e, System.EventArgs.Empty))
        Application.DoEvents()
    End Sub

    ''' <summary>Topics heard that the module sends out, as "topic:data".</summary>
    Public ReadOnly Property Heard() As List(Of String)
        Get
            Return _listener.Heard
        End Get
    End Property

    Public ReadOnly Property ReportsGroup() As Button
        Get
            ' The search covers every nested control. Single throws unless exactly one button
            ' reads Reports.
            Return AllControls(LeftWorkspace).OfType(Of Button)().Single(Function(b) b.Text = "Reports")
        End Get
    End Property

    Public ReadOnly Property Tree() As NavigationView
        Get
            ' This gives Nothing until LoadReport has put the tree in the left workspace.
            Return LeftWorkspace.SmartParts.OfType(Of NavigationView)().SingleOrDefault()
        End Get
    End Property

    ''' <summary>Opens the reports as the shell does for the Reports group, and returns the tree.</summary>
    Public Function OpenTree() As NavigationView
        ' OpenTree publishes the same topic the shell uses, so a second call, or
        ' Publish("LoadReport"), rebuilds or re-secures the open tree.
        Publish("LoadReport")
        Return Tree
    End Function

    Public Function Node(ByVal name As String) As TreeNode
        ' The True argument makes Find match node names at every depth. SingleOrDefault gives
        ' Nothing for a missing name and throws if the name repeats.
        Return Tree.tvwReportMenu.Nodes.Find(name, True).SingleOrDefault()
    End Function

    ''' <summary>Selects a node of the tree as a click would.</summary>
    Public Sub SelectNode(ByVal name As String)
        ' Setting SelectedNode raises the tree's selection events as a click does. For an unknown
        ' name it clears the selection.
        Tree.tvwReportMenu.SelectedNode = Node(name)
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Viewers() As ReportViewerView()
        Get
            ' The array is empty when nothing has opened a viewer.
            Return MainWorkspace.SmartParts.OfType(Of ReportViewerView)().ToArray()
        End Get
    End Property

    ''' <summary>What the only open viewer asked the report server for.</summary>
    Public ReadOnly Property Request() As String
        Get
            ' The tests read this text as lines of the form "Report: path", "Parameter name =
            ' value" and "Credentials: ...". Single throws unless exactly one viewer is open.
            Return Viewers.Single().ReportViewer1.Text
        End Get
    End Property

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Each control is followed by all of its descendants, depth first.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the form also disposes the workspaces and every view placed on it.
        _form.Dispose()
        Environment.CurrentDirectory = _directory
    End Sub
End Class

''' <summary>Hears what the module publishes for the shell and the other parts of the client.</summary>
Public Class TopicListener
    ''' <summary>
    ''' Entries are appended in the order the topics fire.
    ''' </summary>
    Public ReadOnly Heard As New List(Of String)

    <EventSubscription("ShowBusinessAreaMessage")> _
    Public Sub OnShowBusinessAreaMessage(ByVal sender As Object, ByVal e As EventArgs(Of String))
        Heard.Add("ShowBusinessAreaMessage:" & e.Data)
    End Sub

    <EventSubscription("SACodeTable")> _
    Public Sub OnCodeTable(ByVal sender As Object, ByVal e As EventArgs(Of String, String, String))
        ' Only the third argument is kept. The navigation tests expect it to be the report's help
        ' path.
        Heard.Add("SACodeTable:" & e.Third)
    End Sub

    <EventSubscription("VMHighRiskVendorAnalysis")> _
    Public Sub OnHighRiskVendorAnalysis(ByVal sender As Object, ByVal e As EventArgs(Of String, String, String))
        Heard.Add("VMHighRiskVendorAnalysis:" & e.Third)
    End Sub

    <EventSubscription("VMEBTHighRiskVendorAnalysis")> _
    Public Sub OnEBTHighRiskVendorAnalysis(ByVal sender As Object, ByVal e As EventArgs(Of String, String, String))
        Heard.Add("VMEBTHighRiskVendorAnalysis:" & e.Third)
    End Sub
End Class

Public Class TestSecurityService
    Implements ISecurityService

    ''' <summary>
    ''' Access False closes every system area, including REP.
    ''' </summary>
    Public Access As Boolean = True
    ''' <summary>Units whose permission has CanEnable off.</summary>
    Public ReadOnly Denied As New HashSet(Of String)
    ''' <summary>Units with no permission record at all.</summary>
    Public ReadOnly Unrecorded As New HashSet(Of String)
    ''' <summary>
    ''' ResetSecurity only increments Resets, so a test can check how often the module asked for a
    ''' reset.
    ''' </summary>
    Public Resets As Integer

    Public Function CanIAccessSystemAreas(ByVal systemArea As String) As Boolean Implements ISecurityService.CanIAccessSystemAreas
        Return Access AndAlso systemArea = "REP"
    End Function

    Public Function GetMyPermission(ByVal systemArea As String, ByVal unitName As String) As Permission Implements ISecurityService.GetMyPermission
        ' Nothing is returned for any area but REP and for unrecorded units. Otherwise the record
        ' has CanEnable off only for names in Denied.
        If systemArea <> "REP" OrElse Unrecorded.Contains(unitName) Then Return Nothing
        Return New Permission With {.CanEnable = Not Denied.Contains(unitName)}
    End Function

    Public Sub ResetSecurity() Implements ISecurityService.ResetSecurity
        Resets += 1
    End Sub
End Class

Public Class TestSystemParameterService
    Implements ISystemParameterService

    ''' <summary>
    ''' These defaults describe an online EBT site with every optional feature on. A test overrides
    ''' single keys before OpenTree.
    ''' </summary>
    Public ReadOnly Values As New Dictionary(Of String, String) From {
        {"System.FoodBenefitDeliveryMethod", "EBT"},
        {"EBT.EBTDeliveryMethod", "Online"},
        {"EBT.CardInventoryIsInWICSystem", "Yes"},
        {"ClinicServices.UseFarmersMarket", "Yes"},
        {"System.EBT.APLTypeIsUsed", "Yes"}}

    Public Function GetSystemParameter(ByVal name As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
        ' The indexer throws KeyNotFoundException for a name not listed, so reading any parameter
        ' beyond these five makes the test fail.
        Return New cSystemParameter With {.CharacterValue = Values(name)}
    End Function
End Class
