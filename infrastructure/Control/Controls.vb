Imports System.ComponentModel

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' Keeps, per object, whether the user has no access to it; a tree node marked so is drawn
    ''' greyed. An object counts as disabled when it is a control that is not enabled.
    ''' </summary>
    Public Class WICExtender
        Inherits Component

        ''' <summary>
        ''' Keyed by the target object's own equality; once set, an entry holds its target for the
        ''' extender's lifetime.
        ''' </summary>
        Private ReadOnly _noAccess As New Dictionary(Of Object, Boolean)

        Public Sub New(ByVal container As IContainer)
            ' Joining the container lets whoever owns it dispose the extender along with it; a
            ' Nothing container throws here.
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' A target that was never set reads as False, since TryGetValue leaves noAccess at its
        ''' default; a Nothing target throws ArgumentNullException.
        ''' </summary>
        Public Function GetNoAccess(ByVal target As Object) As Boolean
            Dim noAccess As Boolean
            _noAccess.TryGetValue(target, noAccess)
            Return noAccess
        End Function

        Public Sub SetNoAccess(ByVal target As Object, ByVal value As Boolean)
            _noAccess(target) = value
            If TypeOf target Is TreeNode Then
                ' Color.Empty clears the node's own colour so it takes the tree's ForeColor again;
                ' targets other than tree nodes are only recorded.
                DirectCast(target, TreeNode).ForeColor = If(value, SystemColors.GrayText, Color.Empty)
            End If
        End Sub

        Public Function GetDisabled(ByVal target As Object) As Boolean
            ' Returns False for anything that is not a control, such as a tree node, whatever its
            ' no-access mark.
            Return TypeOf target Is System.Windows.Forms.Control AndAlso Not DirectCast(target, System.Windows.Forms.Control).Enabled
        End Function
    End Class

    ''' <summary>
    ''' A label and a combo box bound to a binding source: choosing an item moves the source.
    ''' </summary>
    Public Class NavigatorUserControl
        Inherits UserControl

        Public ReadOnly lblNavigatorLeft As New Label With {.Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Public ReadOnly cboNavigator As New ComboBox With {.Dock = DockStyle.Left, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private _bindingSource As BindingSource

        Public Sub New()
            ' Both controls dock left, and docking lays out the later-added label first, so it
            ' sits leftmost with the combo beside it; swapping these adds swaps their places.
            Controls.Add(cboNavigator)
            Controls.Add(lblNavigatorLeft)
        End Sub

        Public Property BindingSource() As BindingSource
            Get
                Return _bindingSource
            End Get
            Set(ByVal value As BindingSource)
                _bindingSource = value
                ' The combo shares the binding source's position, so picking an item moves the
                ' source's current row, and a move of the source changes the selection.
                cboNavigator.DataSource = value
            End Set
        End Property

        Public Property DisplayMember() As String
            Get
                Return cboNavigator.DisplayMember
            End Get
            Set(ByVal value As String)
                cboNavigator.DisplayMember = value
            End Set
        End Property

        Public Property ValueMember() As String
            Get
                Return cboNavigator.ValueMember
            End Get
            Set(ByVal value As String)
                cboNavigator.ValueMember = value
            End Set
        End Property

        Public Property NavigatorLabelText() As String
            Get
                Return lblNavigatorLeft.Text
            End Get
            Set(ByVal value As String)
                lblNavigatorLeft.Text = value
            End Set
        End Property

        ''' <summary>
        ''' These flags and links are only stored; nothing in this control reads them, and setting
        ''' one navigator's child does not set the other's parent.
        ''' </summary>
        Public Property CurrentlyAdding() As Boolean
        Public Property CurrentlyEditing() As Boolean
        Public Property DateValue() As Date
        Public Property MychildNavigator() As NavigatorUserControl
        Public Property MyParentNavigator() As NavigatorUserControl
        Public Property NavigatorAddIsEnabled() As Boolean
        Public Property NavigatorAddIsUsed() As Boolean
        Public Property NavigatorDeleteIsEnabled() As Boolean
        Public Property NavigatorDeleteIsUsed() As Boolean
        Public Property NavigatorEditIsEnabled() As Boolean
        Public Property NavigatorEditIsUsed() As Boolean
        Public Property PenEnabled() As Boolean
        Public Property PenVisible() As Boolean
    End Class

End Namespace
