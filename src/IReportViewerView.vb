''' <summary>
''' Contract for a report viewer view that binds its data when asked.
''' </summary>
Public Interface IReportViewerView
    Sub BindData()
End Interface
