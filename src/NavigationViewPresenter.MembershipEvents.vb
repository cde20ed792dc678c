' Declares the report-loading events that the navigation presenter publishes for the membership
' category, grouped into administrative, assessment and breastfeeding reports. Each event carries
' an EventPublication attribute, so the CompositeUI event broker passes a RaiseEvent on it to
' every method subscribed to the same topic string. Global scope lets subscribers in any WorkItem
' receive it, not only those under the presenter's own WorkItem. Every event uses one handler type
' whose argument holds three strings, so subscribers share a single signature.
Imports TALMEBEX.Infrastructure.Interface

Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region "INavigationView : Membership Category"

#Region "Administrative Reports"

#Region "Administrative - Unduplicated Participation by Local Agency CY"

    ''' <summary>
    ''' The broker matches publishers and subscribers by this topic string, not by the event name,
    ''' so a subscriber must use exactly this text; renaming the event alone does not change who
    ''' receives it.
    ''' </summary>
    <EventPublication("CSUnduplicatedParticipationByLocalAgencyCalendarYear", PublicationScope.Global)> _
    Public Event LoadCSAdministrativeUnduplicatedParticipationByLocalAgencyCalendarYear As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Administrative - Unduplicated Participation by Local Agency FFY"

    ''' <summary>
    ''' This topic differs from the calendar-year topic only in its suffix, and topics must match
    ''' character for character, so the two must stay distinct for each report to reach only its own
    ''' subscribers.
    ''' </summary>
    <EventPublication("CSUnduplicatedParticipationByLocalAgencyFFY", PublicationScope.Global)> _
    Public Event LoadCSAdministrativeUnduplicatedParticipationByLocalAgencyFFY As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Administrative - Unduplicated Participation by County"

    <EventPublication("CSUnduplicatedParticipationByCounty", PublicationScope.Global)> _
    Public Event LoadCSAdministrativeUnduplicatedParticipationByCountyMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Administrative - Signature Capture Exception"

    ''' <summary>
    ''' The event name ends in Ex while the topic spells out Exception; subscribers must use the
    ''' topic form.
    ''' </summary>
    <EventPublication("CSSignatureCaptureException", PublicationScope.Global)> _
    Public Event LoadCSAdministrativeSignatureCaptureEx As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#End Region

#Region "Assessment Reports"

#Region "Assessment - Class Attendance"

    <EventPublication("CSClassAttendance", PublicationScope.Global)> _
    Public Event LoadCSAssessmentClassAttendanceMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - Followup Nutrition Risk Assessment"

    <EventPublication("CSFollowupNutritionRiskAssessment", PublicationScope.Global)> _
    Public Event LoadCSAssessmentFollowupNutritionRiskAssessmentMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - High Risk Factor Report by Next Appointment"

    <EventPublication("CSHighRiskFactorReportbyNextAppointment", PublicationScope.Global)> _
    Public Event LoadCSAssessmentHighRiskFactorReportbyNextAppointmentMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - High Risk Factor Report by Person ID"

    <EventPublication("CSHighRiskFactorReportbyPersonID", PublicationScope.Global)> _
    Public Event LoadCSAssessmentHighRiskFactorReportbyPersonIDMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - Nutrition Education Contacts by Staff Member"

    <EventPublication("CSNutritionEducationContactsbyStaffMember", PublicationScope.Global)> _
    Public Event LoadCSAssessmentNutritionEducationContactsbyStaffMemberMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - Nutrition Education Contacts Summary"

    <EventPublication("CSNutritionEducationContactsSummary", PublicationScope.Global)> _
    Public Event LoadCSAssessmentNutritionEducationContactsSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - High Risk Nutrition Education"

    <EventPublication("CSHighRiskNutritionEducation", PublicationScope.Global)> _
    Public Event LoadCSAssessmentHighRiskNutritionEducationMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Assessment - Prevalence of Nutrition Risk by Local Agency and County"

    ''' <summary>
    ''' The event name abbreviates the topic's wording, but the topic string alone decides delivery.
    ''' </summary>
    <EventPublication("CSPrevalenceOfNutritionRiskByLocalAgencyAndCounty", PublicationScope.Global)> _
    Public Event LoadCSAssessmentPrevalenceofNutritionRiskByLAandCountyMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#End Region

#Region "Breastfeeding Reports"

#Region "Breastfeeding - BFPC Contacts Detail by Referral Topic"

    ''' <summary>
    ''' The topic text omits Referral although the event name includes it, so a subscriber must use
    ''' this shorter topic string to receive the event.
    ''' </summary>
    <EventPublication("CSBFPCContactsDetailbyTopic", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBFPCContactsDetailbyReferralTopicMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#Region "Breastfeeding - BFPC Contacts Summary"

    <EventPublication("CSBFPCContactsSummary", PublicationScope.Global)> _
    Public Event LoadCSBreastfeedingBFPCContactsSummaryMessage As EventHandler(Of EventArgs(Of String, String, String))

#End Region

#End Region

#End Region 'Event - INavigationView : Membership Category

End Class
