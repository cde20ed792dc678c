' A user control, shown as a smart part, supplies the Reports entry for an Outlook-bar workspace
' and leaves its logic to an injected presenter. The presenter must be set before the control
' loads or is queried, because every member dereferences it. Access rights come from the
' presenter, are stored in a field, and decide whether the bar entry is enabled.
Imports TALMEBEX.ReportViewModule.ReportViewPresenter
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.ObjectBuilder
Imports SCSFContrib.CompositeUI.WinForms.Workspaces
<SmartPart()> _
Partial Public Class ReportView
    Inherits System.Windows.Forms.UserControl
    Implements IReportView, ISmartPartInfoProvider

    Private _presenter As ReportViewPresenter = Nothing
    ''' <summary>
    ''' CreateNew has ObjectBuilder build a new presenter and pass it here, and the setter links the
    ''' presenter back to this view.
    ''' </summary>
    <CreateNew()> _
    Public WriteOnly Property Presenter() As ReportViewPresenter
        Set(ByVal value As ReportViewPresenter)

            Me._presenter = value
            Me._presenter.View = Me
        End Set
    End Property

    Public Sub New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private _access As Boolean
    Public Property Access() As Boolean
        Get
            Return Me._access
        End Get
        Set(ByVal value As Boolean)
            Me._access = value
        End Set
    End Property
    Protected Overloads Overrides Sub onLoad(ByVal e As EventArgs)
        ' The presenter is notified before the base call raises Load, so its setup runs before any
        ' Load handlers.
        Me._presenter.OnViewReady()
        MyBase.OnLoad(e)
    End Sub

    Public Function GetSmartPartInfo(ByVal smartPartInfoType As System.Type) As ISmartPartInfo Implements ISmartPartInfoProvider.GetSmartPartInfo
        ' Access is read again on each request, so the entry's Enabled state follows the
        ' presenter's current answer and not a stale cached value.
        Me._access = _presenter.GetAccess
        Dim groupPart As New OutlookBarSmartPartInfo()
        groupPart.Title = "Reports"
        groupPart.EventTopicName = "RequestReport"
        groupPart.Icon = My.Resources.Report_32x32
        groupPart.Enabled = Me._access
        groupPart.PreRequestEventTopicName = "PreRequestReport"
        Return groupPart
    End Function

    Public Function GetAccess() As Boolean Implements IReportView.GetAccess
        Me._access = Me._presenter.GetAccess()
        Return Me._access
    End Function
End Class
