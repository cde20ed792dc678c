' Stand-in for the smart part contracts and the deck workspace of the Composite UI Application
' Block (CAB, Microsoft.Practices.CompositeUI.SmartParts and .WinForms): own code, written from what
' the report module, its client and the shell call.
Imports System.Collections.ObjectModel
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI.SmartParts

    Public Interface ISmartPartInfo
    End Interface

    Public Interface ISmartPartInfoProvider
        Function GetSmartPartInfo(ByVal smartPartInfoType As Type) As ISmartPartInfo
    End Interface

    Public Interface IWorkspace
        ''' <summary>The smart parts shown in the workspace and not closed.</summary>
        ReadOnly Property SmartParts() As ReadOnlyCollection(Of Object)
        Sub Show(ByVal smartPart As Object)
        Sub Close(ByVal smartPart As Object)
    End Interface

End Namespace

Namespace Microsoft.Practices.CompositeUI.WinForms

    ''' <summary>Shows its smart parts stacked, the last shown on top; a form is shown as a child.</summary>
    Public Class DeckWorkspace
        Inherits Panel
        Implements IWorkspace

        Private ReadOnly _smartParts As New List(Of Object)

        Public ReadOnly Property SmartParts() As ReadOnlyCollection(Of Object) Implements IWorkspace.SmartParts
            Get
                Return _smartParts.AsReadOnly()
            End Get
        End Property

        Public Overloads Sub Show(ByVal smartPart As Object) Implements IWorkspace.Show
            Dim control As Control = DirectCast(smartPart, Control)
            If Not _smartParts.Contains(smartPart) Then
                _smartParts.Add(smartPart)
                control.Dock = DockStyle.Fill
                Controls.Add(control)
            End If
            control.BringToFront()
            If TypeOf control Is Form AndAlso IsHandleCreated Then
                ' Windows raises a form's Shown once the code that showed it is done with it; Mono
                ' raises it inside Show. The form is made visible once the caller is done, so that
                ' it loads and shows with what the caller set on it, as it would on Windows.
                BeginInvoke(New MethodInvoker(Sub() If _smartParts.Contains(smartPart) Then control.Show()))
            Else
                control.Show()
            End If
        End Sub

        Public Sub Close(ByVal smartPart As Object) Implements IWorkspace.Close
            _smartParts.Remove(smartPart)
            Controls.Remove(DirectCast(smartPart, Control))
        End Sub
    End Class

End Namespace
