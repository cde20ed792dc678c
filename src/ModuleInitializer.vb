' Stores the injected root work item at construction so that Load can later add a child controlled
' work item under it and start its controller.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.ObjectBuilder
Imports Infrastructure.Control
Imports TALMEBEX.Infrastructure.Layout
Imports TALMEBEX.Infrastructure.Interface

Public Class ModuleInitializer
    Inherits ModuleInit

    Private _rootWorkItem As WorkItem

    <InjectionConstructor()> _
    Public Sub New(<ServiceDependency()> ByVal rootWorkItem As WorkItem)
        MyBase.New()
        _rootWorkItem = rootWorkItem
    End Sub

    Public Overrides Sub Load()
        ' Base loading runs before the child work item is created and its controller started.
        MyBase.Load()
        Me._rootWorkItem.WorkItems.AddNew(Of ControlledWorkItem(Of ModuleController))().Controller.Run()
    End Sub

End Class
