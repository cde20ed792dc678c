' Stand-in for the attributes of the Composite UI Application Block (CAB) and of ObjectBuilder:
' own code, written from what the report module and its client call. WorkItem reads them when it
' builds an object.

Namespace Microsoft.Practices.ObjectBuilder

    ''' <summary>The property gets a newly built instance of its type, in the same work item.</summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class CreateNewAttribute
        Inherits Attribute
    End Class

    ''' <summary>The constructor the builder calls; its parameters are services.</summary>
    <AttributeUsage(AttributeTargets.Constructor)> _
    Public Class InjectionConstructorAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>The property or parameter gets the service of its type from the work item or its
    ''' parents; for the type WorkItem, the work item itself.</summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)> _
    Public Class ServiceDependencyAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.SmartParts

    <AttributeUsage(AttributeTargets.Class)> _
    Public Class SmartPartAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.EventBroker

    Public Enum PublicationScope
        [Global]
    End Enum

    Public Enum ThreadOption
        Publisher
        UserInterface
    End Enum

    ''' <summary>The event is published under the topic; topics match by the whole string.</summary>
    <AttributeUsage(AttributeTargets.Event, AllowMultiple:=True)> _
    Public Class EventPublicationAttribute
        Inherits Attribute

        Friend ReadOnly Topic As String

        Public Sub New(ByVal topic As String)
            Me.Topic = topic
        End Sub

        Public Sub New(ByVal topic As String, ByVal scope As PublicationScope)
            Me.New(topic)
        End Sub
    End Class

    ''' <summary>The method is called with (sender, e) whenever the topic is published.</summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)> _
    Public Class EventSubscriptionAttribute
        Inherits Attribute

        Friend ReadOnly Topic As String
        Public Thread As ThreadOption = ThreadOption.Publisher

        Public Sub New(ByVal topic As String)
            Me.Topic = topic
        End Sub
    End Class

End Namespace
