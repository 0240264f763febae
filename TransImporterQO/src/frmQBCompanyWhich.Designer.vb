<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBCompanyWhich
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
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents lstCompanies As System.Windows.Forms.ListBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdUse As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.lstCompanies = New System.Windows.Forms.ListBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdUse = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Text = "Pick the QuickBooks company to connect to"
        '
        '_lbl_0
        '
        Me._lbl_0.Location = New System.Drawing.Point(12, 36)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.Size = New System.Drawing.Size(330, 16)
        Me._lbl_0.TabIndex = 1
        Me._lbl_0.Text = "Select 1 company and click Use Selected, or double click it"
        '
        'lstCompanies
        '
        Me.lstCompanies.Location = New System.Drawing.Point(12, 56)
        Me.lstCompanies.Name = "lstCompanies"
        Me.lstCompanies.Size = New System.Drawing.Size(330, 160)
        Me.lstCompanies.TabIndex = 2
        Me.lstCompanies.IntegralHeight = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 222)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(330, 30)
        Me.lblMsg.TabIndex = 3
        '
        'cmdUse
        '
        Me.cmdUse.Location = New System.Drawing.Point(352, 56)
        Me.cmdUse.Name = "cmdUse"
        Me.cmdUse.Size = New System.Drawing.Size(100, 46)
        Me.cmdUse.TabIndex = 4
        Me.cmdUse.Enabled = False
        Me.cmdUse.Text = "Use Selected Company"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(352, 108)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 40)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Text = "Cancel"
        '
        'frmQBCompanyWhich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 262)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdUse)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lstCompanies)
        Me.Controls.Add(Me._lbl_0)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdCancel
        Me.Name = "frmQBCompanyWhich"
        Me.Text = "Which company to use"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
