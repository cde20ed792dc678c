' Declares the global event-broker topics that NavigationViewPresenter publishes to ask other
' parts of the application to load clinic-services, food-benefit and redemption screens. Each
' event is tied by its EventPublication attribute to a topic string. The CompositeUI event broker
' connects it at run time to any subscriber that declares the same topic, and
' PublicationScope.Global lets subscribers in any work item receive it. Every handler gets an
' EventArgs carrying three strings.
#Region " Imports Statements "

Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SimpleEventBroker

#End Region

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region " Class Member Declarations "

#End Region

#Region " Events "

#Region " Clinic Services "

    ''' <summary>
    ''' Subscribers match on the topic string, not on the event name, so changing "CSOutreach" or
    ''' any other topic here detaches existing handlers without a compile error.
    ''' </summary>
    <EventPublication("CSOutreach", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesOutreachMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSProrationOverride", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesProrationOverrideMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSReferralDetail", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesReferralDetailMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSReferralSummary", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesReferralSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSZipcode", PublicationScope.Global)> _
    Public Event LoadCSClinicServicesZipcodeMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region " CS FoodBenefit "
    ''' <summary>
    ''' Topic strings in this region do not follow the event names: this event publishes under
    ''' "CSAuditTrail", while its name adds FoodBenefit and Report. Search by topic when tracing
    ''' handlers.
    ''' </summary>
    <EventPublication("CSAuditTrail", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitCSAuditTrailReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSFIActivitybyLocalAgency", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitFIActivitybyLocalAgencyMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSFoodPackageModification", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitFoodPackageModificationMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSFormulaIssuance", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitFormulaIssuanceMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSFormulaFirstIntroduced", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitFormulaFirstIntroducedMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSVoidedFIsthathavebeenRedeemedorRejected", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitVoidedFIsthathavebeenRedeemedorRejectedMessage As EventHandler(Of EventArgs(Of String, String, String))


    <EventPublication("CSNoFoodBenefitsPickup", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitCSNoFoodBenefitsPickupReportMessage As EventHandler(Of EventArgs(Of String, String, String))

    <EventPublication("CSRemoteBenefits", PublicationScope.Global)> _
    Public Event LoadCSFoodBenefitCSRemoteBenefitsReportMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region
#Region "Redemption Business Area"
    ''' <summary>
    ''' The redemption event uses the FN prefix in its topic rather than CS, so its subscribers
    ''' listen on "FNEBTCategoryHistory".
    ''' </summary>
    <EventPublication("FNEBTCategoryHistory", PublicationScope.Global)> _
    Public Event LoadFNRedemptionEBTCategoryHistoryMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region
#End Region

End Class
