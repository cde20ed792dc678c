' Stand-in for Microsoft's ReportViewer control (Microsoft.Reporting.WinForms). The report server is
' a server that can't be had here, so nothing is rendered: RefreshReport shows in the control what
' the report server would be asked for - server, report path, parameters and credentials.
Imports System.Net
Imports System.Text

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Remote
    End Enum

    Public Class ReportParameter
        Private ReadOnly _name As String
        Private ReadOnly _value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            _name = name
            _value = value
        End Sub

        Friend ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Friend ReadOnly Property Value() As String
            Get
                Return _value
            End Get
        End Property
    End Class

    Public Class ReportServerCredentials
        Friend FormsUser As String

        Public Property NetworkCredentials() As ICredentials

        Public Sub SetFormsCredentials(ByVal authCookie As Cookie, ByVal userName As String, ByVal password As String, ByVal authority As String)
            FormsUser = userName
            NetworkCredentials = Nothing
        End Sub
    End Class

    ''' <summary>The parameters a server report declares, by name; Nothing for one it does not.
    ''' No report definitions can be read here, so none is declared.</summary>
    Public Class ReportParameterInfoCollection
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ServerReport
        Private ReadOnly _credentials As New ReportServerCredentials()
        Private _reportPath As String
        Friend ReadOnly RequestParameters As New List(Of ReportParameter)

        ''' <summary>Another report starts with none of the parameters set for the last one.</summary>
        Public Property ReportPath() As String
            Get
                Return _reportPath
            End Get
            Set(ByVal value As String)
                If value <> _reportPath Then RequestParameters.Clear()
                _reportPath = value
            End Set
        End Property
        Public Property ReportServerUrl() As Uri

        Public ReadOnly Property ReportServerCredentials() As ReportServerCredentials
            Get
                Return _credentials
            End Get
        End Property

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each parameter As ReportParameter In parameters
                RequestParameters.RemoveAll(Function(p) p.Name = parameter.Name)
                RequestParameters.Add(parameter)
            Next
        End Sub

        Public Sub SetParameters(ByVal parameter As ReportParameter)
            SetParameters(New ReportParameter() {parameter})
        End Sub

        Public Function GetParameters() As ReportParameterInfoCollection
            Return New ReportParameterInfoCollection()
        End Function
    End Class

    Public Class ReportViewer
        Inherits TextBox

        Private ReadOnly _serverReport As New ServerReport()
        Private _requested As Boolean

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
        End Sub

        Public Property ProcessingMode() As ProcessingMode
        Public Property ShowBackButton() As Boolean
        Public Property ShowDocumentMapButton() As Boolean
        Public Property ShowParameterPrompts() As Boolean
        Public Property ShowProgress() As Boolean

        Public ReadOnly Property ServerReport() As ServerReport
            Get
                Return _serverReport
            End Get
        End Property

        ''' <summary>Shows the request the report server would get. Like the real control, which
        ''' asks the server in the background, it does so once the caller is done, with the
        ''' credentials and parameters set by then.</summary>
        Public Sub RefreshReport()
            _requested = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf ShowRequest))
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _requested Then BeginInvoke(New MethodInvoker(AddressOf ShowRequest))
        End Sub

        Private Sub ShowRequest()
            Dim request As New StringBuilder()
            request.AppendLine("Report server: " & Convert.ToString(_serverReport.ReportServerUrl))
            request.AppendLine("Report: " & _serverReport.ReportPath)
            For Each parameter As ReportParameter In _serverReport.RequestParameters
                request.AppendLine("Parameter " & parameter.Name & " = " & parameter.Value)
            Next
            Dim credentials As ReportServerCredentials = _serverReport.ReportServerCredentials
            Dim network As NetworkCredential = TryCast(credentials.NetworkCredentials, NetworkCredential)
            If network IsNot Nothing Then
                request.AppendLine("Credentials: network, user " & network.UserName)
            ElseIf credentials.FormsUser IsNot Nothing Then
                request.AppendLine("Credentials: forms, user " & credentials.FormsUser)
            Else
                request.AppendLine("Credentials: none")
            End If
            Text = request.ToString()
        End Sub
    End Class

End Namespace
