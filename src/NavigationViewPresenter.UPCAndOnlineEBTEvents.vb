' Declares the navigation events this presenter publishes through the Composite UI Application
' Block event broker, one per report or screen a menu item can open. The broker routes each raised
' event by the topic string in its attribute, not by the event's name. It delivers the event to
' every subscriber registered on that exact topic, so changing a topic string without changing its
' subscribers disconnects that menu item. Global scope lets subscribers in any WorkItem receive
' these events. Every event carries three strings in Controls.EventArgs.
Imports System
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.ObjectBuilder
Imports VMHighRiskAnalysis.Interface
Imports Controls = TALMEBEX.Infrastructure.Interface

Partial Public Class NavigationViewPresenter
    Inherits Controls.Presenter(Of INavigationView)

    ''' <summary>
    ''' Subscribers match on the topic string, so this event and its topic use different wording
    ''' while still forming one route.
    ''' </summary>
    <EventPublication("VMVendorUPCPLUSalesReport", PublicationScope.Global)> _
    Public Event LoadVMVendorUPCSales As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMVendorUPCPriceIncrease", PublicationScope.Global)> _
    Public Event LoadVMVendorUPCPriceIncrease As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMVendorQuarterly", PublicationScope.Global)> _
    Public Event LoadVMVendorQuarterly As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMFormulaPurchased", PublicationScope.Global)> _
    Public Event LoadVMFormulaPurchased As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMTopUPCSold", PublicationScope.Global)> _
    Public Event LoadVMTopUPCSold As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMUPCPriceCompare", PublicationScope.Global)> _
    Public Event LoadVMUPCPriceCompare As EventHandler(Of Controls.EventArgs(Of String, String, String))

    ''' <summary>
    ''' The event name and topic differ here: LoadVMUPCList publishes on VMVendorUPCPLUList, which
    ''' is a separate topic from the vendor-specific one below, so each list reaches its own
    ''' subscribers.
    ''' </summary>
    <EventPublication("VMVendorUPCPLUList", PublicationScope.Global)> _
    Public Event LoadVMUPCList As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMVendorUPCPLUListForVendor", PublicationScope.Global)> _
    Public Event LoadVMUPCListVendor As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMUPCPLUPurchased", PublicationScope.Global)> _
    Public Event LoadVMUPCPLUPurchased As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("VMUPCPLUNotPurchased", PublicationScope.Global)> _
    Public Event LoadVMUPCPLUNotPurchased As EventHandler(Of Controls.EventArgs(Of String, String, String))

    'Add CS Out-of-balance-Report to Remote Benefits submenu
    <EventPublication("CSRemoteBenefitsOutOfBalance", PublicationScope.Global)> _
        Public Event LoadCSRemoteBenefitsOutOfBalance As System.EventHandler(Of TALMEBEX.Infrastructure.Interface.EventArgs(Of String, String, String))

    <EventPublication("VMElectronicCashRegisterSystem", PublicationScope.Global)> _
    Public Event LoadVMElectronicCashRegisterSystem As EventHandler(Of Controls.EventArgs(Of String, String, String))

    <EventPublication("FNAccountBalanceCorrection", PublicationScope.Global)> _
    Public Event LoadFNAccountBalanceCorrection As EventHandler(Of Controls.EventArgs(Of String, String, String))

    ''' <summary>
    ''' The two SAOnlineEBTMsg topics are distinct, so the daily grid and the disposition screen are
    ''' subscribed and opened independently.
    ''' </summary>
    <EventPublication("SAOnlineEBTMsgDailyGrid", PublicationScope.Global)> _
    Public Event LoadSAOnlineEBTMsgDailyGrid As EventHandler(Of Controls.EventArgs(Of String, String, String))

    ''' <summary>
    ''' Raising an event whose topic has no subscriber has no effect, so a topic mismatch shows only
    ''' as a menu item that opens nothing.
    ''' </summary>
    <EventPublication("SAOnlineEBTMsgDisposition", PublicationScope.Global)> _
    Public Event LoadSAOnlineEBTMsgDisposition As EventHandler(Of Controls.EventArgs(Of String, String, String))

End Class
