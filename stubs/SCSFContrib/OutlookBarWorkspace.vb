' Stand-in for SCSFContrib's Outlook-bar workspace (SCSFContrib.CompositeUI.WinForms.Workspaces):
' own code, written from what the report module and the shell call. A smart part that supplies an
' OutlookBarSmartPartInfo becomes a group button; any other smart part fills the content area.
Imports System.Collections.ObjectModel
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace SCSFContrib.CompositeUI.WinForms.Workspaces

    Public Class OutlookBarSmartPartInfo
        Implements ISmartPartInfo

        Public Property Title() As String
        Public Property EventTopicName() As String
        Public Property PreRequestEventTopicName() As String
        Public Property Icon() As Image
        Public Property Enabled() As Boolean
    End Class

    Public Class OutlookBarWorkspace
        Inherits UserControl
        Implements IWorkspace

        Private ReadOnly _content As New Panel With {.Dock = DockStyle.Fill}
        Private ReadOnly _groups As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.TopDown}
        Private ReadOnly _buttons As New Dictionary(Of Object, Button)
        Private ReadOnly _smartParts As New List(Of Object)

        ''' <summary>The work item through which a group button publishes its topics.</summary>
        Public Property WorkItem() As WorkItem

        Public Sub New()
            Controls.Add(_content)
            Controls.Add(_groups)
        End Sub

        Public ReadOnly Property SmartParts() As ReadOnlyCollection(Of Object) Implements IWorkspace.SmartParts
            Get
                Return _smartParts.AsReadOnly()
            End Get
        End Property

        Public Overloads Sub Show(ByVal smartPart As Object) Implements IWorkspace.Show
            Dim info As OutlookBarSmartPartInfo = Nothing
            If TypeOf smartPart Is ISmartPartInfoProvider Then
                info = TryCast(DirectCast(smartPart, ISmartPartInfoProvider).GetSmartPartInfo(GetType(OutlookBarSmartPartInfo)), OutlookBarSmartPartInfo)
            End If
            If Not _smartParts.Contains(smartPart) Then _smartParts.Add(smartPart)
            If info IsNot Nothing Then
                If Not _buttons.ContainsKey(smartPart) Then
                    Dim group As New Button With {.Text = info.Title, .Image = info.Icon, .Enabled = info.Enabled, _
                        .TextImageRelation = TextImageRelation.ImageBeforeText, .Width = 200, .Height = 40}
                    AddHandler group.Click, Sub(sender, e)
                                                WorkItem.EventTopics(info.PreRequestEventTopicName).Fire(sender, e)
                                                WorkItem.EventTopics(info.EventTopicName).Fire(sender, e)
                                            End Sub
                    _buttons(smartPart) = group
                    _groups.Controls.Add(group)
                End If
            Else
                Dim control As Control = DirectCast(smartPart, Control)
                control.Dock = DockStyle.Fill
                If Not _content.Controls.Contains(control) Then _content.Controls.Add(control)
                control.BringToFront()
            End If
        End Sub

        Public Sub Close(ByVal smartPart As Object) Implements IWorkspace.Close
            _smartParts.Remove(smartPart)
            If _buttons.ContainsKey(smartPart) Then
                _groups.Controls.Remove(_buttons(smartPart))
                _buttons.Remove(smartPart)
            Else
                _content.Controls.Remove(DirectCast(smartPart, Control))
            End If
        End Sub

        Public Sub EnableSmartPart(ByVal smartPart As Object, ByVal enabled As Boolean)
            _buttons(smartPart).Enabled = enabled
        End Sub
    End Class

End Namespace
