' Declares the finance and vendor-monitor load events that this navigation presenter publishes
' through the Composite UI event broker. Each event is bound by its attribute to a topic string
' with global scope, so subscribers in any work item that listen on the same topic receive it. All
' events share one signature that carries three strings. Raising an event passes those strings to
' every subscriber of its topic. The file holds no state and needs no particular order of calls.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Commands
Imports Microsoft.Practices.CompositeUI.WinForms
Imports Microsoft.Practices.CompositeUI.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Layout
Imports Microsoft.Reporting.WinForms
Imports VMHighRiskAnalysis.Interface
Imports System.Resources
Imports Controls.DataGrid
Imports Controls.Common
Imports Microsoft.Practices.ObjectBuilder
Imports Controls
Imports Controls.DateTextBox
Imports SecurityController.Interface

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region "Events published by the presenter"
#Region "FINANCE"
    ''' <summary>
    ''' Subscribers connect by the topic string in the attribute, not by the event name. Renaming a
    ''' topic here breaks delivery unless every subscriber changes to match.
    ''' </summary>
    <EventPublication("FNEBTIssuedFoodBenefitsRecon", PublicationScope.Global)> Public Event LoadFNEBTIssuedFoodBenefitsRecon As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNCardBalanceCorrection", PublicationScope.Global)> Public Event LoadFNCardBalanceCorrection As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNRebateEBTInvoice", PublicationScope.Global)> Public Event LoadFNRebateEBTInvoice As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNRebateFIInvoice", PublicationScope.Global)> Public Event LoadFNRebateFIInvoice As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNEBTARFsNotProcessedACH", PublicationScope.Global)> Public Event LoadFNEBTARFsNotProcessedACH As EventHandler(Of EventArgs(Of String, String, String))
#End Region

#Region "VEND MONITOR"
    <EventPublication("VMClaimSubmissionErrors", PublicationScope.Global)> Public Event LoadVMClaimSubmissionErrors As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMPointOfSalesErrors", PublicationScope.Global)> Public Event LoadVMPointOfSalesErrors As EventHandler(Of EventArgs(Of String, String, String))
    ''' <summary>
    ''' The topic is "VMRetailerNTEExceptions" (singular), but the event is
    ''' LoadVMRetailersNTEExceptions. Subscribers must use the singular topic string.
    ''' </summary>
    <EventPublication("VMRetailerNTEExceptions", PublicationScope.Global)> Public Event LoadVMRetailersNTEExceptions As EventHandler(Of EventArgs(Of String, String, String))

#End Region
#Region "FINANCE"
    ''' <summary>
    ''' The topic includes "Of" ("FNAmountOfDailySettlement"), but the event name
    ''' LoadFNAmountDailySettlement does not. Subscribers must match the topic spelling.
    ''' </summary>
    <EventPublication("FNAmountOfDailySettlement", PublicationScope.Global)> Public Event LoadFNAmountDailySettlement As EventHandler(Of EventArgs(Of String, String, String))
#End Region
#Region "VEND MONITOR"
    ''' <summary>
    ''' This event and those below keep the same global scope and three-string signature as the
    ''' others, so handlers written for one topic fit any of them.
    ''' </summary>
    <EventPublication("VMEBTOverRedemption", PublicationScope.Global)> Public Event LoadVMEBTOverRedemption As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMPercentofFoodRedeemedState", PublicationScope.Global)> Public Event LoadVMPercentofFoodRedeemedState As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMPercentofFoodRedeemedLA", PublicationScope.Global)> Public Event LoadVMPercentofFoodRedeemedLA As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMUPCPLUSalesByVendor", PublicationScope.Global)> Public Event LoadVMUPCPLUSalesByVendor As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMVendorEBTSales", PublicationScope.Global)> Public Event LoadVMVendorEBTSales As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMVendorFormulaStocking", PublicationScope.Global)> Public Event LoadVMVendorFormulaStocking As EventHandler(Of EventArgs(Of String, String, String))
#End Region
#End Region

End Class
