' Contracts of the client's security, system-parameter and high-risk-analysis parts, which the
' shell implements or supplies and hands in.

Namespace TALMEBEX.SecurityController.Interface.BusinessEntities

    ''' <summary>
    ''' Carries a single flag; the shell's security service fills CanEnable from a unit's canEnable
    ''' attribute.
    ''' </summary>
    Public Class Permission
        Public Property CanEnable() As Boolean
    End Class

End Namespace

Namespace TALMEBEX.SecurityController.Interface.Services

    ''' <summary>
    ''' The shell registers its own implementation in the root work item's services, where
    ''' presenters reach it through this interface.
    ''' </summary>
    Public Interface ISecurityService
        ''' <summary>
        ''' In the shell's implementation, this is True when the currently selected clinic lists an
        ''' area with exactly this name.
        ''' </summary>
        Function CanIAccessSystemAreas(ByVal systemArea As String) As Boolean
        ''' <summary>The user's permission on a unit of an area; Nothing when there is no record.</summary>
        Function GetMyPermission(ByVal systemArea As String, ByVal unitName As String) As BusinessEntities.Permission
        ''' <summary>
        ''' In the shell, this re-reads the permission file for the current clinic, so later calls
        ''' see edits made since the last read.
        ''' </summary>
        Sub ResetSecurity()
    End Interface

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.BusinessEntities

    ''' <summary>
    ''' The shell fills this from appSettings; CharacterValue is Nothing when no key of that name
    ''' exists.
    ''' </summary>
    Public Class cSystemParameter
        Public Property CharacterValue() As String
    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.Interface.Services

    Public Interface ISystemParameterService
        ''' <summary>
        ''' The shell returns a new object on every call, even for an unknown name, so callers test
        ''' CharacterValue rather than the result.
        ''' </summary>
        Function GetSystemParameter(ByVal name As String) As BusinessEntities.cSystemParameter
    End Interface

End Namespace

Namespace TALMEBEX.VMHighRiskAnalysis.Interface.BusinessEntities

    ''' <summary>
    ''' A saved high-risk vendor analysis: the FI or EBT family (FIIn), which reports are enabled,
    ''' and their thresholds. A value that is Nothing was not configured.
    ''' </summary>
    Public Class cHRVAReportConfiguration
        Public Property ConfigurationNm() As String
        ''' <summary>
        ''' The shell's high-risk lookup reads FIIn.Value, so every saved configuration needs this
        ''' set: True for the FI family, False for EBT.
        ''' </summary>
        Public Property FIIn() As Boolean?
        ''' <summary>
        ''' This is not nullable, so a configuration that omits it keeps Date's default value
        ''' instead of Nothing.
        ''' </summary>
        Public Property EndofMonthDt() As Date
        Public Property MonthsNr() As Integer?
        Public Property SortOrderCd() As String
        Public Property HRReportTypeCd() As String
        Public Property DetailReportIn() As Boolean?
        Public Property IncludeCVVIn() As Boolean?
        Public Property ComboReportIn() As Boolean?

        Public Property ReportAIn() As Boolean?
        Public Property RepAHRStdDevThreshold() As Decimal?
        Public Property RepAHRpercentThreshold() As Integer?
        Public Property ReportBIn() As Boolean?
        Public Property RepBHRPercentThreshold() As Integer?
        Public Property ReportCIn() As Boolean?
        Public Property RepCIntervalNr() As Integer?
        Public Property RepCAboveThreshold() As Integer?
        Public Property RepCHRpercentThreshold() As Integer?
        Public Property ReportDIn() As Boolean?
        Public Property RepDAboveStdDev() As Decimal?
        Public Property RepDHRpercentThreshold() As Integer?
        Public Property ReportEIn() As Boolean?
        Public Property RepEHRstdDevThreshold() As Decimal?
        Public Property ReportGIn() As Boolean?
        Public Property RepGPeriodIntervalCd() As String
        Public Property RepGPeriodNr() As Integer?
        Public Property RepGHRVariancePercentThreshold() As Integer?
        Public Property ReportMIn() As Boolean?
        ''' <summary>
        ''' Unlike the other reports, here the standard-deviation threshold is Integer and the
        ''' percent threshold is Decimal; code reading them must use these types.
        ''' </summary>
        Public Property RepMHRRstdDevThreshold() As Integer?
        Public Property RepMHRpercentThreshold() As Decimal?

        Public Property ReportMEBTIn() As Boolean?
        Public Property RepMEBTHRpercentThreshold() As Decimal?
        Public Property RepMEBTHRCountThreshold() As Integer?
        Public Property ReportUPCEBTIn() As Boolean?
        Public Property ReportUPCEBTHRstdDevThreshold() As Decimal?
        Public Property ReportOutHrsIn() As Boolean?
        Public Property RepOutHrsHRPercentThreshold() As Decimal?
        Public Property RepOutHrsHRCountThreshold() As Integer?
        Public Property ReportARFD4In() As Boolean?
        Public Property RepARFD4HRVariancePercentThreshold() As Decimal?
        Public Property RepARFD4DetailCd() As String
        ''' <summary>
        ''' This is spelled with the Rep prefix, unlike the other report flags, so anything binding
        ''' by name must use it as it stands.
        ''' </summary>
        Public Property RepARFE2In() As Boolean?
        Public Property RepARFE2HRVariancePercentThreshold() As Decimal?
        Public Property RepARFE2DetailCd() As String
        Public Property ReportClaimIn() As Boolean?
        Public Property RepClaimHRVariancePercentThreshold() As Decimal?
        Public Property RepClaimDetailCd() As String
        Public Property ReportSalesChangeIn() As Boolean?
        Public Property RepSlChgPeriodIntervalCd() As String
        Public Property RepSlChgPeriodCd() As String
        Public Property RepSlChgHRVariancePercentThreshold() As Integer?
    End Class

End Namespace
