' Shows server-side reports in a Windows Forms ReportViewer and picks the report and its
' parameters from a report configuration object. Assigning CurrentHRVAReportConfiguration fills
' the navigator drop-down with the enabled report codes and then runs BindData, which picks a
' default code. GetReportNameAndParameter turns a code into a server report name and a parameter
' array, kept in _ReportName and _paramList, and PopulateReport reads those two fields to point
' the viewer at the report server and render. Picking another drop-down entry runs the same two
' steps through the binding source's PositionChanged event. OnLoad sets the report server
' credentials before notifying the presenter, and OnShown repeats the default-report choice.
Imports System.Security.Permissions
Imports Microsoft.Reporting.WinForms
Imports TALMEBEX.Infrastructure.Targets
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.Infrastructure.Layout
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.VMHighRiskAnalysis.Interface
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities
Imports System.Configuration
Imports System.Net
Imports Microsoft.Practices.ObjectBuilder
Imports Microsoft.Practices.CompositeUI.SmartParts

''' <summary>
''' The form is hosted as a smart part inside a composite UI shell, which is why the constructor
''' clears TopLevel; the injected presenter and authentication service must be in place before the
''' form loads.
''' </summary>
<SmartPart()> _
Public Class ReportViewerView
    Inherits BaseClass_ReportViewerForm
    Implements IReportViewerView

    ''' <summary>
    ''' Injected through the Presenter setter; OnLoad calls OnViewReady on it, so it must be set
    ''' before the form loads.
    ''' </summary>
    Private _presenter As ReportViewerViewPresenter = Nothing
    ''' <summary>
    ''' Server report name, which PopulateReport appends to My.Settings.ReportPath. It is set by
    ''' GetReportNameAndParameter, or by the ReportName setter with spaces removed; while it is
    ''' empty, PopulateReport renders nothing.
    ''' </summary>
    Private _ReportName As String = String.Empty
    ''' <summary>
    ''' Supplies the user ID and encrypted password in OnLoad; OnLoad calls it without a Nothing
    ''' check.
    ''' </summary>
    Private _authenticationService As AuthenticationService
    ''' <summary>
    ''' Relative help name; HelpFileName puts "/Reports" in front of it.
    ''' </summary>
    Private _helpFileName As String = String.Empty
    ''' <summary>
    ''' Report configuration read by every selection and parameter method. The property setter needs
    ''' a non-Nothing value because BuildReportComboBox reads it unguarded; the Nothing checks in
    ''' BindData and OnShown cover the case where the field was never assigned.
    ''' </summary>
    Private _HRVAReportConfiguration As cHRVAReportConfiguration
    ''' <summary>
    ''' Parameters for the current report, rebuilt on each GetReportNameAndParameter call and passed
    ''' whole to the server report by PopulateReport.
    ''' </summary>
    Private _paramList As IEnumerable(Of ReportParameter)
    ''' <summary>
    ''' Code/description pairs behind the navigator drop-down. BuildReportComboBox only appends to
    ''' this list, so assigning the configuration a second time adds entries after the existing
    ''' ones.
    ''' </summary>
    Private _dropDownLists As New ClientList(Of cComboHelper)

#Region "Public and Private Properties"

    ''' <summary>
    ''' ObjectBuilder creates a new presenter for this attribute and injects it through this setter.
    ''' </summary>
    <CreateNew()> _
   Public WriteOnly Property Presenter() As ReportViewerViewPresenter
        Set(ByVal Value As ReportViewerViewPresenter)
            _presenter = Value
            ' Gives the presenter a back-reference so it can call view members such as BindData
            ' through IReportViewerView.
            _presenter.View = Me
        End Set
    End Property

    ''' <summary>
    ''' Injected by ObjectBuilder; OnLoad reads the application settings from it.
    ''' </summary>
    <CreateNew()> _
   Public WriteOnly Property AuthenticationService() As AuthenticationService
        Set(ByVal Value As AuthenticationService)
            _authenticationService = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the configuration rebuilds the drop-down, binds it and renders a default report in
    ''' one step.
    ''' </summary>
    Public Property CurrentHRVAReportConfiguration() As cHRVAReportConfiguration
        Get
            Return _HRVAReportConfiguration
        End Get
        Set(ByVal value As cHRVAReportConfiguration)
            _HRVAReportConfiguration = value
            ' The list must be filled before it becomes the data source and before BindData binds
            ' the navigator, so the drop-down opens with the enabled reports already in place.
            BuildReportComboBox()
            bsReports.DataSource = _dropDownLists
            ' BindData picks and renders the default report for the new configuration.
            BindData()
        End Set

    End Property

    ''' <summary>
    ''' Adds one entry for each enabled report flag. A flag counts only when it has a value and that
    ''' value is True, so Nothing and False are both skipped. The Value codes must match the Case
    ''' labels in GetReportNameAndParameter, because the PositionChanged handler passes them
    ''' straight through. The order of the Add calls sets the order of the drop-down, with the
    ''' combination report first.
    ''' </summary>
    Private Sub BuildReportComboBox()

        ' FIIn selects the report family. A FIIn of Nothing goes to the Else family. Example: FIIn
        ' Nothing, ComboReportIn True and ReportMEBTIn True give the list CBOEBT, MEBT.
        If _HRVAReportConfiguration.FIIn.HasValue AndAlso _HRVAReportConfiguration.FIIn.Value Then

            ' Both families show the description "Combination Report" but use different codes,
            ' "CBO" here and "CBOEBT" below, which lead to different server reports.
            If _HRVAReportConfiguration.ComboReportIn.HasValue AndAlso _HRVAReportConfiguration.ComboReportIn.Value Then _dropDownLists.Add(New cComboHelper("CBO", "Combination Report"))
            If _HRVAReportConfiguration.ReportAIn.HasValue AndAlso _HRVAReportConfiguration.ReportAIn.Value Then _dropDownLists.Add(New cComboHelper("A", "Small Amount of Variation in FI prices (A)"))
            If _HRVAReportConfiguration.ReportBIn.HasValue AndAlso _HRVAReportConfiguration.ReportBIn.Value Then _dropDownLists.Add(New cComboHelper("B", "Large % of FI Redeemed at same price (B)"))
            If _HRVAReportConfiguration.ReportCIn.HasValue AndAlso _HRVAReportConfiguration.ReportCIn.Value Then _dropDownLists.Add(New cComboHelper("C", "Unusually High Average FI Prices (C)"))
            If _HRVAReportConfiguration.ReportDIn.HasValue AndAlso _HRVAReportConfiguration.ReportDIn.Value Then _dropDownLists.Add(New cComboHelper("D", "Redeemed Prices Higher than Price List (D)"))
            If _HRVAReportConfiguration.ReportEIn.HasValue AndAlso _HRVAReportConfiguration.ReportEIn.Value Then _dropDownLists.Add(New cComboHelper("E", "Large % High Priced FIs (E)"))
            If _HRVAReportConfiguration.ReportGIn.HasValue AndAlso _HRVAReportConfiguration.ReportGIn.Value Then _dropDownLists.Add(New cComboHelper("G", "Large Increase of Dollars Redeemed Over Time (G)"))
            If _HRVAReportConfiguration.ReportMIn.HasValue AndAlso _HRVAReportConfiguration.ReportMIn.Value Then _dropDownLists.Add(New cComboHelper("M", "Large # of Participants Redeeming Outside Area (M)"))
        Else
            ' In this branch the A to M flags are ignored even if set, because only the flags of
            ' this family are read.
            If _HRVAReportConfiguration.ComboReportIn.HasValue AndAlso _HRVAReportConfiguration.ComboReportIn.Value Then _dropDownLists.Add(New cComboHelper("CBOEBT", "Combination Report"))
            If _HRVAReportConfiguration.ReportMEBTIn.HasValue AndAlso _HRVAReportConfiguration.ReportMEBTIn.Value Then _dropDownLists.Add(New cComboHelper("MEBT", "Large Number of Families Redeeming Outside Area  (M)"))
            If _HRVAReportConfiguration.ReportUPCEBTIn.HasValue AndAlso _HRVAReportConfiguration.ReportUPCEBTIn.Value Then _dropDownLists.Add(New cComboHelper("UPC", "Large Volume of Variations in UPC Prices"))
            If _HRVAReportConfiguration.ReportOutHrsIn.HasValue AndAlso _HRVAReportConfiguration.ReportOutHrsIn.Value Then _dropDownLists.Add(New cComboHelper("POH", "Purchased Outside Hours"))
            If _HRVAReportConfiguration.ReportARFD4In.HasValue AndAlso _HRVAReportConfiguration.ReportARFD4In.Value Then _dropDownLists.Add(New cComboHelper("ARFD4", "Excessive Trip though the Lane (ARF D4) Errors"))
            If _HRVAReportConfiguration.RepARFE2In.HasValue AndAlso _HRVAReportConfiguration.RepARFE2In.Value Then _dropDownLists.Add(New cComboHelper("ARFE2", "Excessive UPC Purchase (ARF E2) Errors"))
            If _HRVAReportConfiguration.ReportClaimIn.HasValue AndAlso _HRVAReportConfiguration.ReportClaimIn.Value Then _dropDownLists.Add(New cComboHelper("CFE", "Excessive Claim File Errors"))
            If _HRVAReportConfiguration.ReportSalesChangeIn.HasValue AndAlso _HRVAReportConfiguration.ReportSalesChangeIn.Value Then _dropDownLists.Add(New cComboHelper("SC", "Sales Change"))
        End If


    End Sub

    ''' <summary>
    ''' Binds the report navigator and picks and renders a default report. The navigator is hidden
    ''' when there is no configuration. When the combination report is enabled it is the default,
    ''' rendered at once.
    ''' </summary>
    Public Sub BindData() Implements IReportViewerView.BindData

        ' The drop-down shows each cComboHelper's Description and uses its Value (the report code)
        ' as the selected value.
        NavigatorUserControl1.DisplayMember = "Description"
        NavigatorUserControl1.ValueMember = "Value"
        NavigatorUserControl1.BindingSource = bsReports
        ' This keeps only the first enabled report of the family. Without the Not found guards,
        ' each later enabled report would replace the earlier choice.
        Dim found As Boolean = False
        ' With no configuration there is nothing to choose, so the navigator is hidden and no
        ' report is rendered.
        If _HRVAReportConfiguration Is Nothing Then
            NavigatorUserControl1.Visible = False
        End If
        If _HRVAReportConfiguration IsNot Nothing Then

            NavigatorUserControl1.Visible = True
            ' The navigator label reads the configuration name followed by ", Select Report ".
            NavigatorUserControl1.lblNavigatorLeft.Text = _HRVAReportConfiguration.ConfigurationNm & ", Select Report "

            With _HRVAReportConfiguration
                ' The combination report takes precedence over every single report: it is built
                ' for the family chosen by FIIn, rendered, and the method returns before the
                ' single-report search.
                If .ComboReportIn.HasValue AndAlso .ComboReportIn.Value Then
                    If _HRVAReportConfiguration.FIIn.HasValue AndAlso _HRVAReportConfiguration.FIIn.Value Then
                        GetReportNameAndParameter("CBO")
                        PopulateReport()
                        Exit Sub
                    Else
                        GetReportNameAndParameter("CBOEBT")
                        PopulateReport()
                        Exit Sub
                    End If
                End If
                ' Reports are tried in the fixed order A, B, C, D, E, G, M. Example: if only
                ' ReportBIn and ReportEIn are True, B is built and E is skipped.
                If .FIIn.HasValue AndAlso .FIIn.Value Then

                    If .ReportAIn.HasValue AndAlso .ReportAIn.Value Then
                        GetReportNameAndParameter("A")
                        found = True
                    End If
                    If Not found AndAlso .ReportBIn.HasValue AndAlso .ReportBIn.Value Then
                        GetReportNameAndParameter("B")
                        found = True
                    End If
                    If Not found AndAlso .ReportCIn.HasValue AndAlso .ReportCIn.Value Then
                        GetReportNameAndParameter("C")
                        found = True
                    End If
                    If Not found AndAlso .ReportDIn.HasValue AndAlso .ReportDIn.Value Then
                        GetReportNameAndParameter("D")
                        found = True
                    End If
                    If Not found AndAlso .ReportEIn.HasValue AndAlso .ReportEIn.Value Then
                        GetReportNameAndParameter("E")
                        found = True
                    End If
                    If Not found AndAlso .ReportGIn.HasValue AndAlso .ReportGIn.Value Then
                        GetReportNameAndParameter("G")
                        found = True
                    End If
                    If Not found AndAlso .ReportMIn.HasValue AndAlso .ReportMIn.Value Then
                        GetReportNameAndParameter("M")
                        found = True
                    End If
                Else

                    ' This family is tried in the order MEBT, UPC, POH, ARFD4, ARFE2, CFE, SC,
                    ' with the same first-one-wins rule.
                    If .ReportMEBTIn.HasValue AndAlso .ReportMEBTIn.Value Then
                        GetReportNameAndParameter("MEBT")
                        found = True
                    End If
                    If .ReportUPCEBTIn.HasValue AndAlso .ReportUPCEBTIn.Value AndAlso Not found Then
                        GetReportNameAndParameter("UPC")
                        found = True
                    End If
                    If .ReportOutHrsIn.HasValue AndAlso .ReportOutHrsIn.Value AndAlso Not found Then
                        GetReportNameAndParameter("POH")
                        found = True
                    End If
                    If .ReportARFD4In.HasValue AndAlso .ReportARFD4In.Value AndAlso Not found Then
                        GetReportNameAndParameter("ARFD4")
                        found = True
                    End If
                    If .RepARFE2In.HasValue AndAlso .RepARFE2In.Value AndAlso Not found Then
                        GetReportNameAndParameter("ARFE2")
                        found = True
                    End If
                    If .ReportClaimIn.HasValue AndAlso .ReportClaimIn.Value AndAlso Not found Then
                        GetReportNameAndParameter("CFE")
                        found = True
                    End If
                    If .ReportSalesChangeIn.HasValue AndAlso .ReportSalesChangeIn.Value AndAlso Not found Then
                        GetReportNameAndParameter("SC")
                        found = True
                    End If
                End If

            End With
            ' If no flag was enabled, GetReportNameAndParameter was never called, so this renders
            ' whatever _ReportName and _paramList already hold; on a fresh view _ReportName is
            ' empty and nothing is rendered.
            PopulateReport()
        End If
    End Sub
    ''' <summary>
    ''' Turns a report code into a server report name and parameter list. It first builds the
    ''' parameters shared by most reports, then reduces each optional configuration value to a plain
    ''' number, using 0 when the value is Nothing or zero. The Select Case then picks the parameters
    ''' that report needs, under the names that server report expects. Every value is sent as text
    ''' produced by CStr. An unrecognised code leaves _ReportName unchanged and _paramList empty.
    ''' </summary>
    Private Sub GetReportNameAndParameter(ByVal Value As String)
        'Common Parameters
        Dim rpEndMonth As New ReportParameter("EndMonth", CStr(_HRVAReportConfiguration.EndofMonthDt))
        Dim rpNbrMonths As New ReportParameter("NbrMonths", CStr(_HRVAReportConfiguration.MonthsNr))
        ' CStr of a Boolean gives "True" or "False". Example: SortOrderCd "CNT  " trims to "CNT",
        ' so SortbyCount is "True"; any other code gives "False".
        Dim rpSortbyCount As New ReportParameter("SortbyCount", CStr(Trim(_HRVAReportConfiguration.SortOrderCd) = "CNT"))
        ' Same pattern: a trimmed HRReportTypeCd of "ALL" sends "True", anything else "False".
        Dim rpAll As New ReportParameter("All", CStr(Trim(_HRVAReportConfiguration.HRReportTypeCd) = "ALL"))
        Dim bDetail As Boolean = False
        Dim bIncludeCVV As Boolean = False
        ' A missing DetailReportIn counts as False. bDetail also gates the "file" detail flags of
        ' the ARF and claim reports further down.
        If _HRVAReportConfiguration.DetailReportIn IsNot Nothing Then bDetail = CBool(_HRVAReportConfiguration.DetailReportIn)
        Dim rpDetail As New ReportParameter("Detail", CStr(bDetail))
        ' A missing IncludeCVVIn also counts as False, so IncludeCVV is sent as "False".
        If _HRVAReportConfiguration.IncludeCVVIn IsNot Nothing Then bIncludeCVV = CBool(_HRVAReportConfiguration.IncludeCVVIn)
        Dim IncludeCVV As New ReportParameter("IncludeCVV", CStr(bIncludeCVV))

        'Report-Specific Parameters
        Dim rpHRvarianceThresholdA As ReportParameter
        ' The names of these variables follow the combination report; the single-report cases
        ' reuse them for other reports' values and parameter names.
        Dim rpHRPercentThresholdA As ReportParameter
        Dim rpHRThresholdB As ReportParameter
        Dim rpIntervalC As ReportParameter
        Dim rpAboveThresholdC As ReportParameter
        Dim rpHRThresholdC As ReportParameter
        Dim rpAboveThresholdD As ReportParameter
        Dim rpHRThresholdD As ReportParameter
        Dim rpAboveThresholdE As ReportParameter
        Dim rpPeriodIntervalG As ReportParameter
        Dim rpNbrPeriodsG As ReportParameter
        Dim rpHRThresholdG As ReportParameter
        Dim rpMHRCount As ReportParameter
        Dim rpMHRThresholdM As ReportParameter

        ' These defaults are what the reports receive when a configuration value is missing or
        ' zero, so a missing threshold arrives as "0".
        Dim dHRStdDevThresholdA As Double = 0
        Dim iHRPercentThresholdA As Integer = 0
        Dim iHRThresholdB As Integer = 0
        Dim iAboveThresholdC As Integer = 0
        Dim iIntervalC As Integer = 0
        Dim iHRThresholdC As Integer = 0
        Dim dAboveThresholdD As Double = 0
        Dim iHRThresholdD As Integer = 0
        Dim dHRThresholdE As Double = 0
        ' The G period code defaults to the string "0", not to an empty string.
        Dim sPeriodIntervalG As String = "0"
        Dim iPeriodG As Integer = 0
        Dim iHRThresholdG As Integer = 0
        Dim iHRCount As Integer = 0
        Dim dHRThresholdM As Double = 0

        If _HRVAReportConfiguration.RepAHRStdDevThreshold IsNot Nothing Then
            ' Convert.ToBoolean treats any non-zero number as True, so this is a non-zero test.
            ' Example: 2.5 is copied, and 0 leaves the default 0.
            If Convert.ToBoolean(_HRVAReportConfiguration.RepAHRStdDevThreshold) Then
                dHRStdDevThresholdA = Convert.ToDouble(_HRVAReportConfiguration.RepAHRStdDevThreshold)
            End If
        End If
        If _HRVAReportConfiguration.RepAHRpercentThreshold IsNot Nothing Then
            ' The IsNot Nothing guard comes first, so this comparison only sees a real value.
            If _HRVAReportConfiguration.RepAHRpercentThreshold <> 0 Then
                iHRPercentThresholdA = _HRVAReportConfiguration.RepAHRpercentThreshold
            End If
        End If

        If _HRVAReportConfiguration.RepBHRPercentThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepBHRPercentThreshold <> 0 Then
                iHRThresholdB = _HRVAReportConfiguration.RepBHRPercentThreshold
            End If
        End If

        If _HRVAReportConfiguration.RepCIntervalNr IsNot Nothing Then
            If _HRVAReportConfiguration.RepCIntervalNr <> 0 Then
                iIntervalC = _HRVAReportConfiguration.RepCIntervalNr
            End If
        End If
        If _HRVAReportConfiguration.RepCAboveThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepCAboveThreshold <> 0 Then
                iAboveThresholdC = _HRVAReportConfiguration.RepCAboveThreshold
            End If
        End If
        If _HRVAReportConfiguration.RepCHRpercentThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepCHRpercentThreshold <> 0 Then
                iHRThresholdC = _HRVAReportConfiguration.RepCHRpercentThreshold
            End If
        End If

        If _HRVAReportConfiguration.RepDAboveStdDev IsNot Nothing Then
            If Convert.ToBoolean(_HRVAReportConfiguration.RepDAboveStdDev) Then
                dAboveThresholdD = Convert.ToDouble(_HRVAReportConfiguration.RepDAboveStdDev)
            End If
        End If
        If _HRVAReportConfiguration.RepDHRpercentThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepDHRpercentThreshold <> 0 Then
                iHRThresholdD = _HRVAReportConfiguration.RepDHRpercentThreshold
            End If
        End If

        If _HRVAReportConfiguration.RepEHRstdDevThreshold IsNot Nothing Then
            If Convert.ToBoolean(_HRVAReportConfiguration.RepEHRstdDevThreshold) Then
                dHRThresholdE = Convert.ToDouble(_HRVAReportConfiguration.RepEHRstdDevThreshold)
            End If
        End If

        ' In Visual Basic, Nothing compares equal to "", so a missing period code also leaves the
        ' default, the string "0".
        If Not _HRVAReportConfiguration.RepGPeriodIntervalCd = "" Then

            ' The period code is copied as stored, without trimming.
            sPeriodIntervalG = _HRVAReportConfiguration.RepGPeriodIntervalCd
        End If
        If _HRVAReportConfiguration.RepGPeriodNr IsNot Nothing Then
            If _HRVAReportConfiguration.RepGPeriodNr <> 0 Then
                iPeriodG = _HRVAReportConfiguration.RepGPeriodNr
            End If
        End If
        If _HRVAReportConfiguration.RepGHRVariancePercentThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepGHRVariancePercentThreshold <> 0 Then
                iHRThresholdG = _HRVAReportConfiguration.RepGHRVariancePercentThreshold
            End If
        End If

        If _HRVAReportConfiguration.RepMHRRstdDevThreshold IsNot Nothing Then
            If _HRVAReportConfiguration.RepMHRRstdDevThreshold <> 0 Then
                ' This configuration value becomes iHRCount, which feeds the count-threshold
                ' parameter of report M and of the FI combination report.
                iHRCount = _HRVAReportConfiguration.RepMHRRstdDevThreshold
            End If
        End If
        If _HRVAReportConfiguration.RepMHRpercentThreshold IsNot Nothing Then
            ' A non-zero test again, done through Convert.ToBoolean as for A, D and E.
            If Convert.ToBoolean(_HRVAReportConfiguration.RepMHRpercentThreshold) Then
                dHRThresholdM = Convert.ToDouble(_HRVAReportConfiguration.RepMHRpercentThreshold)
            End If
        End If


        ' Reset so that a code matching no Case leaves an empty parameter set instead of the
        ' previous report's.
        _paramList = New ReportParameter() {}

        ' The codes come from BuildReportComboBox, BindData and OnShown.
        Select Case Value
            ' The FI combination report gets every threshold of reports A to M, plus one Checked
            ' flag per report telling it which sections are enabled.
            Case "CBO"
                Dim rpReportA As Boolean = False
                Dim rpReportB As Boolean = False
                Dim rpReportC As Boolean = False
                Dim rpReportD As Boolean = False
                Dim rpReportE As Boolean = False
                Dim rpReportG As Boolean = False
                Dim rpReportM As Boolean = False


                With _HRVAReportConfiguration
                    ' A flag of Nothing keeps False. Otherwise the nullable value is copied, so
                    ' the Checked parameter mirrors the configuration flag.
                    If .ReportAIn IsNot Nothing Then rpReportA = .ReportAIn
                    If .ReportBIn IsNot Nothing Then rpReportB = .ReportBIn
                    If .ReportCIn IsNot Nothing Then rpReportC = .ReportCIn
                    If .ReportDIn IsNot Nothing Then rpReportD = .ReportDIn
                    If .ReportEIn IsNot Nothing Then rpReportE = .ReportEIn
                    If .ReportGIn IsNot Nothing Then rpReportG = .ReportGIn
                    If .ReportMIn IsNot Nothing Then rpReportM = .ReportMIn
                End With
                'Report-Specific Parameters
                rpHRvarianceThresholdA = New ReportParameter("HRStdDevThresholdA", CStr(dHRStdDevThresholdA))
                ' Parameter names end in the report letter (HRThresholdA, HRThresholdB and so on)
                ' so that the thresholds of different reports stay apart within one report.
                rpHRPercentThresholdA = New ReportParameter("HRThresholdA", CStr(iHRPercentThresholdA))
                rpHRThresholdB = New ReportParameter("HRThresholdB", CStr(iHRThresholdB))
                rpIntervalC = New ReportParameter("IntervalC", CStr(iIntervalC))
                rpAboveThresholdC = New ReportParameter("AboveThresholdC", CStr(iAboveThresholdC))
                rpHRThresholdC = New ReportParameter("HRThresholdC", CStr(iHRThresholdC))
                rpAboveThresholdD = New ReportParameter("AboveThresholdD", CStr(dAboveThresholdD))
                rpHRThresholdD = New ReportParameter("HRThresholdD", CStr(iHRThresholdD))
                rpAboveThresholdE = New ReportParameter("HRStdDevThresholdE", CStr(dHRThresholdE))
                rpPeriodIntervalG = New ReportParameter("PeriodIntervalG", sPeriodIntervalG)
                rpNbrPeriodsG = New ReportParameter("NbrPeriodsG", CStr(iPeriodG))
                rpHRThresholdG = New ReportParameter("HRPctThresholdG", CStr(iHRThresholdG))
                rpMHRCount = New ReportParameter("HRCountThresholdM", CStr(iHRCount))
                rpMHRThresholdM = New ReportParameter("HRThresholdM", CStr(dHRThresholdM))
                ' Example: ReportCIn True and ReportDIn Nothing send ReportCChecked "True" and
                ' ReportDChecked "False".
                Dim rpReportAChecked As New ReportParameter("ReportAChecked", CStr(rpReportA))
                Dim rpReportBChecked As New ReportParameter("ReportBChecked", CStr(rpReportB))
                Dim rpReportCChecked As New ReportParameter("ReportCChecked", CStr(rpReportC))
                Dim rpReportDChecked As New ReportParameter("ReportDChecked", CStr(rpReportD))
                Dim rpReportEChecked As New ReportParameter("ReportEChecked", CStr(rpReportE))
                Dim rpReportGChecked As New ReportParameter("ReportGChecked", CStr(rpReportG))
                Dim rpReportMChecked As New ReportParameter("ReportMChecked", CStr(rpReportM))


                ' The name is appended to My.Settings.ReportPath in PopulateReport.
                _ReportName = "VMFIHighRiskComboReport"
                ' This list carries IncludeCVV but no Detail parameter.
                _paramList = New ReportParameter() _
                         {rpEndMonth, rpNbrMonths, rpSortbyCount, rpAll, rpHRvarianceThresholdA, rpHRPercentThresholdA, rpHRThresholdB, rpIntervalC, rpAboveThresholdC, rpHRThresholdC, _
                         rpAboveThresholdD, rpHRThresholdD, rpAboveThresholdE, rpPeriodIntervalG, rpNbrPeriodsG, rpHRThresholdG, rpMHRThresholdM, rpMHRCount, rpReportAChecked, rpReportBChecked, _
                         rpReportCChecked, rpReportDChecked, rpReportEChecked, rpReportGChecked, rpReportMChecked, IncludeCVV}

            ' Single reports use generic names such as HRStdDevThreshold and HRPctThreshold.
            ' Example: RepAHRStdDevThreshold 2 and RepAHRpercentThreshold 10 send
            ' HRStdDevThreshold "2" and HRPctThreshold "10".
            Case "A"
                rpHRvarianceThresholdA = New ReportParameter("HRStdDevThreshold", CStr(dHRStdDevThresholdA))
                rpHRPercentThresholdA = New ReportParameter("HRPctThreshold", CStr(iHRPercentThresholdA))
                _ReportName = "Extremely_Small_Variation_in_Food_Instrument_Prices_(A)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpHRvarianceThresholdA, rpHRPercentThresholdA, rpAll, rpSortbyCount, rpDetail, IncludeCVV}

            Case "B"

                ' Report B reuses the A variable to carry its own percent threshold, under the
                ' name HRPctThreshold.
                rpHRPercentThresholdA = New ReportParameter("HRPctThreshold", CStr(iHRThresholdB))
                _ReportName = "Extremely_Large_Percent_of_Food_Instruments_Redeemed_at_the_Same_Price_(B)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpHRPercentThresholdA, rpAll, rpSortbyCount, rpDetail, IncludeCVV}
            Case "C"
                ' For C, three values go out under IntervalPct, AboveThreshold and HRThreshold.
                rpIntervalC = New ReportParameter("IntervalPct", CStr(iIntervalC))
                rpAboveThresholdC = New ReportParameter("AboveThreshold", CStr(iAboveThresholdC))
                rpHRThresholdC = New ReportParameter("HRThreshold", CStr(iHRThresholdC))

                _ReportName = "Extremely_High_Average_Food_Instruments_Prices_(C)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpIntervalC, rpAboveThresholdC, rpHRThresholdC, rpAll, rpSortbyCount, rpDetail, IncludeCVV}
            Case "D"
                ' Report D sends RepDAboveStdDev as HRStdDevThreshold and RepDHRpercentThreshold
                ' as HRPctThreshold.
                rpHRvarianceThresholdA = New ReportParameter("HRStdDevThreshold", CStr(dAboveThresholdD))
                rpHRPercentThresholdA = New ReportParameter("HRPctThreshold", CStr(iHRThresholdD))
                _ReportName = "Extremely_Redeemed_Price_Higher_Than_Price_List_(D)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpHRvarianceThresholdA, rpHRPercentThresholdA, rpAll, rpSortbyCount, rpDetail}

            Case "E"
                ' Report E takes a single threshold, sent as HRStdDevThreshold.
                rpHRvarianceThresholdA = New ReportParameter("HRStdDevThreshold", CStr(dHRThresholdE))
                _ReportName = "Extremely_Large_Volume_of_High-Priced_Instrument_Prices_(E)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpHRvarianceThresholdA, rpAll, rpSortbyCount, rpDetail, IncludeCVV}
            Case "G"
                ' G sends period level and number of periods instead of NbrMonths, and has no
                ' sort, detail or CVV parameters.
                rpPeriodIntervalG = New ReportParameter("PeriodLevel", sPeriodIntervalG)
                rpNbrPeriodsG = New ReportParameter("NbrPeriods", CStr(iPeriodG))
                rpHRPercentThresholdA = New ReportParameter("HRPctThreshold", CStr(iHRThresholdG))
                _ReportName = "Extremely_Large_Increase_in_the_Dollar_Volume_of_FIs_Redeemed_Over_Time_(G)"
                _paramList = New ReportParameter() {rpEndMonth, rpPeriodIntervalG, rpNbrPeriodsG, rpHRPercentThresholdA, rpAll}
            Case "M"
                ' M sends the percent threshold as HRThreshold and iHRCount as HRCountThreshold.
                rpMHRThresholdM = New ReportParameter("HRThreshold", CStr(dHRThresholdM))
                rpMHRCount = New ReportParameter("HRCountThreshold", CStr(iHRCount))

                _ReportName = "Extremely_LargeNumber_of_Participant_(M)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpMHRThresholdM, rpMHRCount, rpAll, rpSortbyCount, rpDetail}
            ' The second combination report reads each value straight from the configuration,
            ' without the zero checks used above. A missing value becomes 0, an empty string or
            ' False, so zero values are sent as they are.
            Case "CBOEBT"
                'EBT Report Specific Paramters
                Dim rpHRThresholdPercentM As Double = 0
                ' The default 0 stays whenever the configuration holds Nothing.
                Dim rpHRThresholdCountM As Integer = 0
                Dim rpStdDevUPCEBT As Double = 0
                Dim rpPeriodicity As String = String.Empty
                Dim rpNbrPeriodsBT As Integer = 0
                Dim rpPCHRvariancePctThresholdBT As Integer = 0
                Dim rpOutHrsPctThresholdBT As Double = 0
                Dim rpOutHrsCountBT As Integer = 0
                Dim rpARFD4PercentThresholdBT As Double = 0
                Dim rpARFD4Detail As Boolean = False
                Dim rpARFE2PercentThresholdBT As Double = 0
                Dim rpARFE2Detail As Boolean = False
                Dim rpClaimPercentThresholdBT As Double = 0
                Dim rpClaimFileDetail As Boolean = False
                Dim rpFIRptM As Boolean = False
                Dim rpEBTUPCMon As Boolean = False

                With _HRVAReportConfiguration
                    If .RepMEBTHRpercentThreshold IsNot Nothing Then rpHRThresholdPercentM = Convert.ToDouble(.RepMEBTHRpercentThreshold)
                    If .RepMEBTHRCountThreshold IsNot Nothing Then rpHRThresholdCountM = CInt(.RepMEBTHRCountThreshold)
                    If .ReportUPCEBTHRstdDevThreshold IsNot Nothing Then rpStdDevUPCEBT = Convert.ToDouble(.ReportUPCEBTHRstdDevThreshold)
                    If Not String.IsNullOrEmpty(.RepSlChgPeriodIntervalCd) Then rpPeriodicity = .RepSlChgPeriodIntervalCd
                    ' RepSlChgPeriodCd is text; CInt parses it and throws InvalidCastException
                    ' when the text is not numeric.
                    If Not String.IsNullOrEmpty(.RepSlChgPeriodCd) Then rpNbrPeriodsBT = CInt(_HRVAReportConfiguration.RepSlChgPeriodCd)
                    If .RepSlChgHRVariancePercentThreshold IsNot Nothing Then rpPCHRvariancePctThresholdBT = .RepSlChgHRVariancePercentThreshold
                    If .RepOutHrsHRPercentThreshold IsNot Nothing Then rpOutHrsPctThresholdBT = Convert.ToDouble(.RepOutHrsHRPercentThreshold)
                    If .RepOutHrsHRCountThreshold IsNot Nothing Then rpOutHrsCountBT = CInt(.RepOutHrsHRCountThreshold)
                    If .RepARFD4HRVariancePercentThreshold IsNot Nothing Then rpARFD4PercentThresholdBT = Convert.ToDouble(.RepARFD4HRVariancePercentThreshold)
                    ' A detail flag is True only when Detail is on and the detail code contains
                    ' "file" in any letter case. Example: bDetail True with "Detail File" gives
                    ' True; bDetail False gives False whatever the code.
                    If bDetail AndAlso Not String.IsNullOrEmpty(.RepARFD4DetailCd) Then rpARFD4Detail = .RepARFD4DetailCd.ToLower().Contains("file")
                    If .RepARFE2HRVariancePercentThreshold IsNot Nothing Then rpARFE2PercentThresholdBT = Convert.ToDouble(.RepARFE2HRVariancePercentThreshold)
                    If bDetail AndAlso Not String.IsNullOrEmpty(.RepARFE2DetailCd) Then rpARFE2Detail = .RepARFE2DetailCd.ToLower().Contains("file")
                    If .RepClaimHRVariancePercentThreshold IsNot Nothing Then rpClaimPercentThresholdBT = Convert.ToDouble(.RepClaimHRVariancePercentThreshold)
                    If bDetail AndAlso Not String.IsNullOrEmpty(_HRVAReportConfiguration.RepClaimDetailCd) Then rpClaimFileDetail = .RepClaimDetailCd.ToLower().Contains("file")
                    ' These copy the MEBT and UPC report flags so the combination report knows
                    ' which sections to include.
                    If .ReportMEBTIn IsNot Nothing Then rpFIRptM = .ReportMEBTIn
                    If .ReportUPCEBTIn IsNot Nothing Then rpEBTUPCMon = .ReportUPCEBTIn
                End With
                'Common Report Parameters
                Dim rpReportMSelected As New ReportParameter("ReportMSelected", CStr(rpFIRptM))
                ' Names here are those of the combination report, such as HRThresholdM, and match
                ' none of the FI combination names except where listed.
                Dim rpHRPercentThresholdM As New ReportParameter("HRThresholdM", CStr(rpHRThresholdPercentM))
                Dim rpHRCountThresholdM As New ReportParameter("HRCountThresholdM", CStr(rpHRThresholdCountM))
                Dim rpHRStdDevThresholdUPC As New ReportParameter("HRStdDevThresholdUPC", CStr(rpStdDevUPCEBT))
                Dim rpReportUPCSelected As New ReportParameter("ReportUPCSelected", CStr(rpEBTUPCMon))
                'SalesChange, VMOutofHours, ARFD4, ARFE2, Claim Report Paramters
                Dim rpReportSalesChangeMon As New ReportParameter("ReportSalesChange", CStr(If(_HRVAReportConfiguration.ReportSalesChangeIn IsNot Nothing, _HRVAReportConfiguration.ReportSalesChangeIn, False)))


                ' A blank or missing periodicity is sent as a single space rather than an empty
                ' string.
                If Not String.IsNullOrWhiteSpace(rpPeriodicity) Then
                    rpPeriodIntervalG = New ReportParameter("PeriodLevel", rpPeriodicity)
                Else
                    rpPeriodIntervalG = New ReportParameter("PeriodLevel", " ")
                End If

                ' The G variables are reused for the sales-change section under PeriodLevel and
                ' NbrPeriods.
                rpNbrPeriodsG = New ReportParameter("NbrPeriods", CStr(rpNbrPeriodsBT))
                ' Further reuses carry the sales-change, outside-hours and count thresholds under
                ' HRPctThresholdSC, HRPctThresholdOut and HRCountThresholdOut.
                rpHRPercentThresholdA = New ReportParameter("HRPctThresholdSC", CStr(rpPCHRvariancePctThresholdBT))
                ' Like the other section flags, a ReportOutHrsIn of Nothing is sent as "False"
                ' through the If operator.
                Dim rpReportOutsideHoursMon As New ReportParameter("ReportOutsideHours", CStr(If(_HRVAReportConfiguration.ReportOutHrsIn IsNot Nothing, _HRVAReportConfiguration.ReportOutHrsIn, False)))
                rpAboveThresholdC = New ReportParameter("HRPctThresholdOut", CStr(rpOutHrsPctThresholdBT))
                rpMHRThresholdM = New ReportParameter("HRCountThresholdOut", CStr(rpOutHrsCountBT))
                Dim rpReportD4Mon As New ReportParameter("ReportARFD4", CStr(If(_HRVAReportConfiguration.ReportARFD4In IsNot Nothing, _HRVAReportConfiguration.ReportARFD4In, False)))
                Dim rpHRPercentThresholdD4 As New ReportParameter("HRPctThresholdD4", CStr(rpARFD4PercentThresholdBT))
                Dim rpD4Detail As New ReportParameter("D4Detail", CStr(rpARFD4Detail))
                Dim rpReportE2Mon As New ReportParameter("ReportARFE2", CStr(If(_HRVAReportConfiguration.RepARFE2In IsNot Nothing, _HRVAReportConfiguration.RepARFE2In, False)))
                Dim rpHRPercentThresholdE2 As New ReportParameter("HRPctThresholdE2", CStr(rpARFE2PercentThresholdBT))
                Dim rpE2Detail As New ReportParameter("E2Detail", CStr(rpARFE2Detail))
                Dim rpClaimErrorsMon As New ReportParameter("ReportClaimError", CStr(If(_HRVAReportConfiguration.ReportClaimIn IsNot Nothing, _HRVAReportConfiguration.ReportClaimIn, False)))
                Dim rpHRPercentThresholdClaim As New ReportParameter("HRPctThresholdClaim", CStr(rpClaimPercentThresholdBT))
                Dim rpClaimDetail As New ReportParameter("ClaimDetail", CStr(rpClaimFileDetail))

                _ReportName = "VM_EBT_HRVA_ComboReport"
                ' This list has no IncludeCVV parameter; Detail is sent both as its own parameter
                ' and through the three detail flags.
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpSortbyCount, rpAll, rpDetail, rpHRPercentThresholdM, rpHRCountThresholdM, rpHRStdDevThresholdUPC, rpReportMSelected, rpReportUPCSelected, _
                 rpReportSalesChangeMon, rpPeriodIntervalG, rpNbrPeriodsG, rpHRPercentThresholdA, rpReportOutsideHoursMon, rpAboveThresholdC, rpMHRThresholdM, rpReportD4Mon, rpHRPercentThresholdD4, rpD4Detail, _
                 rpReportE2Mon, rpHRPercentThresholdE2, rpE2Detail, rpClaimErrorsMon, rpHRPercentThresholdClaim, rpClaimDetail}

            ' Unassigned locals start at 0, so a missing threshold is sent as "0".
            Case "MEBT"
                Dim dHRThresholdMEBT As Double
                Dim iHRCountMEBT As Integer

                ' The percent and count values go out as HRThreshold and HRCountThreshold through
                ' reused variables.
                If _HRVAReportConfiguration.RepMEBTHRpercentThreshold IsNot Nothing Then dHRThresholdMEBT = Convert.ToDouble(_HRVAReportConfiguration.RepMEBTHRpercentThreshold)
                rpAboveThresholdC = New ReportParameter("HRThreshold", CStr(dHRThresholdMEBT))
                If _HRVAReportConfiguration.RepMEBTHRCountThreshold IsNot Nothing Then iHRCountMEBT = CInt(_HRVAReportConfiguration.RepMEBTHRCountThreshold)
                rpHRThresholdC = New ReportParameter("HRCountThreshold", CStr(iHRCountMEBT))

                _ReportName = "Extremely_LargeNumber_of_Families_EBT_(M)"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpAboveThresholdC, rpHRThresholdC, rpSortbyCount, rpAll, rpDetail}

            ' The report name is set before the parameters are built; nothing below can change it.
            Case "UPC"
                _ReportName = "Extremely_Large_Volume_of_Variation_in_UPC_Prices"
                ' This writes 0 back into the shared configuration object when the value is
                ' missing, so later reads of this property, such as from the combination report,
                ' see 0 instead of Nothing.
                If _HRVAReportConfiguration.ReportUPCEBTHRstdDevThreshold Is Nothing Then _HRVAReportConfiguration.ReportUPCEBTHRstdDevThreshold = 0D

                Dim rpReportUPCEBT As ReportParameter = New ReportParameter("HRStdDevThreshold", CStr(Convert.ToDouble(_HRVAReportConfiguration.ReportUPCEBTHRstdDevThreshold)))
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpReportUPCEBT, rpAll, rpSortbyCount, rpDetail}

            ' Same shape as MEBT, but with the outside-hours thresholds and the parameter name
            ' HRPctThreshold.
            Case "POH"
                Dim dHRPctThresholdPOH As Double
                Dim iHRCountPOH As Integer

                If _HRVAReportConfiguration.RepOutHrsHRPercentThreshold IsNot Nothing Then dHRPctThresholdPOH = Convert.ToDouble(_HRVAReportConfiguration.RepOutHrsHRPercentThreshold)
                rpAboveThresholdC = New ReportParameter("HRPctThreshold", CStr(dHRPctThresholdPOH))
                If _HRVAReportConfiguration.RepOutHrsHRCountThreshold IsNot Nothing Then iHRCountPOH = CInt(_HRVAReportConfiguration.RepOutHrsHRCountThreshold)
                rpHRThresholdC = New ReportParameter("HRCountThreshold", CStr(iHRCountPOH))

                _ReportName = "VM_EBT_PurchasedOutsideHours"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpAboveThresholdC, rpHRThresholdC, rpSortbyCount, rpAll, rpDetail}

            ' Report D4 sends one percent threshold and one detail flag; the flag follows the same
            ' Detail-and-"file" rule as in the combination report.
            Case "ARFD4"
                Dim dHRPctThresholdD4 As Double

                If _HRVAReportConfiguration.RepARFD4HRVariancePercentThreshold IsNot Nothing Then dHRPctThresholdD4 = Convert.ToDouble(_HRVAReportConfiguration.RepARFD4HRVariancePercentThreshold)
                rpAboveThresholdC = New ReportParameter("HRPctThreshold", CStr(dHRPctThresholdD4))
                Dim rpDetailCodeD4 As Boolean = False
                ' The detail code is read only when Detail is on, so with Detail off the flag
                ' stays False whatever the code says.
                If bDetail AndAlso Not String.IsNullOrEmpty(_HRVAReportConfiguration.RepARFD4DetailCd) Then
                    If _HRVAReportConfiguration.RepARFD4DetailCd.ToLower().Contains("file") Then rpDetailCodeD4 = True
                End If

                Dim rpARFErrorDetailD4 As ReportParameter = New ReportParameter("D4Detail", CStr(rpDetailCodeD4))
                _ReportName = "VM_EBT_HRVA_ARFD4Errors"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpAboveThresholdC, rpARFErrorDetailD4, rpSortbyCount, rpAll, rpDetail}

            ' Follows the D4 case, using the E2 threshold and the E2 detail code.
            Case "ARFE2"
                Dim dHRPctThresholdE2 As Double

                If _HRVAReportConfiguration.RepARFE2HRVariancePercentThreshold IsNot Nothing Then dHRPctThresholdE2 = Convert.ToDouble(_HRVAReportConfiguration.RepARFE2HRVariancePercentThreshold)
                rpAboveThresholdC = New ReportParameter("HRPctThreshold", CStr(dHRPctThresholdE2))

                Dim rpDetailCodeE2 As Boolean = False
                If bDetail AndAlso Not String.IsNullOrEmpty(_HRVAReportConfiguration.RepARFE2DetailCd) Then
                    If _HRVAReportConfiguration.RepARFE2DetailCd.ToLower().Contains("file") Then rpDetailCodeE2 = True
                End If

                Dim rpARFErrorDetailE2 As ReportParameter = New ReportParameter("D4Detail", CStr(rpDetailCodeE2))
                _ReportName = "VM_EBT_HRVA_ARFE2Errors"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpAboveThresholdC, rpARFErrorDetailE2, rpSortbyCount, rpAll, rpDetail}

            ' Follows the D4 case, using the claim threshold and the claim detail code.
            Case "CFE"
                Dim dHRPctThresholdCLM As Double

                If _HRVAReportConfiguration.RepClaimHRVariancePercentThreshold IsNot Nothing Then dHRPctThresholdCLM = Convert.ToDouble(_HRVAReportConfiguration.RepClaimHRVariancePercentThreshold)
                rpAboveThresholdC = New ReportParameter("HRPctThreshold", CStr(dHRPctThresholdCLM))
                Dim rpDetailCodeCLM As Boolean = False
                If bDetail AndAlso Not String.IsNullOrEmpty(_HRVAReportConfiguration.RepClaimDetailCd) Then
                    If _HRVAReportConfiguration.RepClaimDetailCd.ToLower().Contains("file") Then rpDetailCodeCLM = True
                End If
                Dim rpARFErrorDetailCLM As ReportParameter = New ReportParameter("D4Detail", CStr(rpDetailCodeCLM))
                _ReportName = "VM_EBT_HRVA_ClaimFileErrors"
                _paramList = New ReportParameter() {rpEndMonth, rpNbrMonths, rpAboveThresholdC, rpARFErrorDetailCLM, rpSortbyCount, rpAll, rpDetail}

            ' Unlike CBOEBT, this case reads the sales-change fields without IsNullOrEmpty guards,
            ' so RepSlChgPeriodIntervalCd must be set (Trim is called on it) and RepSlChgPeriodCd
            ' must be numeric text.
            Case "SC"
                Dim sPeriodCdSC As String = _HRVAReportConfiguration.RepSlChgPeriodIntervalCd
                Dim iNumPeriod As Integer = CInt(_HRVAReportConfiguration.RepSlChgPeriodCd)
                Dim iSCVariancePercentSC As Integer

                If _HRVAReportConfiguration.RepSlChgHRVariancePercentThreshold IsNot Nothing Then iSCVariancePercentSC = _HRVAReportConfiguration.RepSlChgHRVariancePercentThreshold

                ' Trimming removes padding from the stored period code before it is sent as
                ' PeriodLevel.
                rpPeriodIntervalG = New ReportParameter("PeriodLevel", sPeriodCdSC.Trim)
                rpNbrPeriodsG = New ReportParameter("NbrPeriods", CStr(iNumPeriod))
                rpHRPercentThresholdA = New ReportParameter("HRPctThreshold", CStr(iSCVariancePercentSC))
                _ReportName = "VM_EBT_HRVA_SalesChange"
                ' Same five-parameter shape as report G, with values taken from the sales-change
                ' fields.
                _paramList = New ReportParameter() {rpEndMonth, rpPeriodIntervalG, rpNbrPeriodsG, rpHRPercentThresholdA, rpAll}


        End Select

    End Sub
    ''' <summary>
    ''' Renders the report named by _ReportName with _paramList, so GetReportNameAndParameter must
    ''' run first.
    ''' </summary>
    Private Sub PopulateReport()
        ' An empty name means no report was chosen yet; the viewer is left as it is.
        If _ReportName <> "" Then
            Me.ReportViewer1.ShowBackButton = False
            Me.ReportViewer1.ShowDocumentMapButton = False
            ' Remote mode runs the report on the report server rather than locally.
            Me.ReportViewer1.ProcessingMode = ProcessingMode.Remote
            ' The setting and the name are joined with no separator, so ReportPath must end with
            ' whatever separator the server path needs.
            Me.ReportViewer1.ServerReport.ReportPath = My.Settings.ReportPath & _ReportName
            Me.ReportViewer1.ServerReport.ReportServerUrl = New System.Uri(My.Settings.ReportServerUrl)

            ' Prompts are hidden because every parameter value comes from the configuration, not
            ' from the user.
            Me.ReportViewer1.ShowParameterPrompts = False
            ' The report path and server URL are set before this call, since the parameters are
            ' applied to that server report.
            Me.ReportViewer1.ServerReport.SetParameters(_paramList)
            Me.ReportViewer1.ShowProgress = True
            ' The report is processed with the new parameters on this refresh call.
            Me.ReportViewer1.RefreshReport() 'refresh the report

        End If
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Builds the same path that PopulateReport uses, the ReportPath setting followed directly by
    ''' the report name.
    ''' </summary>
    Public Function GetReportPath(ByVal vmReportName As String) As String
        Return My.Settings.ReportPath + vmReportName
    End Function
    ''' <summary>
    ''' Returns the setting text unchanged; PopulateReport turns the same setting into a Uri.
    ''' </summary>
    Public Function GetReportServerUrl() As String

        Return My.Settings.ReportServerUrl
    End Function

    ''' <summary>
    ''' The prefix is joined directly. Example: a help name of "/x.htm" gives "/Reports/x.htm",
    ''' while "x.htm" gives "/Reportsx.htm".
    ''' </summary>
    Private ReadOnly Property HelpFileName() As String
        Get
            Return "/Reports" & _helpFileName
        End Get
    End Property

    Public WriteOnly Property HelpFile() As String
        Set(ByVal Value As String)
            _helpFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads a report by display name without any configuration. It sets the form Name, strips
    ''' spaces to get the server report name, points the viewer at the server and refreshes. It also
    ''' fills TimeZoneName when that report defines such a parameter.
    ''' </summary>
    Public WriteOnly Property ReportName() As String
        Set(ByVal Value As String)
            MyBase.Name = Value
            ' Example: "High Risk Report" becomes "HighRiskReport", the server report name.
            _ReportName = NameNoSpaces(Value)
            Me.ReportViewer1.ShowBackButton = False
            Me.ReportViewer1.ShowDocumentMapButton = False
            Me.ReportViewer1.ProcessingMode = ProcessingMode.Remote
            Me.ReportViewer1.ServerReport.ReportPath = My.Settings.ReportPath & _ReportName
            Me.ReportViewer1.ServerReport.ReportServerUrl = New System.Uri(My.Settings.ReportServerUrl)
            ' GetParameters asks the server for the report's parameter definitions, so server path
            ' and URL must already be set, and credentials must work at this point.
            If Me.ReportViewer1.ServerReport.GetParameters()("TimeZoneName") IsNot Nothing Then
                ' StandardName gives the local zone's standard-time name even while daylight time
                ' is in effect.
                Me.ReportViewer1.ServerReport.SetParameters(New ReportParameter("TimeZoneName", TimeZoneInfo.Local.StandardName))
            End If

            ' Refresh the report
            Me.ReportViewer1.RefreshReport()

        End Set
    End Property

    ''' <summary>
    ''' Clearing TopLevel lets the form be placed inside another container, as the smart-part host
    ''' does.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.TopLevel = False
        InitializeComponent()

    End Sub

#End Region

#Region "Event Overrides"
    ''' <summary>
    ''' Default FormLoad event. Calls the OnViewReady event of the
    ''' presenter to allow the presenter to respond to the event.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The base Load handling runs first. Credentials are then set before the presenter is told
        ' the view is ready.
        MyBase.OnLoad(e)

        ' Notify Presenter that the View is ready (loaded).
        Dim appSettings As cUserApplicationSettings = _authenticationService.GetAppSettings()
        ' The stored password is encrypted; CryptTool decrypts it for the report server
        ' credentials.
        Dim cryp As New CryptTool
        Dim password As String = cryp.Decrypt(appSettings.Password)

        Dim authentication As String = Nothing
        ' A missing ReportsAuthentication key counts as "A".
        If ConfigurationManager.AppSettings("ReportsAuthentication") Is Nothing Then
            authentication = "A"
        Else
            authentication = ConfigurationManager.AppSettings("ReportsAuthentication")
        End If


        ' "A" or an empty value uses network credentials with no domain; any other value uses
        ' forms credentials. Example: a value of "F" calls SetFormsCredentials with the user ID
        ' and the decrypted password.
        If String.IsNullOrEmpty(authentication) OrElse authentication.Equals("A") Then
            Dim netCredentials As NetworkCredential = New NetworkCredential(appSettings.UserID, password, Nothing)
            Me.ReportViewer1.ServerReport.ReportServerCredentials.NetworkCredentials = netCredentials
        Else
            ' The cookie and authority arguments are passed as Nothing.
            Me.ReportViewer1.ServerReport.ReportServerCredentials.SetFormsCredentials(Nothing, appSettings.UserID, password, Nothing)
        End If
        ' Called last, so anything the presenter triggers can reach the report server with the
        ' credentials set above.
        _presenter.OnViewReady()

    End Sub
    ''' <summary>
    ''' Removes every space character, one at a time, until IndexOf finds none. Only the space
    ''' character counts, so tabs stay. Example: "A B C" becomes "AB" then "ABC"; an empty string
    ''' comes back empty.
    ''' </summary>
    Private Function NameNoSpaces(ByVal nodeText As String) As String
        Dim nNS As String = nodeText
        Do Until nNS.IndexOf(" ") = -1
            nNS = nNS.Remove(nNS.IndexOf(" "), 1)
        Loop
        Return nNS
    End Function
    ''' <summary>
    ''' Show form to user; override this only if showing form is dependent upon certain criteria; ie. security.
    ''' </summary>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        ' The help keyword is set before the base Shown handling runs.
        hpHelp.SetHelpKeyword(Me, HelpFileName)
        MyBase.OnShown(e)
        ' Repeats BindData's default-report choice when the form is first shown, with the same
        ' precedence and order.
        Dim found As Boolean = False
        If _HRVAReportConfiguration Is Nothing Then
            NavigatorUserControl1.Visible = False
        End If
        If _HRVAReportConfiguration IsNot Nothing Then

            NavigatorUserControl1.Visible = True
            NavigatorUserControl1.lblNavigatorLeft.Text = _HRVAReportConfiguration.ConfigurationNm & ", Select Report "

            With _HRVAReportConfiguration
                ' Once the IsNot Nothing guard passes, the nullable flag converts to its Boolean
                ' value, the same test as HasValue and Value in BindData.
                If .ComboReportIn IsNot Nothing AndAlso .ComboReportIn Then
                    If _HRVAReportConfiguration.FIIn.HasValue AndAlso _HRVAReportConfiguration.FIIn.Value Then
                        ' In the combination case this returns right after building the
                        ' parameters, without calling PopulateReport.
                        GetReportNameAndParameter("CBO")
                        Exit Sub
                    Else
                        GetReportNameAndParameter("CBOEBT")
                        Exit Sub
                    End If
                End If
                ' The single-report search uses the same FI order, A through M, with the first
                ' enabled report winning.
                If .FIIn.HasValue AndAlso .FIIn.Value Then

                    If .ReportAIn IsNot Nothing AndAlso .ReportAIn Then
                        GetReportNameAndParameter("A")
                        found = True
                    End If
                    If Not found AndAlso .ReportBIn IsNot Nothing AndAlso .ReportBIn Then
                        GetReportNameAndParameter("B")
                        found = True
                    End If
                    If Not found AndAlso .ReportCIn IsNot Nothing AndAlso .ReportCIn Then
                        GetReportNameAndParameter("C")
                        found = True
                    End If
                    If Not found AndAlso .ReportDIn IsNot Nothing AndAlso .ReportDIn Then
                        GetReportNameAndParameter("D")
                        found = True
                    End If
                    If Not found AndAlso .ReportEIn IsNot Nothing AndAlso .ReportEIn Then
                        GetReportNameAndParameter("E")
                        found = True
                    End If
                    If Not found AndAlso .ReportGIn IsNot Nothing AndAlso .ReportGIn Then
                        GetReportNameAndParameter("G")
                        found = True
                    End If
                    If Not found AndAlso .ReportMIn IsNot Nothing AndAlso .ReportMIn Then
                        GetReportNameAndParameter("M")
                        found = True
                    End If
                Else

                        ' The second family follows the same order as in BindData, from MEBT to
                        ' SC.
                        If .ReportMEBTIn IsNot Nothing AndAlso .ReportMEBTIn Then
                            GetReportNameAndParameter("MEBT")
                            found = True
                        End If
                    If .ReportUPCEBTIn IsNot Nothing AndAlso .ReportUPCEBTIn AndAlso Not found Then
                        GetReportNameAndParameter("UPC")
                        found = True
                    End If

                    If .ReportOutHrsIn IsNot Nothing AndAlso .ReportOutHrsIn AndAlso Not found Then
                        GetReportNameAndParameter("POH")
                        found = True
                    End If
                        If .ReportARFD4In IsNot Nothing AndAlso .ReportARFD4In AndAlso Not found Then
                            GetReportNameAndParameter("ARFD4")
                            found = True
                        End If
                        If .RepARFE2In IsNot Nothing AndAlso .RepARFE2In AndAlso Not found Then
                            GetReportNameAndParameter("ARFE2")
                            found = True
                        End If
                        If .ReportClaimIn IsNot Nothing AndAlso .ReportClaimIn AndAlso Not found Then
                            GetReportNameAndParameter("CFE")
                            found = True
                        End If
                        If .ReportSalesChangeIn IsNot Nothing AndAlso .ReportSalesChangeIn AndAlso Not found Then
                            GetReportNameAndParameter("SC")
                            found = True
                        End If
                    End If

            End With
            ' As in BindData, if no flag is enabled this renders whatever name and parameters were
            ' set before.
            PopulateReport()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the drop-down selection moves the binding source. It builds and renders the report
    ''' for the newly selected code.
    ''' </summary>
    Private Sub bsReports_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsReports.PositionChanged

        ' A negative index means nothing is selected, for example while the list is empty, so no
        ' report is loaded.
        If NavigatorUserControl1.cboNavigator.SelectedIndex >= 0 Then
            ' The item at the current position is the cComboHelper that BuildReportComboBox added
            ' for the selected entry.
            Dim driver As cComboHelper = CType(bsReports.Item(bsReports.Position), cComboHelper)
            ' Example: choosing "Sales Change" passes "SC", so VM_EBT_HRVA_SalesChange is loaded
            ' with the sales-change parameters.
            GetReportNameAndParameter(driver.Value)
            PopulateReport()
        End If
    End Sub
    ''' <summary>
    ''' Fixed sizes for the navigator label and drop-down, set when the navigator control loads.
    ''' </summary>
    Private Sub NavigatorUserControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavigatorUserControl1.Load

        ' The label holds the configuration name plus ", Select Report ", and the drop-down shows
        ' report descriptions of up to about fifty characters.
        NavigatorUserControl1.lblNavigatorLeft.Width = 370
        NavigatorUserControl1.cboNavigator.Size = New Size(300, 25)

    End Sub

#End Region



End Class
