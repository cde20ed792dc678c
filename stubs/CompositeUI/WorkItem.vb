' Stand-in for the Composite UI Application Block's WorkItem and ObjectBuilder's building (CAB,
' Microsoft.Practices.CompositeUI): own code, written from what the report module, its client
' and the shell call. A work item holds services, smart parts, workspaces and child work items;
' building an object injects its <CreateNew()> and <ServiceDependency()> members and joins its
' <EventPublication> events and <EventSubscription> methods to their topics.
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports Microsoft.Practices.ObjectBuilder

Namespace Microsoft.Practices.CompositeUI

    Public Class WorkItem
        Private _parent As WorkItem
        Private _topics As TopicBroker
        Private ReadOnly _services As ServiceCollection
        Private ReadOnly _smartParts As SmartPartCollection
        Private ReadOnly _workspaces As WorkspaceCollection
        Private ReadOnly _workItems As WorkItemCollection
        Private ReadOnly _items As ItemCollection

        Public Sub New()
            _services = New ServiceCollection(Me)
            _smartParts = New SmartPartCollection(Me)
            _workspaces = New WorkspaceCollection(Me)
            _workItems = New WorkItemCollection(Me)
            _items = New ItemCollection(Me)
        End Sub

        Public ReadOnly Property Services() As ServiceCollection
            Get
                Return _services
            End Get
        End Property

        Public ReadOnly Property SmartParts() As SmartPartCollection
            Get
                Return _smartParts
            End Get
        End Property

        Public ReadOnly Property Workspaces() As WorkspaceCollection
            Get
                Return _workspaces
            End Get
        End Property

        Public ReadOnly Property WorkItems() As WorkItemCollection
            Get
                Return _workItems
            End Get
        End Property

        Public ReadOnly Property Items() As ItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend ReadOnly Property Parent() As WorkItem
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property RootWorkItem() As WorkItem
            Get
                If _parent Is Nothing Then Return Me
                Return _parent.RootWorkItem
            End Get
        End Property

        ''' <summary>The topic of that name; every topic reaches the subscribers of all work items
        ''' under the same root.</summary>
        Public ReadOnly Property EventTopics(ByVal topic As String) As EventTopic
            Get
                Return New EventTopic(Topics, topic)
            End Get
        End Property

        Private ReadOnly Property Topics() As TopicBroker
            Get
                If _parent IsNot Nothing Then Return _parent.Topics
                If _topics Is Nothing Then _topics = New TopicBroker()
                Return _topics
            End Get
        End Property

        Friend Sub JoinParent(ByVal parent As WorkItem)
            _parent = parent
        End Sub

        Friend Function BuildNew(ByVal type As Type) As Object
            Dim ctor As ConstructorInfo = type.GetConstructors().FirstOrDefault( _
                Function(c) c.IsDefined(GetType(InjectionConstructorAttribute), False))
            Dim item As Object
            If ctor Is Nothing Then
                item = Activator.CreateInstance(type)
            Else
                item = ctor.Invoke(ctor.GetParameters().Select(Function(p) Resolve(p.ParameterType)).ToArray())
            End If
            Inject(item)
            JoinTopics(item)
            Return item
        End Function

        Friend Sub Inject(ByVal item As Object)
            For Each prop As PropertyInfo In item.GetType().GetProperties()
                If prop.IsDefined(GetType(CreateNewAttribute), True) Then
                    prop.SetValue(item, BuildNew(prop.PropertyType), Nothing)
                ElseIf prop.IsDefined(GetType(ServiceDependencyAttribute), True) Then
                    prop.SetValue(item, Resolve(prop.PropertyType), Nothing)
                End If
            Next
        End Sub

        Private Function Resolve(ByVal type As Type) As Object
            If type Is GetType(WorkItem) Then Return Me
            Return _services.Get(type, True)
        End Function

        Friend Sub JoinTopics(ByVal item As Object)
            Topics.Join(item)
        End Sub

        Friend Sub LeaveTopics(ByVal item As Object)
            Topics.Leave(item)
        End Sub
    End Class

    Public Class ServiceCollection
        Private ReadOnly _owner As WorkItem
        Private ReadOnly _services As New Dictionary(Of Type, Object)

        Friend Sub New(ByVal owner As WorkItem)
            _owner = owner
        End Sub

        Public Sub Add(Of TService)(ByVal service As TService)
            ' A second service of the same type silently replaces the first here, whereas CAB's
            ' ServiceCollection.Add throws an ArgumentException when a service of that type is
            ' already present.
            _services(GetType(TService)) = service
        End Sub

        Public Function [Get](Of TService)() As TService
            Return DirectCast([Get](GetType(TService), False), TService)
        End Function

        Public Function [Get](Of TService)(ByVal ensureExists As Boolean) As TService
            Return DirectCast([Get](GetType(TService), ensureExists), TService)
        End Function

        Friend Function [Get](ByVal type As Type, ByVal ensureExists As Boolean) As Object
            Dim workItem As WorkItem = _owner
            While workItem IsNot Nothing
                Dim service As Object = Nothing
                If workItem.Services._services.TryGetValue(type, service) Then Return service
                workItem = workItem.Parent
            End While
            If ensureExists Then Throw New InvalidOperationException("The service " & type.FullName & " is missing.")
            Return Nothing
        End Function
    End Class

    ''' <summary>Objects built in the work item; removing one takes it off its topics.</summary>
    Public Class ItemCollection
        Private ReadOnly _owner As WorkItem

        Friend Sub New(ByVal owner As WorkItem)
            _owner = owner
        End Sub

        Public Function AddNew(Of TItem)() As TItem
            Return DirectCast(_owner.BuildNew(GetType(TItem)), TItem)
        End Function

        ''' <summary>
        ''' Only the topic links are undone. This stub never stores what AddNew builds, so there is
        ''' nothing to take out, unlike CAB, whose Items collection holds each added object until it
        ''' is removed.
        ''' </summary>
        Public Sub Remove(ByVal item As Object)
            _owner.LeaveTopics(item)
        End Sub
    End Class

    Public Class SmartPartCollection
        Private ReadOnly _owner As WorkItem

        Friend Sub New(ByVal owner As WorkItem)
            _owner = owner
        End Sub

        Public Function AddNew(Of TSmartPart)() As TSmartPart
            Return _owner.Items.AddNew(Of TSmartPart)()
        End Function

        Public Sub Remove(ByVal smartPart As Object)
            _owner.Items.Remove(smartPart)
        End Sub
    End Class

    Public Class WorkItemCollection
        Private ReadOnly _owner As WorkItem

        Friend Sub New(ByVal owner As WorkItem)
            _owner = owner
        End Sub

        ''' <summary>The child work item is built in itself, so what it creates belongs to it.</summary>
        Public Function AddNew(Of TWorkItem As {WorkItem, New})() As TWorkItem
            Dim child As New TWorkItem()
            child.JoinParent(_owner)
            ' The child is injected but never passed to JoinTopics, so event publications and
            ' subscriptions declared on a work item subclass stay unwired here; CAB's builder
            ' wires them when it builds the child.
            child.Inject(child)
            Return child
        End Function
    End Class

    ''' <summary>Named workspaces; a name not held here is looked up in the parent work items.</summary>
    Public Class WorkspaceCollection
        Implements IEnumerable(Of IWorkspace)

        Private ReadOnly _owner As WorkItem
        Private ReadOnly _workspaces As New Dictionary(Of String, IWorkspace)

        Friend Sub New(ByVal owner As WorkItem)
            _owner = owner
        End Sub

        Public Sub Add(ByVal workspace As IWorkspace, ByVal name As String)
            _workspaces(name) = workspace
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As IWorkspace
            Get
                Dim workspace As IWorkspace = Nothing
                If _workspaces.TryGetValue(name, workspace) Then Return workspace
                If _owner.Parent Is Nothing Then Return Nothing
                Return _owner.Parent.Workspaces(name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IWorkspace) Implements IEnumerable(Of IWorkspace).GetEnumerator
            Dim all As New List(Of IWorkspace)(_workspaces.Values)
            If _owner.Parent IsNot Nothing Then all.AddRange(_owner.Parent.Workspaces)
            Return all.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.EventBroker

    Public Class EventTopic
        Private ReadOnly _topics As TopicBroker
        Private ReadOnly _name As String

        Friend Sub New(ByVal topics As TopicBroker, ByVal name As String)
            _topics = topics
            _name = name
        End Sub

        Public Sub Fire(ByVal sender As Object, ByVal e As EventArgs)
            _topics.Fire(_name, sender, e)
        End Sub
    End Class

    ''' <summary>The topics of one root work item and everything under it.</summary>
    Friend Class TopicBroker
        Private ReadOnly _subscriptions As New List(Of Subscription)
        Private ReadOnly _publications As New List(Of Publication)
        Private ReadOnly _uiThread As Thread = Thread.CurrentThread
        Private ReadOnly _uiContext As SynchronizationContext = If(SynchronizationContext.Current, New WindowsFormsSynchronizationContext())

        Public Sub Join(ByVal item As Object)
            For Each ev As EventInfo In item.GetType().GetEvents()
                For Each attribute As EventPublicationAttribute In ev.GetCustomAttributes(GetType(EventPublicationAttribute), True)
                    _publications.Add(New Publication(Me, item, ev, attribute.Topic))
                Next
            Next
            For Each method As MethodInfo In item.GetType().GetMethods()
                For Each attribute As EventSubscriptionAttribute In method.GetCustomAttributes(GetType(EventSubscriptionAttribute), True)
                    _subscriptions.Add(New Subscription With {.Item = item, .Method = method, .Topic = attribute.Topic, .Thread = attribute.Thread})
                Next
            Next
        End Sub

        Public Sub Leave(ByVal item As Object)
            For Each publication As Publication In _publications.Where(Function(p) p.Item Is item).ToList()
                publication.Detach()
                _publications.Remove(publication)
            Next
            _subscriptions.RemoveAll(Function(s) s.Item Is item)
        End Sub

        Public Sub Fire(ByVal topic As String, ByVal sender As Object, ByVal e As EventArgs)
            For Each subscription As Subscription In _subscriptions.Where(Function(s) s.Topic = topic).ToList()
                If Not _subscriptions.Contains(subscription) Then Continue For
                Dim args As Object() = {sender, e}
                Dim failure As Exception = Nothing
                If subscription.Thread = ThreadOption.UserInterface AndAlso Thread.CurrentThread IsNot _uiThread Then
                    _uiContext.Send(Sub(state) failure = Invoke(subscription, args), Nothing)
                Else
                    failure = Invoke(subscription, args)
                End If
                ' The first failing subscriber's exception is rethrown at once, and later
                ' subscribers to the topic are not called; CAB instead runs every subscriber and
                ' then throws one EventTopicException that holds all their exceptions.
                If failure IsNot Nothing Then Throw failure
            Next
        End Sub

        Private Shared Function Invoke(ByVal subscription As Subscription, ByVal args As Object()) As Exception
            Try
                subscription.Method.Invoke(subscription.Item, args)
                Return Nothing
            Catch ex As TargetInvocationException
                Return ex.InnerException
            End Try
        End Function

        Private Class Subscription
            Public Item As Object
            Public Method As MethodInfo
            Public Topic As String
            Public Thread As ThreadOption
        End Class

        Private Class Publication
            Public ReadOnly Item As Object
            Private ReadOnly _event As EventInfo
            Private ReadOnly _handler As [Delegate]
            Private ReadOnly _broker As TopicBroker
            Private ReadOnly _topic As String

            Public Sub New(ByVal broker As TopicBroker, ByVal item As Object, ByVal ev As EventInfo, ByVal topic As String)
                _broker = broker
                Me.Item = item
                _event = ev
                _topic = topic
                _handler = [Delegate].CreateDelegate(ev.EventHandlerType, Me, GetType(Publication).GetMethod("Raised"))
                ev.AddEventHandler(item, _handler)
            End Sub

            Public Sub Raised(ByVal sender As Object, ByVal e As EventArgs)
                _broker.Fire(_topic, sender, e)
            End Sub

            Public Sub Detach()
                _event.RemoveEventHandler(Item, _handler)
            End Sub
        End Class
    End Class

End Namespace
