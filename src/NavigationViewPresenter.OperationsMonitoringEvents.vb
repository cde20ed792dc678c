' Declares the presenter's outgoing notifications for the operations monitoring, time study and
' WIC outreach reports, each published through the Composite UI event broker under a global topic
' string. When one of these events is raised, the broker passes it to subscribers registered for
' the same topic in any work item, so the topic string, not the event name, is the link to the
' handlers. Every event carries three strings in a generic EventArgs, whose meaning is set by the
' code that raises and handles it.
Imports Microsoft.Practices.CompositeUI.EventBroker

Imports TALMEBEX.Infrastructure.Interface

Partial Public Class NavigationViewPresenter
    Inherits TALMEBEX.Infrastructure.Interface.Presenter(Of INavigationView)

    'OP Monitoring 

    <EventPublication("OPClinicMonitoring", PublicationScope.Global)> _
    Public Event LoadOPMonitoringClinicMonitoringMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' The topic string and the event name differ here, as in most of these declarations; renaming
    ''' the event leaves subscribers connected, but editing the topic string disconnects them.
    ''' </summary>
    <EventPublication("OPClinicProfile", PublicationScope.Global)> _
    Public Event LoadOPMonitoringClinicProfileMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPCombineAndAverageTailoredPackage", PublicationScope.Global)> _
    Public Event LoadOPMonitoringCombineAndAverageTailoredPackage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPFamilyCustomerServiceLog", PublicationScope.Global)> _
    Public Event LoadOPMonitoringFamilyCustomerServiceLogReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPInterstateDualParticipation", PublicationScope.Global)> _
    Public Event LoadOPMonitoringInterstateDualParticipationReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPLAEligibilityPerformance", PublicationScope.Global)> _
    Public Event LoadOPMonitoringLAEligibilityPerformanceReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPLocalAgencyProfile", PublicationScope.Global)> _
    Public Event LoadOPMonitoringLocalAgencyProfileReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPNoShow", PublicationScope.Global)> _
    Public Event LoadOPMonitoringNoShowReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' A subscriber must use this topic exactly as written, including the lowercase "and" in the
    ''' middle.
    ''' </summary>
    <EventPublication("OPPartViolationsSanctionsandClaims", PublicationScope.Global)> _
    Public Event LoadOPMonitoringPartViolationsSanctionsandClaimsReportMessage As EventHandler(Of EventArgs(Of String, String, String))


    ''' <summary>
    ''' Two of the time study topics begin with "OPTimeStudy", while non-scheduled activity
    ''' publishes under "OPNonScheduledActivity", so handlers cannot assume a shared prefix.
    ''' </summary>
    <EventPublication("OPTimeStudyFTE", PublicationScope.Global)> _
    Public Event LoadOPTimeTimeStudyFTEReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPTimeStudyPayroll", PublicationScope.Global)> _
    Public Event LoadOPTimeStudyPayrollReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPNonScheduledActivity", PublicationScope.Global)> _
    Public Event LoadOPTimeNonScheduledActivityReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("OPWICOutreachActivity", PublicationScope.Global)> _
    Public Event LoadOPWICWICOutreachActivityReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' The outreach activity report and the mailing labels publish under separate topics, so a
    ''' handler subscribed to one receives nothing from the other.
    ''' </summary>
    <EventPublication("OPWICOutreachMailingLabels", PublicationScope.Global)> _
    Public Event LoadOPWICWICOutreachMailingLabelsMessage As EventHandler(Of EventArgs(Of String, String, String))

End Class
