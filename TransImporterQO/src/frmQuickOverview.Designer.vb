<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickOverview
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents txtOverview As System.Windows.Forms.TextBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtOverview = New System.Windows.Forms.TextBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtOverview
        '
        Me.txtOverview.Location = New System.Drawing.Point(12, 12)
        Me.txtOverview.Name = "txtOverview"
        Me.txtOverview.Size = New System.Drawing.Size(520, 300)
        Me.txtOverview.TabIndex = 0
        Me.txtOverview.Multiline = True
        Me.txtOverview.ReadOnly = True
        Me.txtOverview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOverview.BackColor = System.Drawing.SystemColors.Window
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(452, 320)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 28)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        '
        'frmQuickOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 358)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtOverview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdClose
        Me.Name = "frmQuickOverview"
        Me.Text = "Quick Overview"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
