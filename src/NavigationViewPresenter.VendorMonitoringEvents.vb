' Declares, for the navigation presenter, events that the CompositeUI event broker publishes, each
' carrying three strings to report-loading subscribers. The EventPublication attribute ties each
' event to a topic string. The broker routes a raise to every handler subscribed under that exact
' topic, so publisher and subscribers share only the topic name and the argument type.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

    ''' <summary>
    ''' Subscribers match on the topic string, not on the event name, so changing it disconnects
    ''' them without any compile error.
    ''' </summary>
    <EventPublication("SCTransferOut")> _
    Public Event LoadSCTransferOutReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMHighRiskVendorAnalysis")> _
    Public Event LoadVMHighRiskVendorAnalysisReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' The topic's word order differs from the event name; keep the topic as it stands, because
    ''' subscribers key on it.
    ''' </summary>
    <EventPublication("VMEBTHighRiskVendorAnalysis")> _
    Public Event LoadEBTVMHighRiskVendorAnalysisReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' Handlers for this topic need a signature taking EventArgs(Of String, String, String) so they
    ''' fit the published event.
    ''' </summary>
    <EventPublication("VMVendorList")> _
    Public Event LoadVNMonitoringAuthorizedVendorMessage As EventHandler(Of EventArgs(Of String, String, String))


    <EventPublication("VMVendorAuthorizationsActionsScheduledandCompleted")> _
    Public Event LoadVNMonitoringVendorAuthorizationsActionsScheduledandCompletedMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorFeedback")> _
    Public Event LoadVNMonitoringVendorFeedbackMessage As EventHandler(Of EventArgs(Of String, String, String))


    <EventPublication("VMRoutineMonitoring")> _
    Public Event LoadVNMonitoringRoutineMonitoringMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMInvestigationsConducted")> _
    Public Event LoadVNMonitoringInvestigationsConductedMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorSanctionSummary")> _
    Public Event LoadVNMonitoringVendorSanctionSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorRiskSummary")> _
    Public Event LoadVNMonitoringVendorRiskSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorCompletedEducation")> _
    Public Event LoadVNMonitoringVendorCompletedEducationMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorPlannedEducation")> _
    Public Event LoadVNMonitoringVendorPlannedEducationMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("VMVendorSalesAnalysis")> _
    Public Event LoadVNMonitoringVendorSalesAnalysisMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' Every event here shares the same three-string argument type, so a new report topic can
    ''' follow this same pattern.
    ''' </summary>
    <EventPublication("VMDisplayFINumberContents")> _
    Public Event LoadVNMonitoringDisplayFINumberContentsMessage As EventHandler(Of EventArgs(Of String, String, String))
End Class
