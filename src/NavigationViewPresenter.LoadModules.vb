Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.ReportViewModule.Interface
Imports SystemParameterController.Interface
Imports SecurityController.Interface
Imports SecurityController.Interface.SecuritySharedConst


Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

    ''' <summary>
    ''' This opens the report chosen in the navigation tree. It first checks access to unitName,
    ''' then raises the one event that matches nodeName. textName and nodeName are passed
    ''' through unchanged. helpName is passed through as well, except where a Case below
    ''' replaces it or appends a page to it.
    ''' </summary>
    Public Sub LoadModules(ByVal nodeName As String, ByVal textName As String, ByVal unitName As String, ByVal helpName As String)

        ' The method returns no value. Apart from locking and unlocking the mouse, its only
        ' visible effect is one raised event or, on failure, the error box below. If no handler is
        ' attached to the chosen event, RaiseEvent does nothing and the call ends quietly.
        Try
            ' The lock is taken inside the Try, so the Finally unlocks even if LockMouse or
            ' the access check throws.
            LockMouse()

            ' Exit Sub inside the Try still runs the Finally, so denied access releases the
            ' mouse lock. On denial no event is raised and this method shows nothing itself.
            If Not GetAccessToUnit(unitName) Then Exit Sub

            ' Select Case True tests each Case in order and runs only the first one that is
            ' true. Equals compares the whole name exactly. A name that matches no Case falls
            ' through silently, with no event and no message, so a report without a Case here
            ' opens nothing.
            Select Case True

                ' String.Equals with a single String argument compares ordinally and is
                ' case-sensitive. So "csclinicactivitybystaffperson", or the right name with a
                ' trailing space, matches no Case. Tree node names must be spelled exactly as the
                ' literals here, letter case included.
                Case nodeName.Equals("CSClinicActivitybyStaffPerson")
                    ' Every event gets an EventArgs built from textName, nodeName and
                    ' helpName, in that order. A new Case should build its arguments the same
                    ' way so handlers find each value in the same position.
                    RaiseEvent LoadCSAdministrativeClinicActivitybyStaffPersonMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' No fixed rule builds the event name from the node name. Here
                ' "CSClinicActivitySummary" raises an event whose name inserts "Administrative"
                ' after "CS" and ends in "Message". Each pairing has to be read from its own Case,
                ' not guessed from the node text.
                Case nodeName.Equals("CSClinicActivitySummary")
                    RaiseEvent LoadCSAdministrativeClinicActivitySummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' From the clinic activity reports down to the signature capture report, every
                ' event name begins with LoadCSAdministrative, though none of these node names
                ' contains that word.
                Case nodeName.Equals("CSDuplicateRecords")
                    RaiseEvent LoadCSAdministrativeDuplicateRecordsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' "CSEnrollment" and "CSEnrollmentbyPriority" share a prefix. Because matching is
                ' exact, a priority request never opens the plain enrollment report, and the plain
                ' request never reaches the priority Case.
                Case nodeName.Equals("CSEnrollment")
                    RaiseEvent LoadCSAdministrativeEnrollmentMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSEnrollmentbyPriority")
                    RaiseEvent LoadCSAdministrativeEnrollmentbyPriorityMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFamilyLabels")
                    RaiseEvent LoadCSAdministrativeFamilyLabelsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSIneligibleByIncome")
                    RaiseEvent LoadCSAdministrativeIneligibleByIncomeMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' Because the match is exact, "CSIneligibleByIncome" never reaches this Case,
                ' and placing it before or after its longer sibling changes nothing. The same
                ' holds for the other prefix pairs, such as the participation-with-benefits
                ' cases and the vendor UPC/PLU list cases.
                Case nodeName.Equals("CSIneligible")
                    RaiseEvent LoadCSAdministrativeIneligibleMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSParticipationwithBenefits")
                    RaiseEvent LoadCSAdministrativeParticipationwithBenefitsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSParticipationwithBenefitsbyPriority")
                    RaiseEvent LoadCSAdministrativeParticipationwithBenefitsbyPriorityMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' The two system termination nodes differ in wording: one says "Terminated", the
                ' other "TerminationbySystemPending". Each event keeps its own node's wording, so
                ' the literals must not be made to match each other.
                Case nodeName.Equals("CSTerminatedbySystem")
                    RaiseEvent LoadCSAdministrativeTerminatedbySystemMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSTerminationbySystemPending")
                    RaiseEvent LoadCSAdministrativeTerminationbySystemPendingMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSUnduplicatedParticipationByLocalAgencyCalendarYear")
                    ' This report ignores the helpName passed in and always uses the shared
                    ' administrative reports page. The FFY variant below uses the same page.
                    helpName = "/Clinic_Services_Reports/Administrative_Reports.htm"
                    ' helpName is declared ByVal, so this assignment changes only the local copy
                    ' used by the event below, and the caller's variable is unchanged. No other
                    ' Case sees the new value, because only one Case runs per call.
                    RaiseEvent LoadCSAdministrativeUnduplicatedParticipationByLocalAgencyCalendarYear(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSUnduplicatedParticipationByLocalAgencyFFY")
                    ' This uses the same fixed page as the calendar-year variant and discards
                    ' the incoming helpName.
                    helpName = "/Clinic_Services_Reports/Administrative_Reports.htm"
                    RaiseEvent LoadCSAdministrativeUnduplicatedParticipationByLocalAgencyFFY(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' Unlike the two local-agency variants just above, this Case leaves helpName as
                ' the caller sent it. Its help page therefore depends on the value the tree node
                ' supplies.
                Case nodeName.Equals("CSUnduplicatedParticipationByCounty")

                    RaiseEvent LoadCSAdministrativeUnduplicatedParticipationByCountyMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' This event name ends in "SignatureCaptureEx", while most events so far end in
                ' "Message". Event names here share no single suffix, so a new event's name cannot
                ' be predicted from its neighbours.
                Case nodeName.Equals("CSSignatureCaptureException")
                    RaiseEvent LoadCSAdministrativeSignatureCaptureEx(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The assessment reports begin here. Every event in this group is named
                ' LoadCSAssessment, followed by the rest of the node name, with "Message" at the
                ' end.
                Case nodeName.Equals("CSClassAttendance")
                    RaiseEvent LoadCSAssessmentClassAttendanceMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFollowupNutritionRiskAssessment")
                    RaiseEvent LoadCSAssessmentFollowupNutritionRiskAssessmentMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSHighRiskFactorReportbyNextAppointment")
                    RaiseEvent LoadCSAssessmentHighRiskFactorReportbyNextAppointmentMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSHighRiskFactorReportbyPersonID")
                    RaiseEvent LoadCSAssessmentHighRiskFactorReportbyPersonIDMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSNutritionEducationContactsbyStaffMember")
                    RaiseEvent LoadCSAssessmentNutritionEducationContactsbyStaffMemberMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSNutritionEducationContactsSummary")
                    RaiseEvent LoadCSAssessmentNutritionEducationContactsSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSHighRiskNutritionEducation")
                    RaiseEvent LoadCSAssessmentHighRiskNutritionEducationMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The event name differs from the node name in its middle part. Searching for the
                ' node text will therefore not find the event, so search for the event name as
                ' written here.
                Case nodeName.Equals("CSPrevalenceOfNutritionRiskByLocalAgencyAndCounty")
                    RaiseEvent LoadCSAssessmentPrevalenceofNutritionRiskByLAandCountyMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The breastfeeding reports begin here, with events named LoadCSBreastfeeding.
                ' This node ends in "DetailbyTopic" but its event ends in "DetailbyReferralTopic",
                ' a pairing that only this Case records.
                Case nodeName.Equals("CSBFPCContactsDetailbyTopic")
                    RaiseEvent LoadCSBreastfeedingBFPCContactsDetailbyReferralTopicMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSBFPCContactsSummary")
                    RaiseEvent LoadCSBreastfeedingBFPCContactsSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSDurationBasedonofBFPCContacts")
                    RaiseEvent LoadCSBreastfeedingDurationBasedonofBFPCContactsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' For the equipment and prevalence nodes, the event repeats "Breastfeeding". The
                ' group word is placed in front of a node name that already contains it, which
                ' gives names such as LoadCSBreastfeedingBreastfeeding.
                Case nodeName.Equals("CSBreastfeedingEquipmentDue")
                    RaiseEvent LoadCSBreastfeedingBreastfeedingEquipmentDueMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' "CSBreastfeedingPrevalence" is the start of three other node names in this
                ' group: by equipment issuance, by BFPC contacts, and by maternal characteristics.
                ' Exact matching keeps all four apart wherever each Case sits.
                Case nodeName.Equals("CSBreastfeedingPrevalencebyEquipmentIssuance")
                    RaiseEvent LoadCSBreastfeedingBreastfeedingPrevalencebyEquipmentIssuanceMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSBreastfeedingEquipmentIssued")
                    RaiseEvent LoadCSBreastfeedingBreastfeedingEquipmentIssuedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSBreastfeedingPrevalence")
                    RaiseEvent LoadCSBreastfeedingBreastfeedingPrevalenceMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSReasonCeasedBreastfeeding")
                    RaiseEvent LoadCSBreastfeedingReasonCeasedBreastfeedingMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSBreastfeedingPrevalencebyBFPCContacts")
                    RaiseEvent LoadCSBreastfeedingBreastfeedingPrevalencebyBFPCContactsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSBreastfeedingPrevalencebyMaternalCharacteristics")

                    RaiseEvent LoadCSBreastfeedingBreastfeedingPrevalencebyMaternalCharacteristicsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSExclusivelyBreastfeedingandFormulaIssuance")
                    RaiseEvent LoadCSBreastfeedingExclusivelyBreastfeedingandFormulaIssuanceMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSIntroductionofSupplementalFoods")
                    RaiseEvent LoadCSBreastfeedingIntroductionofSupplementalFoodsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The clinic services reports begin here. Every event in this group starts with
                ' LoadCSClinicServices and ends with "Message".
                Case nodeName.Equals("CSCertificationAppointmentsNeeded")
                    RaiseEvent LoadCSClinicServicesCertificationAppointmentsNeededMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSDisqualifiedParticipants")
                    RaiseEvent LoadCSClinicServicesDisqualifiedParticipantsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSImmunization")
                    RaiseEvent LoadCSClinicServicesImmunizationMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSProrationOverride")
                    RaiseEvent LoadCSClinicServicesProrationOverrideMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSOutreach")
                    RaiseEvent LoadCSClinicServicesOutreachMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSReferralDetail")
                    RaiseEvent LoadCSClinicServicesReferralDetailMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSReferralSummary")
                    RaiseEvent LoadCSClinicServicesReferralSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSZipcode")
                    RaiseEvent LoadCSClinicServicesZipcodeMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The food benefit group starts here. Its events begin with LoadCSFoodBenefit, and
                ' some keep a second "CS" taken from the node name: "CSAuditTrail" raises
                ' LoadCSFoodBenefitCSAuditTrailReportMessage.
                Case nodeName.Equals("CSAuditTrail")
                    RaiseEvent LoadCSFoodBenefitCSAuditTrailReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFIActivitybyLocalAgency")
                    RaiseEvent LoadCSFoodBenefitFIActivitybyLocalAgencyMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFoodPackageModification")
                    RaiseEvent LoadCSFoodBenefitFoodPackageModificationMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFormulaIssuance")
                    RaiseEvent LoadCSFoodBenefitFormulaIssuanceMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSFormulaFirstIntroduced")
                    RaiseEvent LoadCSFoodBenefitFormulaFirstIntroducedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSVoidedFIsthathavebeenRedeemedorRejected")
                    RaiseEvent LoadCSFoodBenefitVoidedFIsthathavebeenRedeemedorRejectedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("CSNoFoodBenefitsPickup")
                    RaiseEvent LoadCSFoodBenefitCSNoFoodBenefitsPickupReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("CSRemoteBenefits")
                    RaiseEvent LoadCSFoodBenefitCSRemoteBenefitsReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' This event name has no group word and no suffix, unlike the remote benefits
                ' report just above, although both node names start with "CSRemoteBenefits".
                Case nodeName.Equals("CSRemoteBenefitsOutOfBalance")
                    RaiseEvent LoadCSRemoteBenefitsOutOfBalance(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' Nodes that start with "FN" raise events that start with LoadFN. Not every FN
                ' Case is grouped here; several more sit among the VM cases further down.
                Case nodeName.Equals("FNEBTCategoryHistory")
                    RaiseEvent LoadFNRedemptionEBTCategoryHistoryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("FNBankReconciliation")
                    RaiseEvent LoadFNRedemptionBankReconciliationReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("FNFiscalYearGrantSummary")
                    RaiseEvent LoadFNGrantFiscalYearGrantSummaryReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("FNPriceResend")
                    RaiseEvent LoadFNGrantPriceResendMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The two rebate invoice nodes raise events named exactly like the node, with
                ' "Load" in front. This is the simplest pairing in the method, and many cases near
                ' the end follow it too.
                Case nodeName.Equals("FNRebateEBTInvoice")
                    RaiseEvent LoadFNRebateEBTInvoice(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("FNRebateFIInvoice")
                    RaiseEvent LoadFNRebateFIInvoice(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' Operations nodes begin with "OP". Their events take several forms, such as
                ' LoadOPEBT, LoadOPInventory, LoadOPMonitoring, LoadOPTime and LoadOPWIC, and a
                ' few have no group word at all.
                Case nodeName.Equals("OPEBTCardIssuedDisposition")
                    RaiseEvent LoadOPEBTEBTCardIssuedDispositionReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' "OPEBTReplacementCards" raises
                ' LoadOPEBTEBTCardsAbnormalDispositionReportMessage. Apart from the prefix, the
                ' event name shares no wording with the node, so the pairing cannot be inferred
                ' from either name alone.
                Case nodeName.Equals("OPEBTReplacementCards")
                    RaiseEvent LoadOPEBTEBTCardsAbnormalDispositionReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' "OPUPCPurchases" and "OPUPCNotPurchases" are separate from the VM UPC/PLU
                ' purchased and not-purchased reports further down. Each pair has its own node
                ' literals and its own events.
                Case nodeName.Equals("OPUPCPurchases")
                    RaiseEvent LoadOPEBTUPCPurchasesReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPUPCNotPurchases")
                    RaiseEvent LoadOPEBTUPCNotPurchasesReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("OPReceivedNotVerifiedCardInventory")
                    RaiseEvent LoadOPReceivedNotVerifiedCardInventory(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' These three EBT card inventory nodes map to shorter, differently worded events.
                ' "CardLAClinicAdjustments" becomes InvPointAdj and "CardInventoryCurrVault"
                ' becomes VaultSnapshot, and neither event ends in "Message".
                Case nodeName.Equals("OPEBTCardLAClinicAdjustments")
                    RaiseEvent LoadOPEBTInvPointAdj(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPEBTCardInventoryCurrVault")
                    RaiseEvent LoadOPEBTVaultSnapshot(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPEBTCardLACountSummary")
                    RaiseEvent LoadOPEBTLACountSummary(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The summary is tested before the detail. Both are full literals, however, so
                ' neither can catch the other's node, and swapping their order would change
                ' nothing.
                Case nodeName.Equals("OPNonSerializedInventoryOrderReceivedSummary")
                    RaiseEvent LoadOPInventoryNonSerializedInventoryOrderReceivedSummaryReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("OPNonSerializedInventoryOrderReceivedDetail")
                    RaiseEvent LoadOPInventoryNonSerializedInventoryOrderReceivedDetailReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The text "SerializedInventory" also occurs inside the two non-serialized node
                ' names above. Because Equals compares whole strings, those nodes can never land
                ' in this Case.
                Case nodeName.Equals("OPSerializedInventory")
                    RaiseEvent LoadOPInventorySerializedInventoryReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The monitoring reports begin here. Every event in this group starts with
                ' LoadOPMonitoring, and most end with "ReportMessage".
                Case nodeName.Equals("OPClinicMonitoring")
                    RaiseEvent LoadOPMonitoringClinicMonitoringMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPClinicProfile")
                    RaiseEvent LoadOPMonitoringClinicProfileMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPCombineAndAverageTailoredPackage")
                    RaiseEvent LoadOPMonitoringCombineAndAverageTailoredPackage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPFamilyCustomerServiceLog")
                    RaiseEvent LoadOPMonitoringFamilyCustomerServiceLogReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPInterstateDualParticipation")
                    RaiseEvent LoadOPMonitoringInterstateDualParticipationReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPLAEligibilityPerformance")
                    RaiseEvent LoadOPMonitoringLAEligibilityPerformanceReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPLocalAgencyProfile")
                    RaiseEvent LoadOPMonitoringLocalAgencyProfileReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPNoShow")
                    RaiseEvent LoadOPMonitoringNoShowReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPPartViolationsSanctionsandClaims")
                    RaiseEvent LoadOPMonitoringPartViolationsSanctionsandClaimsReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The FTE event repeats "Time" (LoadOPTimeTimeStudy) while the payroll event below
                ' does not. The two time study reports therefore share no single event prefix.
                Case nodeName.Equals("OPTimeStudyFTE")
                    RaiseEvent LoadOPTimeTimeStudyFTEReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPTimeStudyPayroll")
                    RaiseEvent LoadOPTimeStudyPayrollReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPNonScheduledActivity")
                    RaiseEvent LoadOPTimeNonScheduledActivityReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The three outreach events repeat "WIC" after the group word. This is the same
                ' pattern as in the other groups, where the group word is placed in front of node
                ' text that already begins with it.
                Case nodeName.Equals("OPWICOutreachActivity")
                    RaiseEvent LoadOPWICWICOutreachActivityReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("OPWICOutreachMailingLabels")
                    RaiseEvent LoadOPWICWICOutreachMailingLabelsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("OPWICOutreachOrganizationListing")
                    RaiseEvent LoadOPWICWICOutreachOrganizationListingMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SACodeTable")
                    ' The incoming helpName is replaced with the code table help page before
                    ' the event is raised.
                    helpName = "/System_Administration_Reports/Code_Table_Report.htm"
                    ' The replacement happens before the EventArgs is built, so the handler
                    ' receives the fixed page. Moving the assignment after RaiseEvent would send
                    ' the caller's value instead.
                    RaiseEvent LoadSACodeTableMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' The farmers reports begin here. Node names start with "SAFMNP" or "SA", and
                ' every event starts with LoadSAFarmers, followed by the node text after "SA".
                Case nodeName.Equals("SAFMNPCheckActivity")
                    RaiseEvent LoadSAFarmersFMNPCheckActivityMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAFMNPNotScheduled")
                    RaiseEvent LoadSAFarmersFMNPNotScheduledMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAFMNPRefusal")
                    RaiseEvent LoadSAFarmersFMNPRefusalMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAFMNPCheckRedemption")
                    RaiseEvent LoadSAFarmersFMNPCheckRedemptionMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAFMNPDistributedCheck")
                    RaiseEvent LoadSAFarmersFMNPDistributedCheckMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' The node literal spells out "Participants" while the event name has "Part". The
                ' tree must send the literal exactly as written in this Case.
                Case nodeName.Equals("SAEstimatedEligibleParticipantsforFMNP")
                    RaiseEvent LoadSAFarmersEstimatedEligiblePartforFMNPMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The scheduling reports begin here. Nodes start with "SC" and events with LoadSC,
                ' and every event except the appointment summary has "Report" before "Message".
                Case nodeName.Equals("SCAppointmentSummary")
                    RaiseEvent LoadSCAppointmentSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("SCHighRiskMissedAppointment")
                    RaiseEvent LoadSCHighRiskMissedAppointmentReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("SCInterpreterNeeds")
                    RaiseEvent LoadSCInterpreterNeedsReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SCMassRescheduling")
                    RaiseEvent LoadSCMassReschedulingReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SCMissedAppointment")
                    RaiseEvent LoadSCMissedAppointmentReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("SCProcessingStandardsNonCompliance")
                    RaiseEvent LoadSCProcessingStandardsNonComplianceReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("SCTransferOut")
                    RaiseEvent LoadSCTransferOutReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' foodBenefitDeliveryMethod is not one of the parameters; it is read when this
                ' Case runs. The same node can therefore open different reports, depending on that
                ' value at the moment of the call.
                Case nodeName.Equals("VMHighRiskVendorAnalysis")
                    ' The delivery method chooses both the help page and the event to raise.
                    ' Only a value equal to "FI" takes the FI branch. Every other value,
                    ' including an empty string or Nothing, takes the EBT branch.
                    If foodBenefitDeliveryMethod = "FI" Then
                        ' Elsewhere in this method the help page is replaced outright, but
                        ' here it is appended to the incoming helpName. The caller's value
                        ' therefore acts as a folder prefix: "/Folder" becomes
                        ' "/Folder/High_Risk_Vendor_Analysis_(FI)_Panel.htm".
                        helpName = helpName & "/High_Risk_Vendor_Analysis_(FI)_Panel.htm"
                        ' If helpName is Nothing, the & operator treats it as an empty string,
                        ' giving "/High_Risk_Vendor_Analysis_(FI)_Panel.htm". A value that already
                        ' ends in a slash, such as "/Folder/", yields a doubled slash before the
                        ' file name.
                        RaiseEvent LoadVMHighRiskVendorAnalysisReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                    Else
                        ' This follows the same appending rule as the FI branch. Only the file
                        ' name and the raised event differ.
                        helpName = helpName & "/High_Risk_Vendor_Analysis_(EBT)_Panel.htm"
                        ' The EBT event name puts "EBT" before "VM", while the FI event keeps the
                        ' node's own "VM" prefix. Both branches pass the unchanged nodeName, so
                        ' handlers see "VMHighRiskVendorAnalysis" either way.
                        RaiseEvent LoadEBTVMHighRiskVendorAnalysisReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))
                    End If


                ' Vendor monitoring nodes start with "VM", but every event in this group starts
                ' with LoadVNMonitoring. A search for "LoadVM" will miss them, and "VMVendorList"
                ' raises an event about authorized vendors.
                Case nodeName.Equals("VMVendorList")
                    RaiseEvent LoadVNMonitoringAuthorizedVendorMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorAuthorizationsActionsScheduledandCompleted")
                    RaiseEvent LoadVNMonitoringVendorAuthorizationsActionsScheduledandCompletedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorFeedback")
                    RaiseEvent LoadVNMonitoringVendorFeedbackMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMRoutineMonitoring")
                    RaiseEvent LoadVNMonitoringRoutineMonitoringMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMInvestigationsConducted")
                    RaiseEvent LoadVNMonitoringInvestigationsConductedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorSanctionSummary")
                    RaiseEvent LoadVNMonitoringVendorSanctionSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorRiskSummary")
                    RaiseEvent LoadVNMonitoringVendorRiskSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorCompletedEducation")
                    RaiseEvent LoadVNMonitoringVendorCompletedEducationMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorPlannedEducation")
                    RaiseEvent LoadVNMonitoringVendorPlannedEducationMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorSalesAnalysis")
                    RaiseEvent LoadVNMonitoringVendorSalesAnalysisMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMDisplayFINumberContents")
                    RaiseEvent LoadVNMonitoringDisplayFINumberContentsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' The redemption reports begin here. Their events start with LoadVMRedemption,
                ' matching the node prefix "VM" again.
                Case nodeName.Equals("VMLocalAgencyRedemption")
                    RaiseEvent LoadVMRedemptionLocalAgencyRedemptionMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorEBTRedemptionSummary")
                    RaiseEvent LoadVMRedemptionVendorEBTRedemptionSummaryMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorRedemptionRejection")
                    RaiseEvent LoadVMRedemptionVendorRedemptionRejectionMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' This event shortens "Summary" to "Sum". "VMVendorRedemptionSummary" and
                ' "VMVendorEBTRedemptionSummary" above are separate nodes with separate events.
                Case nodeName.Equals("VMVendorRedemptionSummary")
                    RaiseEvent LoadVMRedemptionVendorRedemptionSumMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorFoodItemsPurchased")
                    RaiseEvent LoadVMRedemptionVendorFoodItemsPurchasedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' "VMVendorUPCSPurchased", "VMVendorFoodItemsPurchased" above and
                ' "VMUPCPLUPurchased" further down are three distinct literals, each with its own
                ' event. Similar wording never routes one to another.
                Case nodeName.Equals("VMVendorUPCSPurchased")
                    RaiseEvent LoadVMRedemptionVendorUPCSPurchasedMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorMailingLabels")
                    RaiseEvent LoadVMRedemptionVendorMailingLabelsMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' From here to the end, most events are simply "Load" plus the node name, with no
                ' group word and no "Message" suffix. The exceptions are noted where they occur.
                Case nodeName.Equals("VMVendorCVVRedemption")
                    RaiseEvent LoadVMVendorCVVRedemption(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorFarmers")
                    RaiseEvent LoadVMVendorFarmers(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' Case order does not matter as long as no two Cases test the same name. So
                ' this FN report can sit among the VM cases and still match correctly.
                Case nodeName.Equals("FNMonthDraw")
                    RaiseEvent LoadFNMonthDrawReportMessage(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMACHVendorPayments")
                    RaiseEvent LoadVMACHVendorPayments(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The node says "ClaimsAndAdjustments" while the event says "ClaimsAdjustments".
                ' Only the node literal takes part in matching.
                Case nodeName.Equals("VMACHVendorClaimsAndAdjustments")
                    RaiseEvent LoadVMACHVendorClaimsAdjustments(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The node literal and the event name use this exact spelling. A tree node spelled
                ' any other way falls through every Case without a message.
                Case nodeName.Equals("FNEBTACHReconciliationExecption")
                    RaiseEvent LoadFNEBTACHReconciliationExecption(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' This node shares the "FNEBTACHReconciliation" prefix with the exception report
                ' above. Exact matching keeps the two apart whatever their order.
                Case nodeName.Equals("FNEBTACHReconciliationMonthlySummary")
                    RaiseEvent LoadFNEBTACHReconciliationMonthlySummary(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("FNEBTIssuedFoodBenefitsRecon")
                    RaiseEvent LoadFNEBTIssuedFoodBenefitsRecon(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' "FNCardBalanceCorrection" and "FNAccountBalanceCorrection" are separate nodes
                ' placed far apart in the Select. Their distance has no effect, because each Case
                ' is an independent exact test.
                Case nodeName.Equals("FNCardBalanceCorrection")
                    RaiseEvent LoadFNCardBalanceCorrection(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMClaimSubmissionErrors")
                    RaiseEvent LoadVMClaimSubmissionErrors(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMPointOfSalesErrors")
                    RaiseEvent LoadVMPointOfSalesErrors(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The event name uses "Retailers" in the plural while the node literal uses
                ' "Retailer". A handler must be attached to the event exactly as named here.
                Case nodeName.Equals("VMRetailerNTEExceptions")
                    RaiseEvent LoadVMRetailersNTEExceptions(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The event leaves "Of" out of the node text, one of the few cases near the end
                ' where the event is not "Load" plus the exact node name.
                Case nodeName.Equals("FNAmountOfDailySettlement")
                    RaiseEvent LoadFNAmountDailySettlement(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("FNEBTARFsNotProcessedACH")
                    RaiseEvent LoadFNEBTARFsNotProcessedACH(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMEBTOverRedemption")
                    RaiseEvent LoadVMEBTOverRedemption(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' The state and local agency variants share the prefix "VMPercentofFoodRedeemed".
                ' They end in "State" and "LA", so neither literal can match the other's node.
                Case nodeName.Equals("VMPercentofFoodRedeemedState")
                    RaiseEvent LoadVMPercentofFoodRedeemedState(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMPercentofFoodRedeemedLA")
                    RaiseEvent LoadVMPercentofFoodRedeemedLA(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' This node raises LoadVMUPCPLUSalesByVendor, while "VMVendorUPCPLUSalesReport"
                ' further down raises LoadVMVendorUPCSales. The event names are close, so a
                ' handler must go on the event that its own node raises.
                Case nodeName.Equals("VMUPCPLUSalesByVendor")
                    RaiseEvent LoadVMUPCPLUSalesByVendor(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorEBTSales")
                    RaiseEvent LoadVMVendorEBTSales(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorFormulaStocking")
                    RaiseEvent LoadVMVendorFormulaStocking(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMVendorUPCPLUSalesReport")
                    RaiseEvent LoadVMVendorUPCSales(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorUPCPriceIncrease")
                    RaiseEvent LoadVMVendorUPCPriceIncrease(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorQuarterly")
                    RaiseEvent LoadVMVendorQuarterly(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMFormulaPurchased")
                    RaiseEvent LoadVMFormulaPurchased(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMTopUPCSold")
                    RaiseEvent LoadVMTopUPCSold(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMUPCPriceCompare")
                    RaiseEvent LoadVMUPCPriceCompare(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                ' The list node raises LoadVMUPCList and the for-vendor node raises
                ' LoadVMUPCListVendor. Both events leave out parts of their node text, so neither
                ' event name alone shows which literal triggers it.
                Case nodeName.Equals("VMVendorUPCPLUList")
                    RaiseEvent LoadVMUPCList(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMVendorUPCPLUListForVendor")
                    RaiseEvent LoadVMUPCListVendor(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMUPCPLUPurchased")
                    RaiseEvent LoadVMUPCPLUPurchased(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMUPCPLUNotPurchased")
                    RaiseEvent LoadVMUPCPLUNotPurchased(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("VMElectronicCashRegisterSystem")
                    RaiseEvent LoadVMElectronicCashRegisterSystem(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))


                Case nodeName.Equals("FNAccountBalanceCorrection")
                    RaiseEvent LoadFNAccountBalanceCorrection(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAOnlineEBTMsgDailyGrid")
                    ' A fixed help page replaces the incoming helpName, as it does for the
                    ' disposition report below.
                    helpName = "/System_Administration_Reports/Online_EBT_Message_Daily_Grid_Report.htm"
                    ' This report and the disposition report below sit among the VM cases even
                    ' though their nodes start with "SA". Position does not matter for exact
                    ' tests.
                    RaiseEvent LoadSAOnlineEBTMsgDailyGrid(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("SAOnlineEBTMsgDisposition")
                    ' A fixed help page replaces the incoming helpName.
                    helpName = "/System_Administration_Reports/Online_EBT_Message_Disposition_Report.htm"
                    RaiseEvent LoadSAOnlineEBTMsgDisposition(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                Case nodeName.Equals("VMUPCPLUAPLTypeList")
                    RaiseEvent LoadVMUPCPLUAPLTypeList(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

                ' This is the last test, so an unmatched name has been compared against every Case
                ' by this point. A new Case may go here or anywhere else, but if its literal
                ' repeats one above, only the earlier Case would ever run.
                Case nodeName.Equals("VMVendorAPLTypeList")
                    RaiseEvent LoadVMVendorAPLTypeList(Me, New EventArgs(Of String, String, String)(textName, nodeName, helpName))

            End Select

        Catch ex As Exception
            ' RaiseEvent runs the handlers synchronously, so an exception thrown while a
            ' handler loads the report is caught here. So is the NullReferenceException from a
            ' Nothing nodeName that passed the access check. The user sees the message and the
            ' method returns normally instead of propagating the error.
            MessageBox.Show("Error in displaying the requested report" & vbNewLine & _
                "Reason: " & vbNewLine & ex.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs on every exit: after an event is raised, after the Exit Sub on denied
            ' access, and after the error box is closed, because MessageBox.Show blocks until
            ' then. Without the Finally, the mouse would stay locked on any of those paths.
            UnLockMouse()
        End Try


    End Sub


End Class
