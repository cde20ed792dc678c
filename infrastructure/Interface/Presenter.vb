Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' Base of every presenter. The view sets View through its Presenter property; WorkItem is
    ''' injected when the presenter is built. Messages for the shell go out as global topics named
    ''' after the method that sends them.
    ''' </summary>
    Public MustInherit Class Presenter(Of TView)
        Implements IDisposable

        <ServiceDependency()> _
        Public Property WorkItem() As WorkItem

        Public Property View() As TView

        Public Overridable Sub OnViewReady()
        End Sub

        ''' <summary>Closes the view in whichever workspace shows it.</summary>
        Public Sub CloseView()
            For Each workspace As IWorkspace In WorkItem.Workspaces
                If workspace.SmartParts.Contains(View) Then workspace.Close(View)
            Next
        End Sub

        Protected Sub LockMouse()
            Cursor.Current = Cursors.WaitCursor
        End Sub

        Protected Sub UnLockMouse()
            Cursor.Current = Cursors.Default
        End Sub

        Protected Sub ShowBusinessAreaMessage(ByVal area As String)
            WorkItem.EventTopics("ShowBusinessAreaMessage").Fire(Me, New EventArgs(Of String)(area))
        End Sub

        Protected Sub RemoveSystemMessage()
            WorkItem.EventTopics("RemoveSystemMessage").Fire(Me, System.EventArgs.Empty)
        End Sub

        Protected Sub RemoveSaveTask()
            WorkItem.EventTopics("RemoveSaveTask").Fire(Me, System.EventArgs.Empty)
        End Sub

        ''' <summary>The presenter leaves its work item, and with it its topics.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            WorkItem.Items.Remove(Me)
        End Sub
    End Class

    Public MustInherit Class WorkItemController
        <ServiceDependency()> _
        Public Property WorkItem() As WorkItem

        Public Overridable Sub Run()
        End Sub

        ''' <summary>Builds the view in the work item's smart parts and shows it in the named
        ''' workspace.</summary>
        Protected Function ShowViewInWorkspace(Of TView)(ByVal workspaceName As String) As TView
            Dim view As TView = WorkItem.SmartParts.AddNew(Of TView)()
            WorkItem.Workspaces(workspaceName).Show(view)
            Return view
        End Function
    End Class

    ''' <summary>A work item whose controller is built in it when the work item is added.</summary>
    Public Class ControlledWorkItem(Of TController)
        Inherits WorkItem

        <Microsoft.Practices.ObjectBuilder.CreateNew()> _
        Public Property Controller() As TController
    End Class

    Public Class EventArgs(Of TData)
        Inherits System.EventArgs

        Public Sub New(ByVal data As TData)
            Me.Data = data
        End Sub

        ''' <summary>Handlers may write it back to the publisher.</summary>
        Public Property Data() As TData
    End Class

    Public Class EventArgs(Of TFirst, TSecond, TThird)
        Inherits System.EventArgs

        Private ReadOnly _first As TFirst
        Private ReadOnly _second As TSecond
        Private ReadOnly _third As TThird

        Public Sub New(ByVal first As TFirst, ByVal second As TSecond, ByVal third As TThird)
            _first = first
            _second = second
            _third = third
        End Sub

        Public ReadOnly Property First() As TFirst
            Get
                Return _first
            End Get
        End Property

        Public ReadOnly Property Second() As TSecond
            Get
                Return _second
            End Get
        End Property

        Public ReadOnly Property Third() As TThird
            Get
                Return _third
            End Get
        End Property
    End Class

End Namespace

Namespace TALMEBEX.Infrastructure.Interface.BusinessEntities

    ''' <summary>The stored user of the program and the encrypted password.</summary>
    Public Class cUserApplicationSettings
        Public Property UserID() As String
        Public Property Password() As String
    End Class

End Namespace
