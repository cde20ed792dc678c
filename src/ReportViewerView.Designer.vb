<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportViewerView
    Inherits BaseClass_ReportViewerForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        Me.bsReports = New System.Windows.Forms.BindingSource(Me.components)
        Me.NavigatorUserControl1 = New TALMEBEX.Infrastructure.Control.NavigatorUserControl()
        CType(Me.bsReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 50)
        Me.ReportViewer1.ServerReport.ReportServerUrl = New System.Uri("", System.UriKind.Relative)
        Me.ReportViewer1.Size = New System.Drawing.Size(800, 420)
        Me.ReportViewer1.TabIndex = 404
        '
        'lblmodifiedDate
        '
        Me.lblmodifiedDate.Location = New System.Drawing.Point(625, 721)
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.Location = New System.Drawing.Point(377, 721)
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'bsReports
        '
        '
        'NavigatorUserControl1
        '
        Me.NavigatorUserControl1.BindingSource = Nothing
        Me.NavigatorUserControl1.CurrentlyAdding = False
        Me.NavigatorUserControl1.CurrentlyEditing = False
        Me.NavigatorUserControl1.DateValue = New Date(CType(0, Long))
        Me.NavigatorUserControl1.DisplayMember = ""
        Me.NavigatorUserControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavigatorUserControl1.Location = New System.Drawing.Point(0, 25)
        Me.NavigatorUserControl1.MychildNavigator = Nothing
        Me.NavigatorUserControl1.MyParentNavigator = Nothing
        Me.NavigatorUserControl1.Name = "NavigatorUserControl1"
        Me.NavigatorUserControl1.NavigatorAddIsEnabled = False
        Me.NavigatorUserControl1.NavigatorAddIsUsed = False
        Me.NavigatorUserControl1.NavigatorDeleteIsEnabled = False
        Me.NavigatorUserControl1.NavigatorDeleteIsUsed = False
        Me.NavigatorUserControl1.NavigatorEditIsEnabled = False
        Me.NavigatorUserControl1.NavigatorEditIsUsed = False
        Me.NavigatorUserControl1.NavigatorLabelText = "Select Report"
        Me.NavigatorUserControl1.PenEnabled = False
        Me.NavigatorUserControl1.PenVisible = False
        Me.NavigatorUserControl1.Size = New System.Drawing.Size(800, 25)
        Me.NavigatorUserControl1.TabIndex = 403
        Me.NavigatorUserControl1.ValueMember = ""
        '
        'ReportViewerView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 470)
        Me.Controls.Add(Me.NavigatorUserControl1)
        Me.hpHelp.SetHelpKeyword(Me, "/Reports/Reports_Overview.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "ReportViewerView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Controls.SetChildIndex(Me.NavigatorUserControl1, 0)
        Me.Controls.SetChildIndex(Me.ReportViewer1, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        CType(Me.bsReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents bsReports As System.Windows.Forms.BindingSource
    Friend WithEvents NavigatorUserControl1 As Infrastructure.Control.NavigatorUserControl
End Class
