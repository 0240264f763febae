<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfiles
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
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents lstProfiles As System.Windows.Forms.ListBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdUse As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.lstProfiles = New System.Windows.Forms.ListBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdUse = New System.Windows.Forms.Button()
        Me.cmdNone = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '_lbl_0
        '
        Me._lbl_0.Location = New System.Drawing.Point(12, 9)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.Size = New System.Drawing.Size(330, 32)
        Me._lbl_0.TabIndex = 0
        Me._lbl_0.Text = "Select the settings profile to use and click Use Profile, or double click it"
        '
        'lstProfiles
        '
        Me.lstProfiles.Location = New System.Drawing.Point(12, 44)
        Me.lstProfiles.Name = "lstProfiles"
        Me.lstProfiles.Size = New System.Drawing.Size(330, 220)
        Me.lstProfiles.TabIndex = 1
        Me.lstProfiles.IntegralHeight = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 270)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(330, 30)
        Me.lblMsg.TabIndex = 2
        '
        'cmdUse
        '
        Me.cmdUse.Location = New System.Drawing.Point(352, 44)
        Me.cmdUse.Name = "cmdUse"
        Me.cmdUse.Size = New System.Drawing.Size(100, 46)
        Me.cmdUse.TabIndex = 3
        Me.cmdUse.Enabled = False
        Me.cmdUse.Text = "Use Profile"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(352, 96)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(100, 40)
        Me.cmdNone.TabIndex = 4
        Me.cmdNone.CausesValidation = False
        Me.cmdNone.Text = "No Profile"
        '
        'frmProfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 308)
        Me.Controls.Add(Me.cmdNone)
        Me.Controls.Add(Me.cmdUse)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lstProfiles)
        Me.Controls.Add(Me._lbl_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdNone
        Me.Name = "frmProfiles"
        Me.Text = "Which Profile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
