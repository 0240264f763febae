<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQBConnectDist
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
    Public WithEvents lblUser As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdConnect As System.Windows.Forms.Button
    Public WithEvents cmdSignIn As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
    Public WithEvents tmrAutoConnect As System.Windows.Forms.Timer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.cmdSignIn = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblCopyRight = New System.Windows.Forms.Label()
        Me.tmrAutoConnect = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Text = "Connect to your QuickBooks Online company"
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(12, 38)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(400, 18)
        Me.lblUser.TabIndex = 1
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 60)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(400, 110)
        Me.lblMsg.TabIndex = 2
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(424, 9)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(110, 40)
        Me.cmdConnect.TabIndex = 3
        Me.cmdConnect.BackColor = System.Drawing.Color.Lime
        Me.cmdConnect.UseVisualStyleBackColor = False
        Me.cmdConnect.Text = "Connect"
        Me.ToolTip1.SetToolTip(Me.cmdConnect, "Connect with the saved user, or sign in if there is none")
        '
        'cmdSignIn
        '
        Me.cmdSignIn.Location = New System.Drawing.Point(424, 55)
        Me.cmdSignIn.Name = "cmdSignIn"
        Me.cmdSignIn.Size = New System.Drawing.Size(110, 40)
        Me.cmdSignIn.TabIndex = 4
        Me.cmdSignIn.Text = "Sign in as another user / company"
        Me.ToolTip1.SetToolTip(Me.cmdSignIn, "Sign in through the browser and choose the company to connect")
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(424, 101)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 30)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(424, 137)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(110, 33)
        Me.cmdExit.TabIndex = 6
        Me.cmdExit.BackColor = System.Drawing.Color.Red
        Me.cmdExit.CausesValidation = False
        Me.cmdExit.UseVisualStyleBackColor = False
        Me.cmdExit.Text = "Exit Program"
        '
        'lblCopyRight
        '
        Me.lblCopyRight.Location = New System.Drawing.Point(12, 178)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(520, 16)
        Me.lblCopyRight.TabIndex = 7
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'tmrAutoConnect
        '
        Me.tmrAutoConnect.Interval = 200
        '
        'ToolTip1
        '
        '
        'frmQBConnectDist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 200)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSignIn)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.cmdCancel
        Me.Name = "frmQBConnectDist"
        Me.Text = "Connect to QuickBooks Online"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
