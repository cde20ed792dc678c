' Publishes global events requesting vendor and UPC/PLU APL type lists, clears the tree selection
' when the broker signals it, lets subscribers veto leaving the current view, and resets security
' through the work item's service.
Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.SecurityController.Interface.Services

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

    <EventPublication("VMVendorAPLTypeList", PublicationScope.Global)> _
    Public Event LoadVMVendorAPLTypeList As EventHandler(Of EventArgs(Of String, String, String))
    <EventPublication("VMUPCPLUAPLTypeList", PublicationScope.Global)> _
    Public Event LoadVMUPCPLUAPLTypeList As EventHandler(Of EventArgs(Of String, String, String))
    ''' <summary>
    ''' Runs on the UI thread because it changes the view's tree control.
    ''' </summary>
    <EventSubscription("UnselectTreenode", Thread:=ThreadOption.UserInterface)> _
    Public Sub UnselectTreenode(ByVal sender As Object, ByVal e As System.EventArgs)
        View.UnselectNode()
    End Sub

    Public Function CanMoveFromView() As Boolean
        ' Starts at True, so the move is allowed when no handler objects; a handler sets Data to
        ' False to block it.
        Dim eventArg As New EventArgs(Of Boolean)(True)
        RaiseEvent CloseYourView(Me, eventArg)
        Return eventArg.Data
    End Function

    Public Sub ResetSecurity()
        WorkItem.Services.Get(Of ISecurityService)().ResetSecurity()
    End Sub
End Class
