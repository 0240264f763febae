<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadSamples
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
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents lstSamples As System.Windows.Forms.ListBox
    Public WithEvents cmdLoad As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lstSamples = New System.Windows.Forms.ListBox()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 12)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(440, 44)
        Me.lblMsg.TabIndex = 0
        '
        'lstSamples
        '
        Me.lstSamples.Location = New System.Drawing.Point(12, 60)
        Me.lstSamples.Name = "lstSamples"
        Me.lstSamples.Size = New System.Drawing.Size(440, 160)
        Me.lstSamples.TabIndex = 1
        Me.lstSamples.IntegralHeight = False
        Me.lstSamples.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(286, 228)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(80, 28)
        Me.cmdLoad.TabIndex = 2
        Me.cmdLoad.Text = "Load"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(372, 228)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 28)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'frmLoadSamples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 266)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.lstSamples)
        Me.Controls.Add(Me.lblMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdClose
        Me.Name = "frmLoadSamples"
        Me.Text = "Samples"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
