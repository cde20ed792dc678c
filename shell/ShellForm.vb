' The shell's main window: the Outlook bar on the left, the report viewers on the right, a clinic
' chooser and a Close command above, the business-area message below. It relays the topics the
' client's shell relays.
Imports System.IO
Imports System.Xml.Serialization
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.WinForms
Imports SCSFContrib.CompositeUI.WinForms.Workspaces
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities

''' <summary>
''' The form must be built through the work item, as Main does, so that WorkItem is injected and the
''' EventSubscription methods are wired to their topics.
''' </summary>
Public Class ShellForm
    Inherits Form

    Public ReadOnly LeftWorkspace As New OutlookBarWorkspace With {.Dock = DockStyle.Left, .Width = 280}
    Public ReadOnly MainWorkspace As New DeckWorkspace With {.Dock = DockStyle.Fill}
    Private ReadOnly _clinics As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Private ReadOnly _message As New ToolStripStatusLabel()

    <ServiceDependency()> _
    Public Property WorkItem() As WorkItem

    Public Sub New()
        Text = "TALMEBEX"
        Size = New Size(1200, 800)
        Dim tools As New ToolStrip()
        tools.Items.Add(New ToolStripLabel("Clinic:"))
        tools.Items.Add(_clinics)
        ' The handler reads WorkItem only when clicked, after injection has set it.
        tools.Items.Add(New ToolStripButton("Close", Nothing, Sub() WorkItem.EventTopics("Close").Fire(Me, New EventArgs(Of Boolean)(True))))
        Dim status As New StatusStrip()
        status.Items.Add(_message)
        ' The controls are added in this order so the filling main workspace docks last and takes
        ' what the tool strip, status strip and left workspace leave.
        Controls.Add(MainWorkspace)
        Controls.Add(LeftWorkspace)
        Controls.Add(tools)
        Controls.Add(status)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' The cast needs the shell's own security service in the root services; any other
        ' implementation throws InvalidCastException.
        Dim security As ShellSecurityService = DirectCast(WorkItem.Services.Get(Of ISecurityService)(), ShellSecurityService)
        _clinics.Items.AddRange(security.ClinicNames)
        _clinics.SelectedItem = security.Clinic
        ' The handler is attached after the initial selection so that setting it does not fire
        ' ClinicChanged at load.
        AddHandler _clinics.SelectedIndexChanged, Sub()
                                                      ' Permissions are re-read before ClinicChanged
                                                      ' fires, so subscribers asking the security service
                                                      ' already see the new clinic.
                                                      security.SelectClinic(CStr(_clinics.SelectedItem))
                                                      WorkItem.EventTopics("ClinicChanged").Fire(Me, New EventArgs(Of String)("REP"))
                                                  End Sub
    End Sub

    <EventSubscription("RequestReport", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnRequestReport(ByVal sender As Object, ByVal e As System.EventArgs)
        WorkItem.EventTopics("LoadReport").Fire(Me, e)
    End Sub

    <EventSubscription("ShowBusinessAreaMessage", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowBusinessAreaMessage(ByVal sender As Object, ByVal e As EventArgs(Of String))
        ' For example, Data "REP" shows "Business area: REP".
        _message.Text = "Business area: " & e.Data
    End Sub

    <EventSubscription("RemoveSystemMessage", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnRemoveSystemMessage(ByVal sender As Object, ByVal e As System.EventArgs)
        _message.Text = String.Empty
    End Sub

    ''' <summary>Answers as the high-risk analysis part would: the saved FI configuration.</summary>
    <EventSubscription("VMHighRiskVendorAnalysis", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnHighRiskVendorAnalysis(ByVal sender As Object, ByVal e As EventArgs(Of String, String, String))
        ' The three strings are not used; only the topic picks FI here and EBT below.
        ShowHighRiskAnalysis(True)
    End Sub

    <EventSubscription("VMEBTHighRiskVendorAnalysis", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnEBTHighRiskVendorAnalysis(ByVal sender As Object, ByVal e As EventArgs(Of String, String, String))
        ShowHighRiskAnalysis(False)
    End Sub

    Private Sub ShowHighRiskAnalysis(ByVal fi As Boolean)
        Dim configurations As cHRVAReportConfiguration()
        ' The file is read on every request, so edits take effect without a restart; a missing
        ' file throws.
        Using file As Stream = System.IO.File.OpenRead(Path.Combine(Application.StartupPath, "HRVAConfigurations.xml"))
            configurations = DirectCast(New XmlSerializer(GetType(cHRVAReportConfiguration())).Deserialize(file), cHRVAReportConfiguration())
        End Using
        ' Takes the first configuration in file order whose family matches; finding no match
        ' throws InvalidOperationException, as does reaching one with no FIIn before a match.
        Dim configuration As cHRVAReportConfiguration = configurations.First(Function(c) c.FIIn.Value = fi)
        ' The topic name contains a space, and subscribers must match it exactly.
        WorkItem.EventTopics("Report Viewer").Fire(Me, New EventArgs(Of cHRVAReportConfiguration)(configuration))
    End Sub

End Class
