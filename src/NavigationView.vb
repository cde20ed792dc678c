' Shows the report menu as a tree and passes the chosen leaf to the presenter, which loads the
' matching module. On load, the view prunes tree nodes according to presenter settings. It then
' marks every node as having access or no access through extBase, asking the presenter once per
' leaf Tag. Selection is a two-step handshake: BeforeSelect filters out nodes and records the
' accepted one in _selectingNode, and AfterSelect highlights it, builds its page path and clears
' the field. The presenter must be injected before OnLoad runs, because load, selection and access
' checks all call it.
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.ObjectBuilder

<SmartPart()> _
Public Class NavigationView
    Implements INavigationView

#Region " Public Property "
    ''' <summary>
    ''' Stays Nothing until the Presenter setter runs; every presenter call in this class
    ''' dereferences it without a check.
    ''' </summary>
    Private _presenter As NavigationViewPresenter = Nothing
    ''' <summary>
    ''' CreateNew has ObjectBuilder build a new presenter when this view is built up. The setter
    ''' also hands the presenter a reference back to this view.
    ''' </summary>
    <CreateNew()> _
    Public WriteOnly Property Presenter() As NavigationViewPresenter
        Set(ByVal Value As NavigationViewPresenter)
            _presenter = Value
            _presenter.View = Me
        End Set
    End Property

#End Region

#Region "Global Member Variables"
    ''' <summary>
    ''' Holds the node accepted in BeforeSelect until AfterSelect finishes with it. While it is set,
    ''' any further selection request is cancelled.
    ''' </summary>
    Private _selectingNode As TreeNode
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Clears the selection and recomputes the access flags over the current tree, so the flags
    ''' follow whatever GetAccessToUnit returns now.
    ''' </summary>
    Public Sub SetNavigation() Implements INavigationView.SetNavigation
        tvwReportMenu.SelectedNode = Nothing
        InitializeSecurity()
    End Sub

    ''' <summary>
    ''' Calls OnViewReady first, before ReworkTreeNodes reads the presenter's settings.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        _presenter.OnViewReady()
        MyBase.OnLoad(e)
        ' Pruning runs before InitializeSecurity, so group flags, which are derived from their
        ' children, are computed only over the nodes that remain.
        ReworkTreeNodes()
        InitializeSecurity()
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub OnBeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwReportMenu.BeforeSelect
        ' Blocked or disabled nodes, then nodes with children, are refused. Only leaves can become
        ' selected.
        If extBase.GetNoAccess(e.Node) OrElse extBase.GetDisabled(e.Node) Then
            e.Cancel = True
        ElseIf e.Node.Nodes.Count > 0 Then
            e.Cancel = True
        Else
            ' The presenter decides whether the current view may be left. If it may, the node is
            ' recorded so that a second request arriving before AfterSelect is refused.
            If _selectingNode Is Nothing Then
                e.Cancel = Not _presenter.CanMoveFromView()
                If e.Cancel = False Then
                    _selectingNode = e.Node
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets every node's colour before highlighting the new one, so only one node is shown grey
    ''' at a time.
    ''' </summary>
    Private Sub OnAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwReportMenu.AfterSelect
        ClearBackColor()
        e.Node.BackColor = Color.LightGray
        Dim pageName As String = String.Empty
        ' A leaf without a Tag still loads, with an empty page name.
        If Not e.Node.Tag Is Nothing Then
            pageName = e.Node.Tag.ToString()
        End If
        Dim pageAddress As String = String.Empty
        ' Prepends each ancestor's Tag while walking up to the root. For a leaf under parent Tag
        ' "A", whose parent sits under root Tag "R", the path becomes "/A" and then "/R/A". The
        ' leaf's own Tag is not part of it; it goes into pageName instead.
        Dim n As TreeNode = e.Node
        While Not n.Parent Is Nothing
            pageAddress = "/" + n.Parent.Tag + pageAddress
            n = n.Parent
        End While
        _presenter.LoadModules(e.Node.Name, e.Node.Text, pageName, pageAddress)
        ' Releasing the guard lets the next BeforeSelect go ahead.
        _selectingNode = Nothing
    End Sub

