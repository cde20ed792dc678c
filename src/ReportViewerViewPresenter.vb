' Presents a report viewer and closes it when either the CloseYourView or the Close event arrives.
' It records the current directory when the view becomes ready and puts it back on close, so
' directory changes made while the report is shown do not outlive the view.
Imports System.IO
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SecurityController.Interface
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports SControl = System.Windows.Forms.Control
Imports Microsoft.Practices.CompositeUI.SmartParts
Public Class ReportViewerViewPresenter
    Inherits Presenter(Of IReportViewerView)
#Region "Member Variables"
    Private _WorkingDirectory
#End Region

    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        _WorkingDirectory = Directory.GetCurrentDirectory
    End Sub
    Public Sub OnCloseView()
        If Not _WorkingDirectory = Directory.GetCurrentDirectory Then
            Directory.SetCurrentDirectory(_WorkingDirectory)
        End If
        CloseView()
        RemoveSaveTask()
        RemoveSystemMessage()
        ' Teardown runs in order: close the view, remove the save task and system message, dispose
        ' the view if it is disposable, then dispose the presenter itself.
        If TypeOf View Is IDisposable Then DirectCast(View, IDisposable).Dispose()
        Dispose()
    End Sub
    ''' <summary>
    ''' The Boolean carried in the event data is not used, so both subscriptions close in the same
    ''' way.
    ''' </summary>
    Private Sub CloseMyView(ByVal e As EventArgs(Of Boolean))
        OnCloseView()
    End Sub
#Region "Event Handlers"
    <EventSubscription("CloseYourView", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnCloseMyView(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub
    <EventSubscription("Close", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnClose(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub

#End Region
End Class
