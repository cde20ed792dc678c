' Declares events on the navigation presenter that the CompositeUI event broker publishes
' application-wide, one per finance, EBT card or inventory report topic. Each event is bound to a
' topic string rather than to its member name, so any component subscribing to that topic in any
' WorkItem receives it when the presenter raises the event. Every event carries three strings.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports SCSFContrib.CompositeUI.WinForms.Services

Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.Services

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

    ''' <summary>
    ''' Subscribers match on the topic string exactly, so changing a topic silently disconnects its
    ''' listeners while the code still compiles.
    ''' </summary>
    <EventPublication("FNBankReconciliation", PublicationScope.Global)>
    Public Event LoadFNRedemptionBankReconciliationReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNFiscalYearGrantSummary", PublicationScope.Global)>
    Public Event LoadFNGrantFiscalYearGrantSummaryReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("FNPriceResend", PublicationScope.Global)>
    Public Event LoadFNGrantPriceResendMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' Global scope sends these events across all WorkItems, not only this presenter's own WorkItem
    ''' and its children.
    ''' </summary>
    <EventPublication("OPEBTCardIssuedDisposition", PublicationScope.Global)>
    Public Event LoadOPEBTEBTCardIssuedDispositionReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    ''' <summary>
    ''' The member name and the topic differ here, so find subscribers by the topic string, not by
    ''' the event name.
    ''' </summary>
    <EventPublication("OPEBTReplacementCards", PublicationScope.Global)>
    Public Event LoadOPEBTEBTCardsAbnormalDispositionReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPUPCPurchases", PublicationScope.Global)>
    Public Event LoadOPEBTUPCPurchasesReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPUPCNotPurchases", PublicationScope.Global)>
    Public Event LoadOPEBTUPCNotPurchasesReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    ''' <summary>
    ''' The topic is also different from the member name here: subscribers listen for
    ''' "OPEBTCardLAClinicAdjustments".
    ''' </summary>
    <EventPublication("OPEBTCardLAClinicAdjustments", PublicationScope.Global)>
    Public Event LoadOPEBTInvPointAdj As EventHandler(Of EventArgs(Of String, String, String))
    ''' <summary>
    ''' Subscribers listen for "OPEBTCardInventoryCurrVault", not for any name based on the event.
    ''' </summary>
    <EventPublication("OPEBTCardInventoryCurrVault", PublicationScope.Global)>
    Public Event LoadOPEBTVaultSnapshot As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPEBTCardLACountSummary", PublicationScope.Global)>
    Public Event LoadOPEBTLACountSummary As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPReceivedNotVerifiedCardInventory", PublicationScope.Global)>
    Public Event LoadOPReceivedNotVerifiedCardInventory As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' Each event needs its own distinct topic, and these inventory reports keep to that.
    ''' </summary>
    <EventPublication("OPNonSerializedInventoryOrderReceivedSummary", PublicationScope.Global)>
    Public Event LoadOPInventoryNonSerializedInventoryOrderReceivedSummaryReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPNonSerializedInventoryOrderReceivedDetail", PublicationScope.Global)>
    Public Event LoadOPInventoryNonSerializedInventoryOrderReceivedDetailReportMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("OPSerializedInventory", PublicationScope.Global)>
    Public Event LoadOPInventorySerializedInventoryReportMessage As EventHandler(Of EventArgs(Of String, String, String))

End Class
