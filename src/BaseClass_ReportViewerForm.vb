''' <summary>
''' Declares the class with an empty body, adding no fields, methods or behavior.
''' </summary>
Public Class BaseClass_ReportViewerForm

End Class
