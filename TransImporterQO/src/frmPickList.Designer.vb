<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPickList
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
    Public WithEvents lstPick As System.Windows.Forms.ListBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.lstPick = New System.Windows.Forms.ListBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '_lbl_0
        '
        Me._lbl_0.Location = New System.Drawing.Point(12, 9)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.Size = New System.Drawing.Size(330, 32)
        Me._lbl_0.TabIndex = 0
        Me._lbl_0.Text = "Select an item and click Copy, or double click it; the name goes to the clipboard"
        '
        'lstPick
        '
        Me.lstPick.Location = New System.Drawing.Point(12, 44)
        Me.lstPick.Name = "lstPick"
        Me.lstPick.Size = New System.Drawing.Size(330, 220)
        Me.lstPick.TabIndex = 1
        Me.lstPick.IntegralHeight = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 270)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(330, 30)
        Me.lblMsg.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(352, 44)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 46)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Enabled = False
        Me.cmdOK.Text = "Copy Selected"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(352, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 40)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Text = "Cancel"
        '
        'frmPickList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 308)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lstPick)
        Me.Controls.Add(Me._lbl_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdCancel
        Me.Name = "frmPickList"
        Me.Text = "Pick an Item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
