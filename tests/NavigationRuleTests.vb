Imports TALMEBEX.ReportViewModule

''' <summary>The rules the report tree rests on: pruning, access, help pages and topics.</summary>
Public Class NavigationRuleTests

    ''' <summary>
    ''' Each row writes the five system parameters the tree reads, then names nodes that must
    ''' survive and nodes that must be gone. In the first row the delivery method is FI, so FI
    ''' redemption and vendor sales nodes stay while EBT-only nodes such as remote benefits and the
    ''' online message grid go. In the third row the EBT delivery method is empty, yet remote
    ''' benefits must stay and balance correction must go.
    ''' </summary>
    <Theory()> _
    <InlineData("FI", "Online", "Yes", "Yes", "Yes", "CSFIActivitybyLocalAgency,nodeFNRedemptionReports,nodeVMRedemptionReports,VMVendorSalesAnalysis", "CSAuditTrail,CSRemoteBenefits,FNAccountBalanceCorrection,nodeOPEBTReports,nodeVMEBTAnalysis,nodeVMEBTUPCPLU,SAOnlineEBTMsgDailyGrid")> _
    <InlineData("EBT", "SmartCard", "Yes", "Yes", "Yes", "CSRemoteBenefits,FNMonthDraw,nodeVMEBTRSRReports,CSAuditTrail", "FNAccountBalanceCorrection,SAOnlineEBTMsgDailyGrid,SAOnlineEBTMsgDisposition,CSFIActivitybyLocalAgency")> _
    <InlineData("EBT", "", "Yes", "Yes", "Yes", "CSRemoteBenefits", "FNAccountBalanceCorrection")> _
    <InlineData("EBT", "Online", "No", "Yes", "Yes", "OPEBTCardLACountSummary", "OPEBTCardLAClinicAdjustments,OPReceivedNotVerifiedCardInventory")> _
    <InlineData("EBT", "Online", "Yes", "No", "Yes", "SACodeTable", "nodeSAFarmersReports")> _
    <InlineData("EBT", "Online", "Yes", "Yes", "No", "VMVendorUPCPLUList", "VMUPCPLUAPLTypeList,VMVendorAPLTypeList")> _
    Public Sub TheSystemParametersPruneTheTree(ByVal foodBenefit As String, ByVal ebt As String, ByVal cardInventory As String, ByVal farmersMarket As String, ByVal aplType As String, ByVal kept As String, ByVal removed As String)
        Using host As New ReportHost()
            ' The values are written before OpenTree because the assertions only check the tree
            ' built by the LoadReport that OpenTree publishes.
            host.Parameters.Values("System.FoodBenefitDeliveryMethod") = foodBenefit
            host.Parameters.Values("EBT.EBTDeliveryMethod") = ebt
            host.Parameters.Values("EBT.CardInventoryIsInWICSystem") = cardInventory
            host.Parameters.Values("ClinicServices.UseFarmersMarket") = farmersMarket
            host.Parameters.Values("System.EBT.APLTypeIsUsed") = aplType
            host.OpenTree()
            For Each name As String In kept.Split(","c)
                ' Node returns Nothing when no node has this name, so IsNot Nothing means the node
                ' survived. It throws if the name occurs twice, so each listed name must be unique
                ' in the tree.
                Assert.True(host.Node(name) IsNot Nothing, name & " should stay")
            Next
            For Each name As String In removed.Split(","c)
                Assert.True(host.Node(name) Is Nothing, name & " should be removed")
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A leaf whose unit has no permission record counts as denied. A group counts as denied only
    ''' once every leaf under it is denied, and its parent stays open while other children remain
    ''' reachable.
    ''' </summary>
    <Fact()> _
    Public Sub ALeafWithoutARecordIsDeniedAndAGroupOnlyWhenAllItsLeavesAre()
        Using host As New ReportHost()
            ' Listed as unrecorded, Enrollment makes GetMyPermission return Nothing, with no
            ' record at all, rather than a record with CanEnable off.
            host.Security.Unrecorded.Add("Enrollment")
            Dim tree As NavigationView = host.OpenTree()
            Assert.True(tree.extBase.GetNoAccess(host.Node("CSEnrollment")))

            Dim group As TreeNode = host.Node("nodeCSAssessmentmentandEducationReports")
            For Each leaf As TreeNode In group.Nodes
                ' Each leaf's Tag serves as the unit name to deny, so every leaf of the group ends
                ' up with CanEnable off.
                host.Security.Denied.Add(CStr(leaf.Tag))
            Next
            ' Publishing LoadReport again makes the open tree weigh access anew after Denied
            ' changed. The group check below depends on this second pass.
            host.Publish("LoadReport")
            Assert.True(tree.extBase.GetNoAccess(group))
            ' The parent still holds children outside the denied group, so it keeps access.
            Assert.False(tree.extBase.GetNoAccess(host.Node("nodeCSReports")))
        End Using
    End Sub

    <Fact()> _
    Public Sub ALeafDeniedSinceTheTreeWasSecuredOpensNothing()
        Using host As New ReportHost()
            host.OpenTree()
            ' The denial comes after OpenTree has secured the tree, so only the check made on
            ' selection can refuse it, and the main workspace must stay without a viewer.
            host.Security.Denied.Add("Enrollment")
            host.SelectNode("CSEnrollment")
            Assert.Empty(host.Viewers)
        End Using
    End Sub

    <Theory()> _
    <InlineData("SACodeTable", "/Reports/System_Administration_Reports/Code_Table_Report.htm")> _
    <InlineData("SAOnlineEBTMsgDailyGrid", "/Reports/System_Administration_Reports/Online_EBT_Message_Daily_Grid_Report.htm")> _
    <InlineData("SAOnlineEBTMsgDisposition", "/Reports/System_Administration_Reports/Online_EBT_Message_Disposition_Report.htm")> _
    Public Sub SomeReportsGetAFixedHelpPage(ByVal report As String, ByVal helpPage As String)
        Using host As New ReportHost()
            host.OpenTree()
            host.SelectNode(report)
            Dim viewer As ReportViewerView = host.Viewers.Single()
            Assert.Equal(helpPage, viewer.hpHelp.GetHelpKeyword(viewer))
        End Using
    End Sub

    <Fact()> _
    Public Sub TheCodeTableLeafRaisesItsOwnTopic()
        Using host As New ReportHost()
            host.OpenTree()
            host.SelectNode("SACodeTable")
            ' The listener records the topic name and the third event argument, so this string
            ' shows both that the SACodeTable topic fired and which help path it carried.
            Assert.Contains("SACodeTable:/System_Administration_Reports/Code_Table_Report.htm", host.Heard)
        End Using
    End Sub

    <Theory()> _
    <InlineData("FI", "VMHighRiskVendorAnalysis:/Vendor_Management_Reports/High_Risk_Vendor_Analysis_(FI)_Panel.htm")> _
    <InlineData("EBT", "VMEBTHighRiskVendorAnalysis:/Vendor_Management_Reports/High_Risk_Vendor_Analysis_(EBT)_Panel.htm")> _
    Public Sub TheHighRiskLeafAsksForTheAnalysisOfTheSitesFamily(ByVal foodBenefit As String, ByVal heard As String)
        Using host As New ReportHost()
            host.Parameters.Values("System.FoodBenefitDeliveryMethod") = foodBenefit
            host.OpenTree()
            host.SelectNode("VMHighRiskVendorAnalysis")
            Assert.Contains(heard, host.Heard)
            Assert.Empty(host.Viewers)
        End Using
    End Sub

End Class
