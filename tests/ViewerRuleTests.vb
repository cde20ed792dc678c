Imports System.IO
Imports System.Xml.Linq
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities

''' <summary>The rules the report viewers rest on: the high-risk reports and the sign-in.</summary>
Public Class ViewerRuleTests

    ''' <summary>Opens the high-risk analysis viewer for a configuration of the FI or EBT family
    ''' with the named flags on.</summary>
    Private Shared Function OpenAnalysis(ByVal host As ReportHost, ByVal fi As Boolean?, ByVal flags As String, Optional ByVal configure As Action(Of cHRVAReportConfiguration) = Nothing) As String
        ' Every configuration starts with three months and a sales-change period of interval "Q"
        ' and code "4". FIIn True selects the FI family, while False and Nothing are also passed
        ' by the tests.
        Dim configuration As New cHRVAReportConfiguration With {.ConfigurationNm = "Test", .FIIn = fi, .MonthsNr = 3, _
            .RepSlChgPeriodIntervalCd = "Q", .RepSlChgPeriodCd = "4"}
        For Each flag As String In flags.Split(","c)
            ' Each flag must be a property name of the configuration. A misspelt name makes
            ' GetProperty return Nothing, and the call then fails with a NullReferenceException.
            GetType(cHRVAReportConfiguration).GetProperty(flag).SetValue(configuration, CType(True, Boolean?), Nothing)
        Next
        ' Configure runs after the flags, so it can override any of them or the base values.
        If configure IsNot Nothing Then configure(configuration)
        ' Publishing this topic with the configuration opens the viewer. Request then requires
        ' exactly one open viewer.
        host.Publish("Report Viewer", New EventArgs(Of cHRVAReportConfiguration)(configuration))
        Return host.Request
    End Function

    Private Shared Function ParameterNames(ByVal request As String) As String
        ' Only lines starting with "Parameter " count, and the name runs from character 10 to the
        ' first " = ". For example, "Parameter HRPctThreshold = 20" yields HRPctThreshold. Order
        ' is kept, so the tests also check the order of parameters.
        Return String.Join(",", request.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries) _
            .Where(Function(l) l.StartsWith("Parameter ")).Select(Function(l) l.Substring(10, l.IndexOf(" = ") - 10)))
    End Function

    <Theory()> _
    <InlineData(True, "ComboReportIn,ReportAIn", "CBO,A", "VMFIHighRiskComboReport", "EndMonth,NbrMonths,SortbyCount,All,HRStdDevThresholdA,HRThresholdA,HRThresholdB,IntervalC,AboveThresholdC,HRThresholdC,AboveThresholdD,HRThresholdD,HRStdDevThresholdE,PeriodIntervalG,NbrPeriodsG,HRPctThresholdG,HRThresholdM,HRCountThresholdM,ReportAChecked,ReportBChecked,ReportCChecked,ReportDChecked,ReportEChecked,ReportGChecked,ReportMChecked,IncludeCVV")> _
    <InlineData(True, "ReportAIn", "A", "Extremely_Small_Variation_in_Food_Instrument_Prices_(A)", "EndMonth,NbrMonths,HRStdDevThreshold,HRPctThreshold,All,SortbyCount,Detail,IncludeCVV")> _
    <InlineData(True, "ReportBIn", "B", "Extremely_Large_Percent_of_Food_Instruments_Redeemed_at_the_Same_Price_(B)", "EndMonth,NbrMonths,HRPctThreshold,All,SortbyCount,Detail,IncludeCVV")> _
    <InlineData(True, "ReportCIn", "C", "Extremely_High_Average_Food_Instruments_Prices_(C)", "EndMonth,NbrMonths,IntervalPct,AboveThreshold,HRThreshold,All,SortbyCount,Detail,IncludeCVV")> _
    <InlineData(True, "ReportDIn", "D", "Extremely_Redeemed_Price_Higher_Than_Price_List_(D)", "EndMonth,NbrMonths,HRStdDevThreshold,HRPctThreshold,All,SortbyCount,Detail")> _
    <InlineData(True, "ReportEIn", "E", "Extremely_Large_Volume_of_High-Priced_Instrument_Prices_(E)", "EndMonth,NbrMonths,HRStdDevThreshold,All,SortbyCount,Detail,IncludeCVV")> _
    <InlineData(True, "ReportGIn", "G", "Extremely_Large_Increase_in_the_Dollar_Volume_of_FIs_Redeemed_Over_Time_(G)", "EndMonth,PeriodLevel,NbrPeriods,HRPctThreshold,All")> _
    <InlineData(True, "ReportMIn", "M", "Extremely_LargeNumber_of_Participant_(M)", "EndMonth,NbrMonths,HRThreshold,HRCountThreshold,All,SortbyCount,Detail")> _
    <InlineData(False, "ComboReportIn,ReportMEBTIn", "CBOEBT,MEBT", "VM_EBT_HRVA_ComboReport", "EndMonth,NbrMonths,SortbyCount,All,Detail,HRThresholdM,HRCountThresholdM,HRStdDevThresholdUPC,ReportMSelected,ReportUPCSelected,ReportSalesChange,PeriodLevel,NbrPeriods,HRPctThresholdSC,ReportOutsideHours,HRPctThresholdOut,HRCountThresholdOut,ReportARFD4,HRPctThresholdD4,D4Detail,ReportARFE2,HRPctThresholdE2,E2Detail,ReportClaimError,HRPctThresholdClaim,ClaimDetail")> _
    <InlineData(False, "ReportMEBTIn", "MEBT", "Extremely_LargeNumber_of_Families_EBT_(M)", "EndMonth,NbrMonths,HRThreshold,HRCountThreshold,SortbyCount,All,Detail")> _
    <InlineData(False, "ReportUPCEBTIn", "UPC", "Extremely_Large_Volume_of_Variation_in_UPC_Prices", "EndMonth,NbrMonths,HRStdDevThreshold,All,SortbyCount,Detail")> _
    <InlineData(False, "ReportOutHrsIn", "POH", "VM_EBT_PurchasedOutsideHours", "EndMonth,NbrMonths,HRPctThreshold,HRCountThreshold,SortbyCount,All,Detail")> _
    <InlineData(False, "ReportARFD4In", "ARFD4", "VM_EBT_HRVA_ARFD4Errors", "EndMonth,NbrMonths,HRPctThreshold,D4Detail,SortbyCount,All,Detail")> _
    <InlineData(False, "RepARFE2In", "ARFE2", "VM_EBT_HRVA_ARFE2Errors", "EndMonth,NbrMonths,HRPctThreshold,D4Detail,SortbyCount,All,Detail")> _
    <InlineData(False, "ReportClaimIn", "CFE", "VM_EBT_HRVA_ClaimFileErrors", "EndMonth,NbrMonths,HRPctThreshold,D4Detail,SortbyCount,All,Detail")> _
    <InlineData(False, "ReportSalesChangeIn", "SC", "VM_EBT_HRVA_SalesChange", "EndMonth,PeriodLevel,NbrPeriods,HRPctThreshold,All")> _
    Public Sub EachHighRiskReportIsListedWithItsCodeAndHasItsNameAndParameters(ByVal fi As Boolean, ByVal flags As String, ByVal listed As String, ByVal report As String, ByVal parameters As String)
        Using host As New ReportHost()
            Dim request As String = OpenAnalysis(host, fi, flags)
            ' The navigator's items are cComboHelper objects, and their Value codes are compared
            ' in list order.
            Assert.Equal(listed, String.Join(",", host.Viewers.Single().NavigatorUserControl1.cboNavigator.Items.Cast(Of cComboHelper)().Select(Function(r) r.Value)))
            ' The line break after the name keeps a longer report name from matching as a mere
            ' prefix.
            Assert.Contains("Report: /TALMEBEX Reports/" & report & Environment.NewLine, request)
            Assert.Equal(parameters, ParameterNames(request))
        End Using
    End Sub

    <Theory()> _
    <InlineData(True, "ReportCIn,ReportEIn", "Extremely_High_Average_Food_Instruments_Prices_(C)")> _
    <InlineData(False, "ReportMEBTIn,ReportUPCEBTIn", "Extremely_LargeNumber_of_Families_EBT_(M)")> _
    <InlineData(False, "ReportUPCEBTIn,ReportOutHrsIn,ReportClaimIn", "Extremely_Large_Volume_of_Variation_in_UPC_Prices")> _
    <InlineData(Nothing, "ReportMEBTIn,ReportSalesChangeIn", "Extremely_LargeNumber_of_Families_EBT_(M)")> _
    <InlineData(Nothing, "ComboReportIn", "VM_EBT_HRVA_ComboReport")> _
    Public Sub TheFirstEnabledReportOfTheFamilyIsTheDefault(ByVal fi As Boolean?, ByVal flags As String, ByVal report As String)
        Using host As New ReportHost()
            Assert.Contains("Report: /TALMEBEX Reports/" & report & Environment.NewLine, OpenAnalysis(host, fi, flags))
        End Using
    End Sub

    <Fact()> _
    Public Sub ParameterValuesFollowTheConfiguration()
        Using host As New ReportHost()
            ' The padded " CNT " still counts as sorting by count. The lowercase "all" yields All
            ' False and Detail False, unlike "ALL" in the second block. The standard-deviation
            ' threshold is never set and comes out as 0, and RepAHRpercentThreshold 20 becomes
            ' HRPctThreshold 20.
            Dim request As String = OpenAnalysis(host, True, "ReportAIn", Sub(c)
                                                                            c.SortOrderCd = " CNT "
                                                                            c.HRReportTypeCd = "all"
                                                                            c.RepAHRpercentThreshold = 20
                                                                        End Sub)
            Assert.Contains("Parameter SortbyCount = True", request)
            Assert.Contains("Parameter All = False", request)
            Assert.Contains("Parameter Detail = False", request)
            Assert.Contains("Parameter HRStdDevThreshold = 0", request)
            Assert.Contains("Parameter HRPctThreshold = 20", request)
        End Using
        Using host As New ReportHost()
            ' "File Level" turns D4Detail on and "Summary" leaves E2Detail off. A Nothing period
            ' interval leaves the value part of the PeriodLevel line blank.
            Dim request As String = OpenAnalysis(host, False, "ComboReportIn,DetailReportIn", Sub(c)
                                                                                                c.HRReportTypeCd = "ALL"
                                                                                                c.RepARFD4DetailCd = "File Level"
                                                                                                c.RepARFE2DetailCd = "Summary"
                                                                                                c.RepSlChgPeriodIntervalCd = Nothing
                                                                                            End Sub)
            Assert.Contains("Parameter All = True", request)
            Assert.Contains("Parameter D4Detail = True", request)
            Assert.Contains("Parameter E2Detail = False", request)
            Assert.Contains("Parameter PeriodLevel =  " & Environment.NewLine, request)
        End Using
    End Sub

    <Theory()> _
    <InlineData("", "Credentials: network, user tester")> _
    <InlineData("A", "Credentials: network, user tester")> _
    <InlineData("a", "Credentials: forms, user tester")> _
    Public Sub ReportsAuthenticationChoosesTheKindOfCredentials(ByVal authentication As String, ByVal credentials As String)
        ' The configuration is read once per application domain, so each value gets its own.
        Dim file As String = Path.Combine(Path.GetTempPath(), "ReportsAuthentication" & Guid.NewGuid().ToString("N") & ".config")
        ' The current domain's configuration is copied, and the ReportsAuthentication key is added
        ' to appSettings in a unique temporary file.
        Dim config As XDocument = XDocument.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        config.Root.Element("appSettings").Add(New XElement("add", New XAttribute("key", "ReportsAuthentication"), New XAttribute("value", authentication)))
        config.Save(file)
        ' The new domain shares the base directory so the test assemblies resolve there, but it
        ' reads the temporary configuration.
        Dim domain As AppDomain = AppDomain.CreateDomain(authentication, Nothing, New AppDomainSetup With {
            .ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = file})
        Try
            ' ReportOpener derives from MarshalByRefObject, so OpenEnrollment runs inside the new
            ' domain with its configuration, and only the returned string crosses back.
            Dim opener As ReportOpener = DirectCast(domain.CreateInstanceAndUnwrap(GetType(ReportOpener).Assembly.FullName, GetType(ReportOpener).FullName), ReportOpener)
            Assert.Contains(credentials, opener.OpenEnrollment())
        Finally
            ' The domain is unloaded before its configuration file is deleted, and the Finally
            ' block cleans both up even when the assertion fails.
            AppDomain.Unload(domain)
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>Opens a report in the application domain it is created in.</summary>
    Public Class ReportOpener
        Inherits MarshalByRefObject

        Public Function OpenEnrollment() As String
            ' The whole host is built inside the domain this object lives in, so its shared
            ' constructor copies the catalog again there.
            Using host As New ReportHost()
                host.OpenTree()
                host.SelectNode("CSEnrollment")
                ' The request is read before End Using disposes the form and the viewer on it.
                Return host.Request
            End Using
        End Function
    End Class

End Class