#End Region

#Region "INavigationView Interface Methods"
    ''' <summary>
    ''' Each root starts a recursive pass that sets the flag of every node below it.
    ''' </summary>
    Public Sub InitializeSecurity()
        For Each node As System.Windows.Forms.TreeNode In tvwReportMenu.Nodes
            SetAccessToNode(node)
        Next
    End Sub

#End Region

#Region "Methods"

    Private Sub ClearBackColor()
        For Each node As TreeNode In tvwReportMenu.Nodes
            ClearBackColor(node)
        Next
    End Sub

    ''' <summary>
    ''' Sets this node and all its descendants to white, depth first.
    ''' </summary>
    Private Sub ClearBackColor(ByVal node As TreeNode)
        node.BackColor = Color.White
        For Each nodeTemp As TreeNode In node.Nodes
            nodeTemp.BackColor = Color.White
            ClearBackColor(nodeTemp)
        Next
    End Sub

    ''' <summary>
    ''' A leaf's access is GetAccessToUnit of its Tag. A group's access is the OR of its children's
    ''' access, so a group stays open if at least one leaf under it is open. Example: with leaves
    ''' True and False, the group gets True; with both False, the group gets False. Each node's
    ''' no-access flag is set to the opposite of the value it returns.
    ''' </summary>
    Private Function SetAccessToNode(ByVal node As TreeNode) As Boolean
        Dim bAccess As Boolean
        If node.GetNodeCount(True) > 0 Then
            For Each nodeTemp As TreeNode In node.Nodes
                ' Uses Or rather than OrElse, so every child is visited and flagged even after one
                ' has returned True.
                bAccess = bAccess Or SetAccessToNode(nodeTemp)
            Next
        Else
            ' A leaf with no Tag keeps the Boolean default, False, and is marked no access.
            If node.Tag IsNot Nothing Then
                bAccess = _presenter.GetAccessToUnit(node.Tag.ToString())
            End If
        End If
        extBase.SetNoAccess(node, Not bAccess)
        Return bAccess
    End Function

    Public Sub UnselectNode() Implements INavigationView.UnselectNode
        tvwReportMenu.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Searches depth first in pre-order: a node is checked before its children, and siblings are
    ''' checked in order. It returns the first node whose Name matches, or Nothing if none does.
    ''' </summary>
    Private Function FindNodeByNodeName(ByRef treeNodes As TreeNodeCollection, ByVal nodeName As String) As TreeNode
        Dim nodeFound As TreeNode = Nothing
        Dim theReturnNode As TreeNode = Nothing
        For Each n As TreeNode In treeNodes
            If (n.Name = nodeName) Then
                theReturnNode = n
                Exit For
            Else
                If (n.Nodes.Count > 0) Then
                    nodeFound = FindNodeByNodeName(n.Nodes, nodeName)
                    If (Not nodeFound Is Nothing) Then
                        theReturnNode = nodeFound
                        Exit For
                    End If
                End If
            End If
        Next
        Return theReturnNode
    End Function

    ''' <summary>
    ''' Removes menu entries that do not apply to the presenter's settings. Each removal looks a
    ''' node up by Name and removes it only if it exists, so a name missing from the tree is
    ''' skipped. Removing a group node takes its whole subtree with it.
    ''' </summary>
    Private Sub ReworkTreeNodes()
        ' Compared case-sensitively against "EBT". The other settings are uppercased on both
        ' sides, so "online", "no" and "yes" match in any case.
        Dim bfoodBenefitDeliveryMethod As Boolean = _presenter.foodBenefitDeliveryMethod = "EBT"
        Dim bEBTDeliveryMethod As Boolean = _presenter.ebtDeliveryMethod.ToUpper = "Online".ToUpper
        ' Both flags are True when the setting is "NO". When set, they drive removal of
        ' card-inventory and farmers-market entries.
        Dim bCardInventoryNotInWicSystem As Boolean = _presenter.cardInventoryIsInWICSystem.ToUpper = "NO".ToUpper
        Dim bFarmerMarket As Boolean = _presenter.useFarmersMarket.ToUpper = "NO".ToUpper
        Dim bAPLTypeUse As Boolean = _presenter.useAPLType.ToUpper = "YES".ToUpper
        Dim theTreeNode As TreeNode
        Dim theReturnNode As TreeNode
        Dim theMainNode As TreeNode

        ' The EBT path, in which the online and offline subsets differ.
        If bfoodBenefitDeliveryMethod Then
            If bEBTDeliveryMethod Then
                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSRemoteBenefits")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSRemoteBenefitsOutOfBalance")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNCardBalanceCorrection")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNEBTACHReconciliationExecption")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNEBTACHReconciliationMonthlySummary")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNAmountOfDailySettlement")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNEBTARFsNotProcessedACH")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNEBTIssuedFoodBenefitsRecon")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNMonthDraw")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                ' The two report nodes are captured before nodeVMEBTRSRReports is removed and are
                ' then added under nodeVNMonitoringitoringReports. This keeps them in the menu
                ' under that node.
                theMainNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVNMonitoringitoringReports")
                theReturnNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMClaimSubmissionErrors")
                Dim theReturnNodetwo As TreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMRetailerNTEExceptions")
                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTRSRReports")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If
                theMainNode.Nodes.Add(theReturnNode)
                theMainNode.Nodes.Add(theReturnNodetwo)
            Else
                ' The EBT path when the delivery method is not online; it drops the
                ' account-correction and online message entries.
                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNAccountBalanceCorrection")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If
                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "SAOnlineEBTMsgDailyGrid")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If
                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "SAOnlineEBTMsgDisposition")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If
            End If
            ' These removals apply to both EBT paths.
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSFIActivitybyLocalAgency")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSVoidedFIsthathavebeenRedeemedorRejected")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNRebateFIInvoice")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNPriceResend")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeFNRedemptionReports")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMVendorSalesAnalysis")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMDisplayFINumberContents")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMRedemptionReports")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            ' Card-inventory entries are dropped only when inventory is not kept in the WIC
            ' system.
            If bCardInventoryNotInWicSystem Then

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "OPEBTCardLAClinicAdjustments")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

                theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "OPReceivedNotVerifiedCardInventory")
                If theTreeNode IsNot Nothing Then
                    theTreeNode.Remove()
                End If

            End If

        Else
            ' The non-EBT path drops the EBT-specific entries and groups.
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSAuditTrail")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSRemoteBenefits")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "CSRemoteBenefitsOutOfBalance")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNAccountBalanceCorrection")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNCardBalanceCorrection")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "FNRebateEBTInvoice")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeFNEBTRSRReports")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeOPEBTReports")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "SAOnlineEBTMsgDailyGrid")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "SAOnlineEBTMsgDisposition")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTRSRReports")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTAnalysis")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTVendorSales")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTUPCPLU")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            ' Each lookup removes only the first match, so a repeated lookup removes a further
            ' node with this name only if one remains.
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeVMEBTUPCPLU")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

        End If

        ' The APL type lists stay only when useAPLType is "YES".
        If Not bAPLTypeUse Then
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMUPCPLUAPLTypeList")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "VMVendorAPLTypeList")
            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If
        End If

        ' The farmers market group is removed when useFarmersMarket is "NO".
        If (bFarmerMarket) Then
            theTreeNode = FindNodeByNodeName(tvwReportMenu.Nodes, "nodeSAFarmersReports")

            If theTreeNode IsNot Nothing Then
                theTreeNode.Remove()
            End If

        End If

    End Sub
#End Region

    Public Sub ResetSecurity() Implements INavigationView.ResetSecurity
        ' Passes the call straight to the presenter. Recomputing the flags on screen is done by
        ' SetNavigation.
        _presenter.ResetSecurity()
    End Sub
End Class
