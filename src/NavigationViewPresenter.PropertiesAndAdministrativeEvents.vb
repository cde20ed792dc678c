' Holds the navigation presenter's feature switches, report permission check, close handling and
' the global events it can publish. The container injects the system parameter service through the
' write-only setter, and the read-only properties use it each time they are read, so reading any
' of them before injection fails. Most switches trim and upper-case the stored character value so
' callers can compare against fixed uppercase text. Access to a report unit is looked up through
' the security service on every call, and the published events reach subscribers through the event
' broker by topic string.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Services
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Commands
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SecurityController.Interface.BusinessEntities
Imports Infrastructure.Control
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities.Filters
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Interface
Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region "Members Variables"

#End Region

#Region "Properties"

    ''' <summary>
    ''' The container fills this at build-up; it writes the shared field that every switch property
    ''' reads.
    ''' </summary>
    <ServiceDependency()> _
    Public WriteOnly Property SystemParameterService() As ISystemParameterService
        Set(ByVal value As ISystemParameterService)
            _systemParameterService = value
        End Set
    End Property

    ReadOnly Property foodBenefitDeliveryMethod() As String
        Get
            ' Each read queries the service again; a parameter whose CharacterValue is Nothing
            ' makes Trim throw, so the parameter must hold a value.
            Return _systemParameterService.GetSystemParameter("System.FoodBenefitDeliveryMethod").CharacterValue.Trim.ToUpper
        End Get
    End Property


    ReadOnly Property ebtDeliveryMethod() As String
        Get
            Dim parameter As cSystemParameter = _systemParameterService.GetSystemParameter("EBT.EBTDeliveryMethod")

            ' The fallback applies when the value is Nothing or empty and is returned as written,
            ' without upper-casing; whitespace-only values still pass the check and become an
            ' empty string.
            Dim deliveryMethod As String = "SmartCard"
            ' The parameter object itself is dereferenced unchecked, so the lookup must return an
            ' instance.
            If Not String.IsNullOrEmpty(parameter.CharacterValue) Then
                deliveryMethod = parameter.CharacterValue.Trim.ToUpper
            End If

            Return deliveryMethod
        End Get
    End Property

    ReadOnly Property cardInventoryIsInWICSystem() As String
        Get
            Return _systemParameterService.GetSystemParameter("EBT.CardInventoryIsInWICSystem").CharacterValue.Trim.ToUpper
        End Get
    End Property

    ReadOnly Property useFarmersMarket() As String
        Get
            Return _systemParameterService.GetSystemParameter("ClinicServices.UseFarmersMarket").CharacterValue.Trim.ToUpper
        End Get
    End Property

    ReadOnly Property useAPLType() As String
        Get
            Return _systemParameterService.GetSystemParameter("System.EBT.APLTypeIsUsed").CharacterValue.Trim.ToUpper
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when a permission exists under the "REP" area for this name and it allows
    ''' enabling; with no permission it returns the Boolean default False.
    ''' </summary>
    Function GetAccessToUnit(ByVal name As String) As Boolean
        Dim isAccess As Boolean
        ' The security service is resolved from the WorkItem on every call rather than injected.
        Dim _permisson As Permission = WorkItem.Services.Get(Of ISecurityService)().GetMyPermission("REP", name)
        If Not _permisson Is Nothing Then
            isAccess = _permisson.CanEnable
        End If
        Return isAccess
    End Function

#End Region

#Region "Override Methods"

    ''' <summary>
    ''' Adds nothing beyond the base behaviour; kept as the hook for view-ready work.
    ''' </summary>
    Overrides Sub OnViewReady()
        MyBase.OnViewReady()

    End Sub

#End Region

#Region "Screen events"
    ''' <summary>
    ''' Lets the view ask to close without knowing how closing is done.
    ''' </summary>
    Public Sub OnCloseView()
        CloseView()
    End Sub
#End Region


#Region "Published Events"

    ''' <summary>
    ''' Global scope lets subscribers in any WorkItem receive these; they bind by the topic string
    ''' in the attribute, not the event name, so changing a string breaks its subscribers while
    ''' renaming an event does not.
    ''' </summary>
    <EventPublication("CloseYourView", PublicationScope.Global)> Public Event CloseYourView As EventHandler(Of EventArgs(Of Boolean))
    ''' <summary>
    ''' Each load event carries three strings for the handling report screen.
    ''' </summary>
    <EventPublication("CSClinicActivitybyStaffPerson", PublicationScope.Global)> Public Event LoadCSAdministrativeClinicActivitybyStaffPersonMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSClinicActivitySummary", PublicationScope.Global)> Public Event LoadCSAdministrativeClinicActivitySummaryMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSDuplicateRecords", PublicationScope.Global)> Public Event LoadCSAdministrativeDuplicateRecordsMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSEnrollment", PublicationScope.Global)> Public Event LoadCSAdministrativeEnrollmentMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSEnrollmentbyPriority", PublicationScope.Global)> Public Event LoadCSAdministrativeEnrollmentbyPriorityMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSFamilyLabels", PublicationScope.Global)> Public Event LoadCSAdministrativeFamilyLabelsMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSIneligibleByIncome", PublicationScope.Global)> Public Event LoadCSAdministrativeIneligibleByIncomeMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSIneligible", PublicationScope.Global)> Public Event LoadCSAdministrativeIneligibleMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSParticipationwithBenefits", PublicationScope.Global)> Public Event LoadCSAdministrativeParticipationwithBenefitsMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSParticipationwithBenefitsbyPriority", PublicationScope.Global)> Public Event LoadCSAdministrativeParticipationwithBenefitsbyPriorityMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSTerminatedbySystem", PublicationScope.Global)> Public Event LoadCSAdministrativeTerminatedbySystemMessage As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("CSTerminationbySystemPending", PublicationScope.Global)> Public Event LoadCSAdministrativeTerminationbySystemPendingMessage As EventHandler(Of EventArgs(Of String, String, String))
#End Region

End Class
