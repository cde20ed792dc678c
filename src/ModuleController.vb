#Region "Imports"

Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Utility
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities

#End Region 'Imports

#Region "LocalModule"

''' <summary>
''' Wires the report module into the shell. Run puts the report list in the left workspace. Each
''' event subscription below turns a published report request into a report viewer in the main
''' workspace.
''' </summary>
Public Class ModuleController
    Inherits WorkItemController

#Region " Private Members "

    ''' <summary>
    ''' Set by AddViews to the report list shown in the left workspace.
    ''' </summary>
    Private _reportView As ReportView
    Private _navigationView As NavigationView

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Run only shows the report list. The handlers below are bound through their
    ''' EventSubscription attributes, not by any call made here.
    ''' </summary>
    Public Overrides Sub Run()
        ' Run is the WorkItemController override for this controller, and AddViews is its whole
        ' work, so starting the controller places the report list and does nothing else.
        AddViews()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub AddServices()
    End Sub

    Private Sub ExtendMenu()
    End Sub

    Private Sub ExtendToolStrip()
    End Sub

    ''' <summary>
    ''' ShowViewInWorkspace(Of ReportView) shows a ReportView in the named workspace and returns
    ''' that instance. Storing it in _reportView keeps this class's one reference to the list once
    ''' Run has finished.
    ''' </summary>
    Private Sub AddViews()
        ' The workspace name must match, string for string, the name the shell gives its left
        ' pane workspace.
        _reportView = ShowViewInWorkspace(Of ReportView)("LeftWorkspace")
    End Sub

    ''' <summary>
    ''' Every handler below follows one pattern. The topic string in the attribute decides which
    ''' publication a handler receives; the method name plays no part.
    ''' ThreadOption.UserInterface makes the broker call the handler on the UI thread, which
    ''' ShowReportInViewer needs because it creates and shows Windows Forms controls. The three
    ''' strings arrive in a fixed order: header text, report name, help file. Each topic appears
    ''' only once in this class, so one publication opens one viewer; a second subscription to
    ''' the same topic would open a second viewer.
    ''' </summary>
    <EventSubscription("CSClinicActivitybyStaffPerson", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeClinicActivitybyStaffPerson(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ' The sender argument is never read. Only the three strings in e reach the viewer, so two
        ' publishers raising this topic with equal strings get equal viewers.
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSClinicActivitySummary and CSClinicActivitybyStaffPerson above both start with
    ''' CSClinicActivity but are separate topics, so the summary request and the per-staff request
    ''' each reach only their own handler.
    ''' </summary>
    <EventSubscription("CSClinicActivitySummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeClinicActivitySummaryMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ' e is handed over untouched. No string is trimmed, checked or replaced before
        ' ShowReportInViewer assigns the strings to the viewer's properties.
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSDuplicateRecords. Like every three-string handler here, this one keeps no state between
    ''' calls.
    ''' </summary>
    <EventSubscription("CSDuplicateRecords", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeDuplicateRecordsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ' Every publication of CSDuplicateRecords calls ShowReportInViewer again. Nothing here
        ' checks whether a viewer for the same report is already open.
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSEnrollment is a prefix of CSEnrollmentbyPriority below, yet a request for the priority
    ''' report does not also reach this handler.
    ''' </summary>
    <EventSubscription("CSEnrollment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeEnrollmentMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Receives CSEnrollmentbyPriority, spelled with a lowercase by. The text after the shared
    ''' CSEnrollment start is all that separates the two enrollment requests.
    ''' </summary>
    <EventSubscription("CSEnrollmentbyPriority", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeEnrollmentbyPriorityMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSFamilyLabels takes exactly the same path as the other three-string topics. Nothing in the
    ''' handler differs for this topic.
    ''' </summary>
    <EventSubscription("CSFamilyLabels", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeFamilyLabelsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Every three-string handler does the same work, so the viewer shows whatever strings were
    ''' published. The topic only decides that a viewer opens at all, which is why
    ''' CSIneligibleByIncome and CSIneligible behave alike in code.
    ''' </summary>
    <EventSubscription("CSIneligibleByIncome", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeIneligibleByIncomeMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' "CSIneligible" and "CSIneligibleByIncome" are separate topics. Topic names are matched
    ''' as whole strings, so neither handler receives the other's requests.
    ''' </summary>
    <EventSubscription("CSIneligible", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeIneligibleMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ' The body is identical to the ByIncome handler above. What the viewer shows depends on
        ' e.Second, the report name, not on which of the two topics was raised.
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSParticipationwithBenefits and its byPriority variant below form a base-plus-priority pair,
    ''' in the same shape as the enrollment topics above.
    ''' </summary>
    <EventSubscription("CSParticipationwithBenefits", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeParticipationwithBenefitsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The byPriority suffix alone sends requests here instead of to the
    ''' CSParticipationwithBenefits handler above.
    ''' </summary>
    <EventSubscription("CSParticipationwithBenefitsbyPriority", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeParticipationwithBenefitsbyPriorityMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSTerminatedbySystem and CSTerminationbySystemPending differ in more than the Pending
    ''' suffix: the first says Terminated and the second Termination, so each must be published with
    ''' its own spelling.
    ''' </summary>
    <EventSubscription("CSTerminatedbySystem", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeTerminatedbySystemMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The Pending topic, which starts with CSTermination. The handler above starts with
    ''' CSTerminated, so neither topic is a prefix of the other.
    ''' </summary>
    <EventSubscription("CSTerminationbySystemPending", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeTerminationbySystemPendingMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Three unduplicated-participation topics follow. This one ends in CalendarYear, the next in
    ''' FFY and the third in ByCounty, and each suffix selects its own handler.
    ''' </summary>
    <EventSubscription("CSUnduplicatedParticipationByLocalAgencyCalendarYear", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeUnduplicatedParticipationByLocalAgencyCalendarYear(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Same topic stem as the handler above with FFY at the end. Both handlers pass e on unchanged,
    ''' so the two reports differ only in the strings the publisher sends.
    ''' </summary>
    <EventSubscription("CSUnduplicatedParticipationByLocalAgencyFFY", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeUnduplicatedParticipationByLocalAgencyFFY(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' This method name ends in Message while the two above do not. Only the ByCounty ending of the
    ''' topic matters for which publication arrives.
    ''' </summary>
    <EventSubscription("CSUnduplicatedParticipationByCounty", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAdministrativeUnduplicatedParticipationByCountyMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic spells out CSSignatureCaptureException while the method name shortens it to
    ''' SignatureCaptureEx. Search for the full topic string when looking for the code that raises
    ''' it.
    ''' </summary>
    <EventSubscription("CSSignatureCaptureException", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSAdministrativeSignatureCaptureEx(ByVal sender As Object, _
      ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The method name carries CSAssessment, but the topic is plain CSClassAttendance with no
    ''' Assessment in it.
    ''' </summary>
    <EventSubscription("CSClassAttendance", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentClassAttendanceMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Topic CSFollowupNutritionRiskAssessment. The method name adds the CSAssessment group word in
    ''' front of the topic's own wording.
    ''' </summary>
    <EventSubscription("CSFollowupNutritionRiskAssessment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentFollowupNutritionRiskAssessmentMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The two CSHighRiskFactorReport topics differ only in their by suffix, NextAppointment here
    ''' and PersonID in the next handler.
    ''' </summary>
    <EventSubscription("CSHighRiskFactorReportbyNextAppointment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentHighRiskFactorReportbyNextAppointmentMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic ends in PersonID. Apart from that topic, the handler is the same as the
    ''' NextAppointment one above.
    ''' </summary>
    <EventSubscription("CSHighRiskFactorReportbyPersonID", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentHighRiskFactorReportbyPersonIDMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSNutritionEducationContactsbyStaffMember pairs with CSNutritionEducationContactsSummary
    ''' next, the same by-staff and summary pairing as the clinic activity topics at the top of the
    ''' class.
    ''' </summary>
    <EventSubscription("CSNutritionEducationContactsbyStaffMember", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentNutritionEducationContactsbyStaffMemberMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' No blank line separates this from the handler above. Layout has no effect on subscription,
    ''' which comes from the attribute alone.
    ''' </summary>
    <EventSubscription("CSNutritionEducationContactsSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentNutritionEducationContactsSummaryMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' CSHighRiskNutritionEducation shares only CSHighRisk with the CSHighRiskFactorReport topics,
    ''' so it cannot be confused with either of them.
    ''' </summary>
    <EventSubscription("CSHighRiskNutritionEducation", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentHighRiskNutritionEducationMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic says ByLocalAgencyAndCounty while the method name says ByLAandCounty. The method
    ''' name has no bearing on which publication arrives.
    ''' </summary>
    <EventSubscription("CSPrevalenceOfNutritionRiskByLocalAgencyAndCounty", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSAssessmentPrevalenceofNutritionRiskByLAandCountyMessage(ByVal sender As Object, _
                                    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic ends in DetailbyTopic and the method in DetailbyReferralTopic. Publishers must use
    ''' the shorter topic wording.
    ''' </summary>
    <EventSubscription("CSBFPCContactsDetailbyTopic", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingBFPCContactsDetailbyReferralTopicMessage(ByVal sender As Object, _
                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' CSBFPCContactsSummary, the summary counterpart by name of the CSBFPCContactsDetailbyTopic
    ''' handler above.
    ''' </summary>
    <EventSubscription("CSBFPCContactsSummary", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowCSBreastfeedingBFPCContactsSummaryMessage(ByVal sender As Object, _
               ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' This topic ends with BFPCContacts, as does CSBreastfeedingPrevalencebyBFPCContacts further
    ''' down. The two are different topics with different handlers.
    ''' </summary>
    <EventSubscription("CSDurationBasedonofBFPCContacts", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowCSBreastfeedingDurationBasedonofBFPCContactsMessage(ByVal sender As Object, _
              ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSBreastfeedingEquipmentDue and CSBreastfeedingEquipmentIssued, two handlers later, share
    ''' the CSBreastfeedingEquipment start.
    ''' </summary>
    <EventSubscription("CSBreastfeedingEquipmentDue", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingBreastfeedingEquipmentDueMessage(ByVal sender As Object, _
                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' One of four topics that begin with CSBreastfeedingPrevalence. This one ends in
    ''' byEquipmentIssuance.
    ''' </summary>
    <EventSubscription("CSBreastfeedingPrevalencebyEquipmentIssuance", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingBreastfeedingPrevalencebyEquipmentIssuanceMessage(ByVal sender As Object, _
     ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The Issued counterpart of the EquipmentDue topic above. The method name contains
    ''' Breastfeeding twice, while the topic contains it once.
    ''' </summary>
    <EventSubscription("CSBreastfeedingEquipmentIssued", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingBreastfeedingEquipmentIssuedMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' "CSBreastfeedingPrevalence" is a prefix of several other topics here, but whole-string
    ''' matching keeps each request on its own handler.
    ''' </summary>
    <EventSubscription("CSBreastfeedingPrevalence", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingBreastfeedingPrevalenceMessage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSReasonCeasedBreastfeeding puts Breastfeeding at the end, so it shares no prefix with the
    ''' CSBreastfeeding topics around it.
    ''' </summary>
    <EventSubscription("CSReasonCeasedBreastfeeding", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowCSBreastfeedingReasonCeasedBreastfeedingMessage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The byBFPCContacts variant of CSBreastfeedingPrevalence. It is distinct from
    ''' CSDurationBasedonofBFPCContacts despite the same ending.
    ''' </summary>
    <EventSubscription("CSBreastfeedingPrevalencebyBFPCContacts", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowCSBreastfeedingBreastfeedingPrevalencebyBFPCContactsMessage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' byMaternalCharacteristics, the last in file order of the four CSBreastfeedingPrevalence
    ''' topics.
    ''' </summary>
    <EventSubscription("CSBreastfeedingPrevalencebyMaternalCharacteristics", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowCSBreastfeedingBreastfeedingPrevalencebyMaternalCharacteristicsMessage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' CSExclusivelyBreastfeedingandFormulaIssuance and CSFormulaIssuance further down both end in
    ''' FormulaIssuance. Routing compares full names, not endings, so each reaches only its own
    ''' handler.
    ''' </summary>
    <EventSubscription("CSExclusivelyBreastfeedingandFormulaIssuance", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowCSBreastfeedingExclusivelyBreastfeedingandFormulaIssuanceMessage(ByVal sender As Object, _
                                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSIntroductionofSupplementalFoods closes the run of handlers whose method names carry
    ''' CSBreastfeeding.
    ''' </summary>
    <EventSubscription("CSIntroductionofSupplementalFoods", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSBreastfeedingIntroductionofSupplementalFoodsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' The run of method names with CSClinicServices begins here. The topics themselves keep the
    ''' plain CS start.
    ''' </summary>
    <EventSubscription("CSDisqualifiedParticipants", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesDisqualifiedParticipantsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The parameter lines here are indented differently from those above. Indentation and line
    ''' continuation do not change the signature the broker calls.
    ''' </summary>
    <EventSubscription("CSCertificationAppointmentsNeeded", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesCertificationAppointmentsNeededMessage(ByVal sender As Object, _
                       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSImmunization. No other topic in the class starts with it.
    ''' </summary>
    <EventSubscription("CSImmunization", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesImmunizationMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' CSProrationOverride. No other topic in the class starts with CSProration.
    ''' </summary>
    <EventSubscription("CSProrationOverride", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesProrationOverrideMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSOutreach is not a prefix of the OPWICOutreach topics below, because those start with OP.
    ''' The shared word Outreach plays no part in routing.
    ''' </summary>
    <EventSubscription("CSOutreach", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesOutreachMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' CSReferralDetail and CSReferralSummary next are a detail and summary pair by name.
    ''' </summary>
    <EventSubscription("CSReferralDetail", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesReferralDetailMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' The summary half of the CSReferral pair. The two handlers are the same apart from their
    ''' topic.
    ''' </summary>
    <EventSubscription("CSReferralSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesReferralSummaryMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSZipcode closes the run of method names carrying CSClinicServices.
    ''' </summary>
    <EventSubscription("CSZipcode", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSClinicServicesZipcodeMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is CSAuditTrail. The method name adds FoodBenefit and a second CS, so searching by
    ''' method name will not find the publisher's string.
    ''' </summary>
    <EventSubscription("CSAuditTrail", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSFoodBenefitCSAuditTrailReportMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The run of method names carrying CSFoodBenefit starts here. The topic names themselves never
    ''' contain FoodBenefit.
    ''' </summary>
    <EventSubscription("CSFIActivitybyLocalAgency", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSFoodBenefitFIActivitybyLocalAgencyMessage(ByVal sender As Object, _
                                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("CSFoodPackageModification", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSFoodBenefitFoodPackageModificationMessage(ByVal sender As Object, _
                                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSFormulaIssuance and CSFormulaFirstIntroduced next share the CSFormula start.
    ''' </summary>
    <EventSubscription("CSFormulaIssuance", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSFoodBenefitFormulaIssuanceMessage(ByVal sender As Object, _
                                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("CSFormulaFirstIntroduced", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSFoodBenefitFormulaFirstIntroducedMessage(ByVal sender As Object, _
                                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' CSVoidedFIsthathavebeenRedeemedorRejected runs several words together in lowercase. It must
    ''' be published character for character as written here.
    ''' </summary>
    <EventSubscription("CSVoidedFIsthathavebeenRedeemedorRejected", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowCSFoodBenefitVoidedFIsthathavebeenRedeemedorRejectedMessage(ByVal sender As Object, _
                                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The method name again doubles CS (CSFoodBenefitCS), while the topic CSNoFoodBenefitsPickup
    ''' has it once.
    ''' </summary>
    <EventSubscription("CSNoFoodBenefitsPickup", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowCSFoodBenefitCSNoFoodBenefitsPickupReportMessage(ByVal sender As Object, _
                                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' This topic and "CSRemoteBenefitsOutOfBalance" are distinct. A request for one never
    ''' opens the other.
    ''' </summary>
    <EventSubscription("CSRemoteBenefits", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowCSFoodBenefitCSRemoteBenefitsReportMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The first FN topic. The method name inserts Redemption after FN, a word the topic
    ''' FNEBTCategoryHistory does not contain.
    ''' </summary>
    <EventSubscription("FNEBTCategoryHistory", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNRedemptionEBTCategoryHistoryMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is FNBankReconciliation. The method name again inserts Redemption and appends
    ''' ReportMessage.
    ''' </summary>
    <EventSubscription("FNBankReconciliation", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNRedemptionBankReconciliationReportMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The method name puts Grant right after FN, while the topic FNFiscalYearGrantSummary has
    ''' Grant near its end.
    ''' </summary>
    <EventSubscription("FNFiscalYearGrantSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNGrantFiscalYearGrantSummaryReportMessage(ByVal sender As Object, _
                                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' FNPriceResend is grouped with the grant handlers only through its method name,
    ''' OnShowFNGrantPriceResendMessage.
    ''' </summary>
    <EventSubscription("FNPriceResend", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNGrantPriceResendMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' FNRebateEBTInvoice and FNRebateFIInvoice next differ only in their middle part, EBT against
    ''' FI.
    ''' </summary>
    <EventSubscription("FNRebateEBTInvoice", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNRebateEBTInvoice(ByVal sender As Object, _
          ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("FNRebateFIInvoice", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNRebateFIInvoice(ByVal sender As Object, _
                           ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The OP topics start here. This method name repeats EBT (OPEBTEBT) where the topic
    ''' OPEBTCardIssuedDisposition has it once.
    ''' </summary>
    <EventSubscription("OPEBTCardIssuedDisposition", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPEBTEBTCardIssuedDispositionReportMessage(ByVal sender As Object, _
          ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' The topic is "OPEBTReplacementCards" even though the method name speaks of abnormal
    ''' disposition. When tracing a request, go by the topic string.
    ''' </summary>
    <EventSubscription("OPEBTReplacementCards", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowOPEBTEBTCardsAbnormalDispositionReportMessage(ByVal sender As Object, _
       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic OPUPCPurchases has no EBT in it, though the method name is
    ''' OnShowOPEBTUPCPurchasesReportMessage.
    ''' </summary>
    <EventSubscription("OPUPCPurchases", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowOPEBTUPCPurchasesReportMessage(ByVal sender As Object, _
       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPUPCNotPurchases differs from OPUPCPurchases by the Not in the middle, so neither name is a
    ''' prefix of the other.
    ''' </summary>
    <EventSubscription("OPUPCNotPurchases", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowOPEBTUPCNotPurchasesReportMessage(ByVal sender As Object, _
      ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is OPEBTCardLAClinicAdjustments. The method name OnShowOPEBTInvPointAdj shares
    ''' little of its wording, so trace this one by the topic.
    ''' </summary>
    <EventSubscription("OPEBTCardLAClinicAdjustments", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPEBTInvPointAdj(ByVal sender As Object, _
      ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' The topic OPEBTCardInventoryCurrVault is handled by OnShowOPEBTVaultSnapshot.
    ''' </summary>
    <EventSubscription("OPEBTCardInventoryCurrVault", Thread:=ThreadOption.UserInterface)> _
           Public Sub OnShowOPEBTVaultSnapshot(ByVal sender As Object, _
             ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' OPReceivedNotVerifiedCardInventory. Here the method name is just OnShow followed by the
    ''' topic.
    ''' </summary>
    <EventSubscription("OPReceivedNotVerifiedCardInventory", Thread:=ThreadOption.UserInterface)> _
     Public Sub OnShowOPReceivedNotVerifiedCardInventory(ByVal sender As Object, _
       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic contains Card (OPEBTCardLACountSummary), while the method name
    ''' OnShowOPEBTLACountSummary leaves it out.
    ''' </summary>
    <EventSubscription("OPEBTCardLACountSummary", Thread:=ThreadOption.UserInterface)> _
       Public Sub OnShowOPEBTLACountSummary(ByVal sender As Object, _
         ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPNonSerializedInventoryOrderReceivedSummary and the Detail topic next share everything up
    ''' to their last word.
    ''' </summary>
    <EventSubscription("OPNonSerializedInventoryOrderReceivedSummary", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowOPInventoryNonSerializedInventoryOrderReceivedSummaryReportMessage(ByVal sender As Object, _
         ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("OPNonSerializedInventoryOrderReceivedDetail", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPInventoryNonSerializedInventoryOrderReceivedDetailReportMessage(ByVal sender As Object, _
     ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPSerializedInventory occurs inside the NonSerialized topics above but not at their start.
    ''' Whole-name comparison keeps the three apart.
    ''' </summary>
    <EventSubscription("OPSerializedInventory", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPInventorySerializedInventoryReportMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPClinicMonitoring and OPClinicProfile next share the OPClinic start.
    ''' </summary>
    <EventSubscription("OPClinicMonitoring", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowOPMonitoringClinicMonitoringMessage(ByVal sender As Object, _
 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("OPClinicProfile", Thread:=ThreadOption.UserInterface)> _
  Public Sub OnShowOPMonitoringClinicProfileMessage(ByVal sender As Object, _
  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is OPCombineAndAverageTailoredPackage, while the method name stops at
    ''' CombineAndAverage.
    ''' </summary>
    <EventSubscription("OPCombineAndAverageTailoredPackage", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowOPMonitoringCombineAndAverage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' No blank line precedes this handler. The attribute alone ties the method to
    ''' OPFamilyCustomerServiceLog.
    ''' </summary>
    <EventSubscription("OPFamilyCustomerServiceLog", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringFamilyCustomerServiceLogReportMessage(ByVal sender As Object, _
       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPInterstateDualParticipation. The method name wraps the topic's wording in Monitoring and
    ''' ReportMessage.
    ''' </summary>
    <EventSubscription("OPInterstateDualParticipation", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringInterstateDualParticipationReportMessage(ByVal sender As Object, _
                  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPLAEligibilityPerformance uses LA, while the next topic spells out OPLocalAgencyProfile.
    ''' Each must be published as written.
    ''' </summary>
    <EventSubscription("OPLAEligibilityPerformance", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringLAEligibilityPerformanceReportMessage(ByVal sender As Object, _
                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPLocalAgencyProfile. It is grouped with the monitoring handlers by method name only.
    ''' </summary>
    <EventSubscription("OPLocalAgencyProfile", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringLocalAgencyProfileReportMessage(ByVal sender As Object, _
                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPNoShow is short, and no other topic begins with it.
    ''' </summary>
    <EventSubscription("OPNoShow", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringNoShowReportMessage(ByVal sender As Object, _
                         ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPPartViolationsSanctionsandClaims keeps the lowercase and. The method name matches the
    ''' topic after its Monitoring group word.
    ''' </summary>
    <EventSubscription("OPPartViolationsSanctionsandClaims", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPMonitoringPartViolationsSanctionsandClaimsReportMessage(ByVal sender As Object, _
 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPTimeStudyFTE and OPTimeStudyPayroll next share the OPTimeStudy start. The method names are
    ''' built differently: OPTimeTimeStudyFTE here and OPTimeStudyPayroll there.
    ''' </summary>
    <EventSubscription("OPTimeStudyFTE", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPTimeTimeStudyFTEReportMessage(ByVal sender As Object, _
  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("OPTimeStudyPayroll", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPTimeStudyPayrollReportMessage(ByVal sender As Object, _
          ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' OPNonScheduledActivity starts with OPNon, like the NonSerialized topics, but differs right
    ''' after that.
    ''' </summary>
    <EventSubscription("OPNonScheduledActivity", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowOPTimeNonScheduledActivityReportMessage(ByVal sender As Object, _
                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Three OPWICOutreach topics follow, ending in Activity, MailingLabels and
    ''' OrganizationListing. The method names repeat WIC.
    ''' </summary>
    <EventSubscription("OPWICOutreachActivity", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowOPWICWICOutreachActivityReportMessage(ByVal sender As Object, _
                  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("OPWICOutreachMailingLabels", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowOPWICWICOutreachMailingLabelsMessage(ByVal sender As Object, _
               ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("OPWICOutreachOrganizationListing", Thread:=ThreadOption.UserInterface)> _
 Public Sub OnShowOPWICWICOutreachOrganizationListingMessage(ByVal sender As Object, _
      ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SACodeTable, the first SA topic. No other topic starts with SACode.
    ''' </summary>
    <EventSubscription("SACodeTable", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowSACodeTableMessage(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Five SAFMNP topics follow. The method names write SAFarmersFMNP while the topics write
    ''' SAFMNP.
    ''' </summary>
    <EventSubscription("SAFMNPCheckActivity", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSAFarmersFMNPCheckActivityMessage(ByVal sender As Object, _
                  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SAFMNPNotScheduled", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSAFarmersFMNPNotScheduledMessage(ByVal sender As Object, _
                    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SAFMNPRefusal", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowSAFarmersFMNPRefusalMessage(ByVal sender As Object, _
                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' SAFMNPCheckRedemption and SAFMNPCheckActivity above share the SAFMNPCheck start but are
    ''' separate topics.
    ''' </summary>
    <EventSubscription("SAFMNPCheckRedemption", Thread:=ThreadOption.UserInterface)> _
     Public Sub OnShowSAFarmersFMNPCheckRedemptionMessage(ByVal sender As Object, _
                   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SAFMNPDistributedCheck ends in Check, while the two SAFMNPCheck topics start with it.
    ''' </summary>
    <EventSubscription("SAFMNPDistributedCheck", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowSAFarmersFMNPDistributedCheckMessage(ByVal sender As Object, _
                  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SAEstimatedEligibleParticipantsforFMNP puts FMNP at the end and does not start with SAFMNP.
    ''' The method name shortens Participants to Part.
    ''' </summary>
    <EventSubscription("SAEstimatedEligibleParticipantsforFMNP", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowSAFarmersEstimatedEligiblePartforFMNPMessage(ByVal sender As Object, _
                 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The SC topics start here, and their method names keep the same SC start.
    ''' </summary>
    <EventSubscription("SCAppointmentSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCAppointmentSummaryMessage(ByVal sender As Object, _
                                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SCHighRiskMissedAppointment contains the words of SCMissedAppointment below, but not as a
    ''' prefix, so neither handler receives the other's requests.
    ''' </summary>
    <EventSubscription("SCHighRiskMissedAppointment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCHighRiskMissedAppointmentReportMessage(ByVal sender As Object, _
                                  ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SCInterpreterNeeds", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCInterpreterNeedsReportMessage(ByVal sender As Object, _
                                       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SCMassRescheduling. Like the other SC handlers, it has only the topic string and the shared
    ''' viewer path.
    ''' </summary>
    <EventSubscription("SCMassRescheduling", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCMassReschedulingReportMessage(ByVal sender As Object, _
                               ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SCMissedAppointment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCMissedAppointmentReportMessage(ByVal sender As Object, _
                                       ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SCProcessingStandardsNonCompliance. The method name is OnShow, then the topic, then
    ''' ReportMessage.
    ''' </summary>
    <EventSubscription("SCProcessingStandardsNonCompliance", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCProcessingStandardsNonComplianceReportMessage(ByVal sender As Object, _
                                              ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SCTransferOut", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSCTransferOutReportMessage(ByVal sender As Object, _
                                ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' The VM topics begin. The topic VMVendorList is handled by a method that starts OnShowVN,
    ''' with VN in place of VM and AuthorizedVendor in place of VendorList.
    ''' </summary>
    <EventSubscription("VMVendorList", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVNMonitoringAuthorizedVendorMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorAuthorizationsActionsScheduledandCompleted. The method keeps the full topic wording
    ''' after OnShowVNMonitoring.
    ''' </summary>
    <EventSubscription("VMVendorAuthorizationsActionsScheduledandCompleted", Thread:=ThreadOption.UserInterface)> _
           Public Sub OnShowVNMonitoringVendorAuthorizationsActionsScheduledandCompletedMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMVendorFeedback", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVNMonitoringVendorFeedbackMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMRoutineMonitoring. Its method name carries Monitoring twice, once as the group word and
    ''' once from the topic.
    ''' </summary>
    <EventSubscription("VMRoutineMonitoring", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringRoutineMonitoringMessage(ByVal sender As Object, _
   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMInvestigationsConducted", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringInvestigationsConductedMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorSanctionSummary and VMVendorRiskSummary next both end in Summary but differ in the
    ''' middle.
    ''' </summary>
    <EventSubscription("VMVendorSanctionSummary", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringVendorSanctionSummaryMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMVendorRiskSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVNMonitoringVendorRiskSummaryMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorCompletedEducation and VMVendorPlannedEducation next differ only in their middle
    ''' word.
    ''' </summary>
    <EventSubscription("VMVendorCompletedEducation", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringVendorCompletedEducationMessage(ByVal sender As Object, _
 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    <EventSubscription("VMVendorPlannedEducation", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringVendorPlannedEducationMessage(ByVal sender As Object, _
 ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    <EventSubscription("VMVendorSalesAnalysis", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVNMonitoringVendorSalesAnalysisMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMDisplayFINumberContents has no Vendor in it, unlike most of the VM topics around it.
    ''' </summary>
    <EventSubscription("VMDisplayFINumberContents", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowVNMonitoringDisplayFINumberContentsMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' From here the method names use VMRedemption instead of VNMonitoring. The topics keep their
    ''' VM start.
    ''' </summary>
    <EventSubscription("VMLocalAgencyRedemption", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowVMRedemptionLocalAgencyRedemptionMessage(ByVal sender As Object, _
   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorEBTRedemptionSummary and VMVendorRedemptionSummary two handlers later differ only by
    ''' the EBT after Vendor.
    ''' </summary>
    <EventSubscription("VMVendorEBTRedemptionSummary", Thread:=ThreadOption.UserInterface)> _
   Public Sub OnShowVMRedemptionVendorEBTRedemptionSummaryMessage(ByVal sender As Object, _
   ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMVendorRedemptionRejection", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMRedemptionVendorRedemptionRejectionMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is VMVendorRedemptionSummary, while the method name ends in RedemptionSumMessage.
    ''' </summary>
    <EventSubscription("VMVendorRedemptionSummary", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMRedemptionVendorRedemptionSumMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' VMVendorFoodItemsPurchased and VMVendorUPCSPurchased next share the VMVendor start and the
    ''' Purchased ending.
    ''' </summary>
    <EventSubscription("VMVendorFoodItemsPurchased", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMRedemptionVendorFoodItemsPurchasedMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMVendorUPCSPurchased", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMRedemptionVendorUPCSPurchasedMessage(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' VMVendorMailingLabels. OPWICOutreachMailingLabels is a separate topic with its own handler.
    ''' </summary>
    <EventSubscription("VMVendorMailingLabels", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMRedemptionVendorMailingLabelsMessage(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorCVVRedemption. Here and in the next two handlers, the method name is OnShow followed
    ''' by the topic.
    ''' </summary>
    <EventSubscription("VMVendorCVVRedemption", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMVendorCVVRedemption(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMVendorFarmers", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowVMVendorFarmers(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    <EventSubscription("VMFormulaPurchased", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowVMFormulaPurchased(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' FNMonthDraw sits among VM handlers. Position in the file has no effect, and only the FN
    ''' start links it by name to the other FN reports.
    ''' </summary>
    <EventSubscription("FNMonthDraw", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNMonthDraw(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMACHVendorPayments and VMACHVendorClaimsAndAdjustments next share VMACHVendor. The second
    ''' method name drops the And.
    ''' </summary>
    <EventSubscription("VMACHVendorPayments", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowVMACHVendorPayments(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMACHVendorClaimsAndAdjustments", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowVMACHVendorClaimsAdjustments(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Publishers must raise this topic with exactly this spelling. Any other spelling would
    ''' not reach this handler.
    ''' </summary>
    <EventSubscription("FNEBTACHReconciliationExecption", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNEBTACHReconciliationExecption(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The second FNEBTACHReconciliation topic. It shares its stem with the topic above but ends in
    ''' MonthlySummary.
    ''' </summary>
    <EventSubscription("FNEBTACHReconciliationMonthlySummary", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNEBTACHReconciliationMonthlySummary(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' FNEBTIssuedFoodBenefitsRecon ends in Recon, not Reconciliation, and does not start with
    ''' FNEBTACH, so it stands apart from the pair above.
    ''' </summary>
    <EventSubscription("FNEBTIssuedFoodBenefitsRecon", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNEBTIssuedFoodBenefitsRecon(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' FNCardBalanceCorrection and FNAccountBalanceCorrection further down share BalanceCorrection
    ''' but differ at the start.
    ''' </summary>
    <EventSubscription("FNCardBalanceCorrection", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNCardBalanceCorrection(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' FNEBTARFsNotProcessedACH puts ACH at the end, so it does not share the FNEBTACH start of the
    ''' reconciliation topics.
    ''' </summary>
    <EventSubscription("FNEBTARFsNotProcessedACH", Thread:=ThreadOption.UserInterface)> _
        Public Sub OnShowFNEBTARFsNotProcessedACH(ByVal sender As Object, _
        ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' VMClaimSubmissionErrors and VMPointOfSalesErrors next share the Errors ending.
    ''' </summary>
    <EventSubscription("VMClaimSubmissionErrors", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMClaimSubmissionErrors(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    <EventSubscription("VMPointOfSalesErrors", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMPointOfSalesErrors(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    ''' <summary>
    ''' The topic says Retailer while the method name says Retailers. Only the singular reaches this
    ''' handler.
    ''' </summary>
    <EventSubscription("VMRetailerNTEExceptions", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMRetailersNTEExceptions(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic is FNAmountOfDailySettlement, while the method name OnShowFNAmountDailySettlement
    ''' drops the Of.
    ''' </summary>
    <EventSubscription("FNAmountOfDailySettlement", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowFNAmountDailySettlement(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMUPCPriceCompare starts the VMUPC run. VMVendorUPCPriceIncrease further down is a separate
    ''' topic even though it also speaks of UPC price.
    ''' </summary>
    <EventSubscription("VMUPCPriceCompare", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCPriceCompare(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMUPCPLUNotPurchased and VMUPCPLUPurchased next differ by the Not right after VMUPCPLU.
    ''' </summary>
    <EventSubscription("VMUPCPLUNotPurchased", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCPLUNotPurchased(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMUPCPLUPurchased", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCPLUPurchased(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMUPCPLUSalesByVendor is not the same topic as VMVendorUPCPLUSalesReport, which
    ''' OnShowVMVendorUPCSales handles further down.
    ''' </summary>
    <EventSubscription("VMUPCPLUSalesByVendor", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCPLUSalesByVendor(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic "VMVendorUPCPLUList" is handled by OnShowVMUPCList, while
    ''' OnShowVMUPCPLUAPLTypeList below handles "VMUPCPLUAPLTypeList".
    ''' </summary>
    <EventSubscription("VMVendorUPCPLUList", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCList(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub
    <EventSubscription("VMUPCPLUAPLTypeList", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCPLUAPLTypeList(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' "VMVendorAPLTypeList" and "VMUPCPLUAPLTypeList" are separate topics with separate
    ''' handlers.
    ''' </summary>
    <EventSubscription("VMVendorAPLTypeList", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorAPLTypeList(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic CSRemoteBenefitsOutOfBalance sits among VM handlers. The method name
    ''' OnShowRemoteOutOfBalanceReport leaves out both CS and Benefits.
    ''' </summary>
    <EventSubscription("CSRemoteBenefitsOutOfBalance", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowRemoteOutOfBalanceReport(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' Distinct from "VMVendorUPCPLUList". The extra suffix makes it a different topic under
    ''' whole-string matching.
    ''' </summary>
    <EventSubscription("VMVendorUPCPLUListForVendor", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMUPCListVendor(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorEBTSales. It is distinct from VMVendorEBTRedemptionSummary, which shares only the
    ''' VMVendorEBT start.
    ''' </summary>
    <EventSubscription("VMVendorEBTSales", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorEBTSales(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' VMEBTOverRedemption starts with VMEBT, not VMVendor.
    ''' </summary>
    <EventSubscription("VMEBTOverRedemption", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMEBTOverRedemption(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMPercentofFoodRedeemedState and VMPercentofFoodRedeemedLA next differ only in their final
    ''' word.
    ''' </summary>
    <EventSubscription("VMPercentofFoodRedeemedState", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMPercentofFoodRedeemedState(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMPercentofFoodRedeemedLA", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMPercentofFoodRedeemedLA(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorUPCPriceIncrease. It is not the same topic as VMUPCPriceCompare, and neither is a
    ''' prefix of the other.
    ''' </summary>
    <EventSubscription("VMVendorUPCPriceIncrease", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorUPCPriceIncrease(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorFormulaStocking. The VM formula topics do not start with CSFormula, so the CS
    ''' formula handlers never see them.
    ''' </summary>
    <EventSubscription("VMVendorFormulaStocking", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorFormulaStocking(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' The topic ends in SalesReport. The method name OnShowVMVendorUPCSales omits both PLU and
    ''' Report.
    ''' </summary>
    <EventSubscription("VMVendorUPCPLUSalesReport", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorUPCSales(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMVendorQuarterly. As with the other handlers, the period the report covers comes, if at
    ''' all, from the published strings.
    ''' </summary>
    <EventSubscription("VMVendorQuarterly", Thread:=ThreadOption.UserInterface)> _
Public Sub OnShowVMVendorQuarterly(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' VMTopUPCSold and VMElectronicCashRegisterSystem next have method names that are OnShow
    ''' followed by the topic.
    ''' </summary>
    <EventSubscription("VMTopUPCSold", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMTopUPCSold(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("VMElectronicCashRegisterSystem", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowVMElectronicCashRegisterSystem(ByVal sender As Object, _
ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub


    ''' <summary>
    ''' FNAccountBalanceCorrection, the counterpart by name of FNCardBalanceCorrection above.
    ''' </summary>
    <EventSubscription("FNAccountBalanceCorrection", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowFNAccountBalanceCorrection(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    ''' <summary>
    ''' SAOnlineEBTMsgDailyGrid and SAOnlineEBTMsgDisposition next share SAOnlineEBTMsg and differ
    ''' only after it.
    ''' </summary>
    <EventSubscription("SAOnlineEBTMsgDailyGrid", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSAOnlineEBTMsgDailyGrid(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ShowReportInViewer(e)
    End Sub

    <EventSubscription("SAOnlineEBTMsgDisposition", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowSAOnlineEBTMsgDisposition(ByVal sender As Object, _
    ByVal e As EventArgs(Of String, String, String))
        ' This is the last three-string handler. Another report of this kind needs only a new
        ' method in this shape with its own topic; ShowReportInViewer stays unchanged.
        ShowReportInViewer(e)
    End Sub


#Region " Report Viewers "

    ''' <summary>
    ''' The topic name contains a space and must be published exactly as "Report Viewer". Unlike
    ''' the three-string requests, this one carries a cHRVAReportConfiguration. It assigns only
    ''' that configuration, leaving header text, report name, view name and help file unset by
    ''' this handler.
    ''' </summary>
    <EventSubscription("Report Viewer", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowReport(ByVal sender As Object, ByVal e As EventArgs(Of cHRVAReportConfiguration))
        ' Uses the same main workspace as ShowReportInViewer, so both kinds of request open in
        ' the same area.
        Dim view As ReportViewerView = ShowViewInWorkspace(Of ReportViewerView)("MainWorkspace")
        ' The configuration is set only after ShowViewInWorkspace returns, so the viewer is
        ' already in the main workspace when it receives it. No Try surrounds this method, and an
        ' exception here also skips the Remove below.
        view.CurrentHRVAReportConfiguration = e.Data
        ' The view is dropped from WorkItem.SmartParts only after its configuration is
        ' assigned, the same order ShowReportInViewer uses.
        WorkItem.SmartParts.Remove(view)
    End Sub

    ''' <summary>
    ''' Shared by every three-string handler above, so a change here affects all of those
    ''' reports at once. The strings are not checked; Nothing or empty values reach the view as
    ''' given.
    ''' </summary>
    Private Sub ShowReportInViewer(ByVal e As EventArgs(Of String, String, String))
        ' If ShowViewInWorkspace or any property setter throws, nothing done so far is undone. A
        ' viewer that was already shown stays in the main workspace partly set up, and the Remove
        ' at the end never runs.
        Try
            ' The view is shown first and configured afterwards, so its properties are
            ' assigned while it is already in the main workspace.
            Dim view As ReportViewerView = ShowViewInWorkspace(Of ReportViewerView)("MainWorkspace")
            ' For a publication carrying "Enrollment", "rptEnrollment" and "Enrollment.chm",
            ' HeaderText becomes Enrollment, ReportName and ViewName become rptEnrollment, and
            ' HelpFile becomes Enrollment.chm. e.First feeds only this header.
            view.HeaderText = e.First
            ' Report name and view name both come from e.Second, so the two are always equal
            ' for requests arriving here.
            view.ReportName = e.Second
            view.ViewName = e.Second
            ' The help file is the third string of the request; no default is supplied when it
            ' is empty.
            view.HelpFile = e.Third
            ' Removal from WorkItem.SmartParts comes last, after all four properties are set
            ' on the shown view.
            WorkItem.SmartParts.Remove(view)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack
            ' trace. Any failure to show or configure the viewer reaches the event broker
            ' unchanged.
            Throw
        End Try
    End Sub

#End Region


#End Region 'Private Methods

End Class ' ModuleController 

#End Region 'LocalModule
