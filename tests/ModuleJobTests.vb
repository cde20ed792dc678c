Imports System.IO
Imports System.Net
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.ReportViewModule
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities

''' <summary>One test for each job of the module, through the module as the shell joins it.</summary>
Public Class ModuleJobTests

    <Fact()> _
    Public Sub LoadingTheModuleShowsTheReportsGroupEnabledOnlyWithReportAccess()
        Using host As New ReportHost()
            ' Assert.Single requires exactly one ReportView among the left workspace's smart
            ' parts, so showing the view twice on load would fail too.
            Assert.Single(host.LeftWorkspace.SmartParts.OfType(Of ReportView)())
            Assert.True(host.ReportsGroup.Enabled)
        End Using
        ' A second host built with access:=False checks the same group button the other way, so
        ' Enabled must follow the access check rather than stay fixed at True.
        Using host As New ReportHost(access:=False)
            Assert.False(host.ReportsGroup.Enabled)
        End Using
    End Sub

    <Fact()> _
    Public Sub OpeningTheReportsShowsTheTreeOnceAndRefreshesItLater()
        Using host As New ReportHost()
            Dim tree As NavigationView = host.OpenTree()
            Assert.NotNull(tree)
            Assert.Contains("ShowBusinessAreaMessage:REP", host.Heard)
            Assert.Single(host.Loader.LoadedModules)

            ' Denying Enrollment only after the tree is open means the no-access mark seen below
            ' can come only from the repeated LoadReport. Assert.Same shows the tree is refreshed
            ' in place, and the single loaded module shows nothing was loaded again.
            host.Security.Denied.Add("Enrollment")
            host.Publish("LoadReport")
            Assert.Same(tree, host.Tree)
            Assert.True(tree.extBase.GetNoAccess(host.Node("CSEnrollment")))
            Assert.Single(host.Loader.LoadedModules)
        End Using
    End Sub

    <Fact()> _
    Public Sub TheTreeIsPrunedForAnOnlineEbtSite()
        Using host As New ReportHost()
            host.OpenTree()
            ' The first three nodes must be gone, VMClaimSubmissionErrors must sit directly under
            ' nodeVNMonitoringitoringReports, and the last four must remain.
            Assert.Null(host.Node("CSRemoteBenefits"))
            Assert.Null(host.Node("CSFIActivitybyLocalAgency"))
            Assert.Null(host.Node("nodeVMEBTRSRReports"))
            Assert.Same(host.Node("nodeVNMonitoringitoringReports"), host.Node("VMClaimSubmissionErrors").Parent)
            Assert.NotNull(host.Node("FNAccountBalanceCorrection"))
            Assert.NotNull(host.Node("OPEBTCardLAClinicAdjustments"))
            Assert.NotNull(host.Node("nodeSAFarmersReports"))
            Assert.NotNull(host.Node("VMUPCPLUAPLTypeList"))
        End Using
    End Sub

    <Fact()> _
    Public Sub ADeniedLeafIsMarkedAndCannotBeSelected()
        Using host As New ReportHost()
            host.Security.Denied.Add("Enrollment")
            Dim tree As NavigationView = host.OpenTree()
            Dim leaf As TreeNode = host.Node("CSEnrollment")
            Assert.True(tree.extBase.GetNoAccess(leaf))
            Assert.Equal(SystemColors.GrayText, leaf.ForeColor)
            ' Only the denied leaf is marked; the group node above it must stay unmarked.
            Assert.False(tree.extBase.GetNoAccess(host.Node("nodeCSAdministrativeReports")))

            host.SelectNode("CSEnrollment")
            ' Selecting the denied leaf has to end with no selection at all, so the click is
            ' cancelled rather than merely ignored by the viewer code.
            Assert.Null(tree.tvwReportMenu.SelectedNode)
        End Using
    End Sub

    <Fact()> _
    Public Sub SelectingALeafOpensItsReportInTheMainWorkspace()
        Using host As New ReportHost()
            host.OpenTree()
            host.SelectNode("CSEnrollmentbyPriority")
            host.SelectNode("CSEnrollment")

            ' Two nodes were selected, yet Single fails unless exactly one viewer exists. That
            ' viewer has to carry CSEnrollment's header, view name, report path and help topic.
            Dim viewer As ReportViewerView = host.Viewers.Single()
            Assert.Equal("Enrollment", viewer.HeaderText)
            Assert.Equal("CSEnrollment", viewer.ViewName)
            Assert.Contains("Report server: http://localhost/ReportServer", host.Request)
            Assert.Contains("Report: /TALMEBEX Reports/CSEnrollment", host.Request)
            Assert.Equal("TALMEBEX_Help.chm", viewer.hpHelp.HelpNamespace)
            Assert.Equal("/Reports/Clinic_Services_Reports/Administrative_Reports.htm", viewer.hpHelp.GetHelpKeyword(viewer))
        End Using
    End Sub

    <Fact()> _
    Public Sub AGroupOpensNothingAndAFailedOpeningShowsTheReportErrorBox()
        Using host As New ReportHost(withMainWorkspace:=False)
            host.OpenTree()
            host.SelectNode("nodeCSAdministrativeReports")
            ' A group node is not a report, so selecting it must leave nothing selected and open
            ' no viewer.
            Assert.Null(host.Tree.tvwReportMenu.SelectedNode)

            Dim shown As String = Nothing
            ' A Windows Forms timer ticks only while messages are pumped, so shown can only be set
            ' while SelectNode is still running inside the error box's own message loop. Closing
            ' every form titled Report Error lets SelectNode return instead of blocking the test.
            Dim closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text = "Report Error").ToList()
                                            shown = box.Text
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            host.SelectNode("CSEnrollment")
            closer.Dispose()
            Assert.Equal("Report Error", shown)
        End Using
    End Sub

    <Fact()> _
    Public Sub TheViewerSignsInWithTheStoredUserAndDecryptedPassword()
        Using host As New ReportHost()
            host.OpenTree()
            host.SelectNode("CSEnrollment")
            ' DirectCast throws if forms credentials were set instead of a NetworkCredential, so
            ' the cast itself checks the kind of sign-in before the user and password are
            ' compared.
            Dim credentials As NetworkCredential = DirectCast(host.Viewers.Single().ReportViewer1.ServerReport.ReportServerCredentials.NetworkCredentials, NetworkCredential)
            Assert.Equal("tester", credentials.UserName)
            Assert.Equal("Secret1", credentials.Password)
            Assert.Contains("Credentials: network, user tester", host.Request)
        End Using
    End Sub

    <Fact()> _
    Public Sub TheHighRiskAnalysisViewerRendersTheDefaultReportAndAnotherOnePicked()
        Using host As New ReportHost()
            ' ReportBIn and ReportCIn are both set, so the navigator lists B and C. B is rendered
            ' first, with HRPctThreshold taken from RepBHRPercentThreshold (30). Picking index 1
            ' renders C with IntervalPct taken from RepCIntervalNr (10).
            host.Publish("Report Viewer", New EventArgs(Of cHRVAReportConfiguration)(New cHRVAReportConfiguration With {
                .ConfigurationNm = "Quarterly", .FIIn = True, .EndofMonthDt = New Date(2026, 11, 30), .MonthsNr = 6,
                .ReportBIn = True, .RepBHRPercentThreshold = 30, .ReportCIn = True, .RepCIntervalNr = 10}))

            Dim viewer As ReportViewerView = host.Viewers.Single()
            Dim reports As ComboBox = viewer.NavigatorUserControl1.cboNavigator
            Assert.Equal({"B", "C"}, reports.Items.Cast(Of TALMEBEX.Infrastructure.Library.cComboHelper)().Select(Function(r) r.Value))
            Assert.Equal("Quarterly, Select Report ", viewer.NavigatorUserControl1.lblNavigatorLeft.Text)
            Assert.Contains("Report: /TALMEBEX Reports/Extremely_Large_Percent_of_Food_Instruments_Redeemed_at_the_Same_Price_(B)", host.Request)
            Assert.Contains("Parameter HRPctThreshold = 30", host.Request)

            reports.SelectedIndex = 1
            ' The stub viewer posts its request text with BeginInvoke, so the messages must be
            ' pumped before the new request for report C can be seen.
            Application.DoEvents()
            Assert.Contains("Report: /TALMEBEX Reports/Extremely_High_Average_Food_Instruments_Prices_(C)", host.Request)
            Assert.Contains("Parameter IntervalPct = 10", host.Request)
        End Using
    End Sub

    <Fact()> _
    Public Sub ClosingAViewerPutsBackTheWorkingDirectoryAndDisposesIt()
        Using host As New ReportHost()
            host.OpenTree()
            host.SelectNode("CSEnrollment")
            Dim viewer As ReportViewerView = host.Viewers.Single()
            Dim opened As String = Environment.CurrentDirectory
            ' The directory is moved after opening, so the Close below has to put back the one
            ' recorded at opening, not merely leave the current one alone.
            Environment.CurrentDirectory = Path.GetTempPath()

            host.Publish("Close", New EventArgs(Of Boolean)(True))
            Assert.Empty(host.Viewers)
            Assert.True(viewer.IsDisposed)
            Assert.Equal(opened, Environment.CurrentDirectory)

            Environment.CurrentDirectory = Path.GetTempPath()
            Dim elsewhere As String = Environment.CurrentDirectory
            ' Once no viewer is open, another Close must not touch the working directory.
            host.Publish("Close", New EventArgs(Of Boolean)(True))
            Assert.Equal(elsewhere, Environment.CurrentDirectory)
        End Using
    End Sub

    <Fact()> _
    Public Sub AClinicChangeReappliesTheTreeSecurityWithAccessAndClosesTheTreeWithout()
        Using host As New ReportHost()
            Dim tree As NavigationView = host.OpenTree()
            host.Security.Denied.Add("Enrollment")
            host.Publish("ClinicChanged", New EventArgs(Of String)("REP"))
            Assert.True(host.ReportsGroup.Enabled)
            ' With access kept, a clinic change resets the security exactly once and re-marks the
            ' existing tree, which picks up the Enrollment denial added after opening.
            Assert.Equal(1, host.Security.Resets)
            Assert.True(tree.extBase.GetNoAccess(host.Node("CSEnrollment")))

            host.Security.Access = False
            host.Publish("ClinicChanged", New EventArgs(Of String)("REP"))
            Assert.False(host.ReportsGroup.Enabled)
            ' Without access, the group is disabled and the tree is dropped and disposed.
            ' Reopening below has to build a new tree, yet the module must still be loaded only
            ' once.
            Assert.Null(host.Tree)
            Assert.True(tree.IsDisposed)

            host.Security.Access = True
            Assert.NotSame(tree, host.OpenTree())
            Assert.Single(host.Loader.LoadedModules)
        End Using
    End Sub

    <Fact()> _
    Public Sub UnselectTreenodeClearsTheSelection()
        Using host As New ReportHost()
            Dim tree As NavigationView = host.OpenTree()
            host.SelectNode("CSEnrollment")
            Assert.NotNull(tree.tvwReportMenu.SelectedNode)
            ' Publishing UnselectTreenode has to clear the selection made by SelectNode on the
            ' same tree.
            host.Publish("UnselectTreenode")
            Assert.Null(tree.tvwReportMenu.SelectedNode)
        End Using
    End Sub

End Class
