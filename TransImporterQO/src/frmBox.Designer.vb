<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBox
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        CommonM.MakeCtlArray(Me._lbl_0, lbl, 0, Me)
        CommonM.MakeCtlArray(Me._cmd_0, cmd, 2, Me)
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
    Public WithEvents chkDontAskAgain As System.Windows.Forms.CheckBox
    Public WithEvents _cmd_0 As System.Windows.Forms.Button
    Public WithEvents _cmd_1 As System.Windows.Forms.Button
    Public WithEvents _cmd_2 As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.chkDontAskAgain = New System.Windows.Forms.CheckBox()
        Me._cmd_0 = New System.Windows.Forms.Button()
        Me._cmd_1 = New System.Windows.Forms.Button()
        Me._cmd_2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '_lbl_0
        '
        Me._lbl_0.Location = New System.Drawing.Point(12, 12)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.Size = New System.Drawing.Size(396, 100)
        Me._lbl_0.TabIndex = 0
        '
        'chkDontAskAgain
        '
        Me.chkDontAskAgain.Location = New System.Drawing.Point(12, 118)
        Me.chkDontAskAgain.Name = "chkDontAskAgain"
        Me.chkDontAskAgain.Size = New System.Drawing.Size(250, 20)
        Me.chkDontAskAgain.TabIndex = 1
        Me.chkDontAskAgain.Visible = False
        Me.chkDontAskAgain.Text = "Don't ask again"
        '
        '_cmd_0
        '
        Me._cmd_0.Location = New System.Drawing.Point(168, 144)
        Me._cmd_0.Name = "_cmd_0"
        Me._cmd_0.Size = New System.Drawing.Size(76, 28)
        Me._cmd_0.TabIndex = 2
        Me._cmd_0.Text = "OK"
        '
        '_cmd_1
        '
        Me._cmd_1.Location = New System.Drawing.Point(250, 144)
        Me._cmd_1.Name = "_cmd_1"
        Me._cmd_1.Size = New System.Drawing.Size(76, 28)
        Me._cmd_1.TabIndex = 3
        Me._cmd_1.Text = ""
        '
        '_cmd_2
        '
        Me._cmd_2.Location = New System.Drawing.Point(332, 144)
        Me._cmd_2.Name = "_cmd_2"
        Me._cmd_2.Size = New System.Drawing.Size(76, 28)
        Me._cmd_2.TabIndex = 4
        Me._cmd_2.Text = ""
        '
        'frmBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 182)
        Me.Controls.Add(Me._cmd_2)
        Me.Controls.Add(Me._cmd_1)
        Me.Controls.Add(Me._cmd_0)
        Me.Controls.Add(Me.chkDontAskAgain)
        Me.Controls.Add(Me._lbl_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmBox"
        Me.Text = "TransImporterQO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
