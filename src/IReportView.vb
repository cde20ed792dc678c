''' <summary>
''' The Reports group in the left workspace. Its presenter asks the security service whether the
''' user may open reports.
''' </summary>
Public Interface IReportView
    Function GetAccess() As Boolean
End Interface
