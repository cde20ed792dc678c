Namespace TALMEBEX.Infrastructure.Layout

    ''' <summary>
    ''' The form every view inherits: a header line naming the view, and the labels for the last
    ''' change and the focus box that the derived designers place.
    ''' </summary>
    Public Class BaseClass_Form
        Inherits Form

        Private ReadOnly lblHeader As New Label With {.Dock = DockStyle.Top, .Height = 25, _
            .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
        Protected lblmodifiedDate As New Label With {.AutoSize = True}
        Protected lblModifiedUser As New Label With {.AutoSize = True}
        Protected txtFocus As New TextBox With {.Location = New Point(-100, -100), .Size = New Size(1, 1)}

        Public Sub New()
            Controls.Add(lblHeader)
            Controls.Add(lblmodifiedDate)
            Controls.Add(lblModifiedUser)
            Controls.Add(txtFocus)
        End Sub

        Public Property HeaderText() As String
            Get
                Return lblHeader.Text
            End Get
            Set(ByVal value As String)
                lblHeader.Text = value
            End Set
        End Property

        Public Property ViewName() As String
    End Class

End Namespace
