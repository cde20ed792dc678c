' Declares event publications for the FMNP participant and scheduling report screens. The CAB
' event broker ties each event to a topic string. With global scope, raising an event reaches
' every subscriber registered to that same topic anywhere in the application, not only in the
' presenter's own work item. All events share one payload type of three strings, so the publisher
' and its subscribers must agree on what each position carries. The class keeps no other state
' here.
Imports Microsoft.Practices.CompositeUI.Commands
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports TALMEBEX.ReportViewModule.Constants
Imports TALMEBEX.Infrastructure.Layout
Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Reporting.WinForms
Imports VMHighRiskAnalysis.Interface
Imports SecurityController.Interface
Imports TALMEBEX.Infrastructure.Library

Partial Public Class NavigationViewPresenter
  Inherits Presenter(Of INavigationView)

#Region "Publishing Load Messages"

#Region "Publishing Load Messages For FMNP Participants"

#Region "Publishing Screen Messages For FMNP Participants"

  ''' <summary>
  ''' Subscribers match on the topic string, not on the event name. Renaming this event leaves
  ''' subscriptions intact, but changing the topic silently cuts off any subscriber still using the
  ''' old string.
  ''' </summary>
  <EventPublication("OPWICOutreachOrganizationListing", PublicationScope.Global)> _
      Public Event LoadOPWICWICOutreachOrganizationListingMessage As EventHandler(Of EventArgs(Of String, String, String))

  ''' <summary>
  ''' Each topic should stay distinct: two publications sharing a topic would reach the same
  ''' subscribers, which could not tell the sources apart.
  ''' </summary>
  <EventPublication("SACodeTable", PublicationScope.Global)> _
      Public Event LoadSACodeTableMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SAFMNPCheckActivity", PublicationScope.Global)> _
      Public Event LoadSAFarmersFMNPCheckActivityMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SAFMNPNotScheduled", PublicationScope.Global)> _
      Public Event LoadSAFarmersFMNPNotScheduledMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SAFMNPRefusal", PublicationScope.Global)> _
      Public Event LoadSAFarmersFMNPRefusalMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SAFMNPCheckRedemption", PublicationScope.Global)> _
      Public Event LoadSAFarmersFMNPCheckRedemptionMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SAFMNPDistributedCheck", PublicationScope.Global)> _
      Public Event LoadSAFarmersFMNPDistributedCheckMessage As EventHandler(Of EventArgs(Of String, String, String))

  ''' <summary>
  ''' The topic spells out "Participants" while the event name shortens it. Only the topic, written
  ''' exactly as here, decides which subscribers receive the raise.
  ''' </summary>
  <EventPublication("SAEstimatedEligibleParticipantsforFMNP", PublicationScope.Global)> _
      Public Event LoadSAFarmersEstimatedEligiblePartforFMNPMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#End Region

#Region "Publishing Load Messages For Scheduling"

#Region "Publishing Screen Messages For Scheduling"

  ''' <summary>
  ''' Scheduling publications follow the same pattern: global scope, a three-string payload, and a
  ''' topic that must match the subscriber's attribute.
  ''' </summary>
  <EventPublication("SCAppointmentSummary", PublicationScope.Global)> _
         Public Event LoadSCAppointmentSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SCHighRiskMissedAppointment", PublicationScope.Global)> _
      Public Event LoadSCHighRiskMissedAppointmentReportMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SCInterpreterNeeds", PublicationScope.Global)> _
         Public Event LoadSCInterpreterNeedsReportMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SCMassRescheduling", PublicationScope.Global)> _
    Public Event LoadSCMassReschedulingReportMessage As EventHandler(Of EventArgs(Of String, String, String))

  <EventPublication("SCMissedAppointment", PublicationScope.Global)> _
    Public Event LoadSCMissedAppointmentReportMessage As EventHandler(Of EventArgs(Of String, String, String))

  ''' <summary>
  ''' A new report screen needs another publication like this one, with its own topic and a
  ''' subscriber that declares the same topic.
  ''' </summary>
  <EventPublication("SCProcessingStandardsNonCompliance", PublicationScope.Global)> _
      Public Event LoadSCProcessingStandardsNonComplianceReportMessage As EventHandler(Of EventArgs(Of String, String, String))


#End Region
#End Region

#End Region


End Class
