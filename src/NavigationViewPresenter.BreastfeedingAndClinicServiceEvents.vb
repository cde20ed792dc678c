' Declares report-loading events on the navigation presenter and publishes each one through the
' CompositeUI EventBroker under a fixed topic string. Every event carries three strings in its
' arguments. The topic, not the event name, is what links a publication to its subscribers.
' Nothing here raises the events; this part of the class only defines the publishing side.
Imports TALMEBEX.Infrastructure
Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Services
Imports Microsoft.Practices.ObjectBuilder
Imports TALMEBEX.Infrastructure.Library.Entity
Imports TALMEBEX.Infrastructure.Library.Common

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region "EventBroker - Public Events"


#Region "Clinic Service"



    ''' <summary>
    ''' The EventBroker matches publications to subscriptions by this exact string. Changing the
    ''' topic cuts off any subscriber that uses it, while renaming the event does not. This topic
    ''' also leaves out the word Breastfeeding that its event name contains, so subscribers must use
    ''' it as written.
    ''' </summary>
    <EventPublication("CSDurationBasedonofBFPCContacts", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingDurationBasedonofBFPCContactsMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingEquipmentDue", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingEquipmentDueMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingPrevalencebyEquipmentIssuance", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingPrevalencebyEquipmentIssuanceMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingEquipmentIssued", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingEquipmentIssuedMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingPrevalence", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingPrevalenceMessage As EventHandler(Of EventArgs(Of String, String, String))


    ''' <summary>
    ''' Not every topic in this group starts with CSBreastfeeding, so subscribers cannot rely on a
    ''' shared prefix and must name each topic in full.
    ''' </summary>
    <EventPublication("CSReasonCeasedBreastfeeding", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingReasonCeasedBreastfeedingMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingPrevalencebyBFPCContacts", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingPrevalencebyBFPCContactsMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSBreastfeedingPrevalencebyMaternalCharacteristics", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBreastfeedingPrevalencebyMaternalCharacteristicsMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSExclusivelyBreastfeedingandFormulaIssuance", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingExclusivelyBreastfeedingandFormulaIssuanceMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSIntroductionofSupplementalFoods", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingIntroductionofSupplementalFoodsMessage As EventHandler(Of EventArgs(Of String, String, String))


    ''' <summary>
    ''' Clinic service events follow the same pattern: Global scope, three string arguments, and a
    ''' CS-prefixed topic that differs from the event name.
    ''' </summary>
    <EventPublication("CSCertificationAppointmentsNeeded", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesCertificationAppointmentsNeededMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSDisqualifiedParticipants", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesDisqualifiedParticipantsMessage As EventHandler(Of EventArgs(Of String, String, String))

    ''' <summary>
    ''' Because the scope is Global, a handler for this topic in any WorkItem receives the event,
    ''' not only handlers under the presenter's own WorkItem.
    ''' </summary>
    <EventPublication("CSImmunization", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesImmunizationMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#End Region

End Class
