' Declares this presenter's part of thirteen report navigation events, each published to the
' Composite UI EventBroker under its own topic string. The broker connects every publication to
' handlers that subscribe with the same topic, so subscribers never reference this class directly.
' Every event carries the same three-string EventArgs, which keeps the payload shape the same
' across all report screens.
Imports SCSFContrib.CompositeUI.WinForms.Progress
Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Practices.CompositeUI.Commands
Imports Microsoft.Practices.CompositeUI.Utility
Imports Microsoft.ReportingServices.Diagnostics.Internal
Imports VMHighRiskAnalysis.Interface
Imports SCSFContrib.CompositeUI.WinForms


Imports TALMEBEX.Infrastructure.Layout
Imports Microsoft.Practices.CompositeUI

Imports TALMEBEX.Infrastructure.Library
Imports SystemParameterController.Interface.SystemParameter
Imports SystemParameterController.Interface
Imports Microsoft.Practices.CompositeUI.EventBroker

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

    ''' <summary>
    ''' The broker wires publications when the presenter is built into a WorkItem, so each event
    ''' only reaches subscribers that are registered then. With no subscriber, RaiseEvent in VB does
    ''' nothing.
    ''' </summary>
    <EventPublication("VMLocalAgencyRedemption")> _
    Public Event LoadVMRedemptionLocalAgencyRedemptionMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorEBTRedemptionSummary")> _
    Public Event LoadVMRedemptionVendorEBTRedemptionSummaryMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorRedemptionRejection")> _
    Public Event LoadVMRedemptionVendorRedemptionRejectionMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    ''' <summary>
    ''' The topic string, not the event name, decides who receives the message, so renaming the
    ''' event alone leaves subscribers connected.
    ''' </summary>
    <EventPublication("VMVendorRedemptionSummary")> _
    Public Event LoadVMRedemptionVendorRedemptionSumMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorFoodItemsPurchased")> _
    Public Event LoadVMRedemptionVendorFoodItemsPurchasedMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorUPCSPurchased")> _
    Public Event LoadVMRedemptionVendorUPCSPurchasedMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorMailingLabels")> _
    Public Event LoadVMRedemptionVendorMailingLabelsMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    ''' <summary>
    ''' These events drop the Message suffix in their names, but they are published the same way and
    ''' carry the same payload.
    ''' </summary>
    <EventPublication("VMVendorCVVRedemption")> _
    Public Event LoadVMVendorCVVRedemption As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMVendorFarmers")> _
    Public Event LoadVMVendorFarmers As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("FNMonthDraw")> _
    Public Event LoadFNMonthDrawReportMessage As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMACHVendorPayments")> _
    Public Event LoadVMACHVendorPayments As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    <EventPublication("VMACHVendorClaimsAndAdjustments")> _
    Public Event LoadVMACHVendorClaimsAdjustments As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    ''' <summary>
    ''' Topic matching is an exact string comparison, so a subscriber must spell the topic exactly
    ''' as it appears here.
    ''' </summary>
    <EventPublication("FNEBTACHReconciliationExecption")> _
    Public Event LoadFNEBTACHReconciliationExecption As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
    ''' <summary>
    ''' A new report event should follow this same pattern of attribute, topic and three-string
    ''' payload.
    ''' </summary>
    <EventPublication("FNEBTACHReconciliationMonthlySummary")> _
    Public Event LoadFNEBTACHReconciliationMonthlySummary As EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))
End Class
