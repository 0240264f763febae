<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimerLogoff
    Inherits System.Windows.Forms.Form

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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdKeepLoggedIn = New System.Windows.Forms.Button()
        Me.cmdLogoff = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'cmdKeepLoggedIn
        '
        Me.cmdKeepLoggedIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdKeepLoggedIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeepLoggedIn.Location = New System.Drawing.Point(413, 12)
        Me.cmdKeepLoggedIn.Name = "cmdKeepLoggedIn"
        Me.cmdKeepLoggedIn.Size = New System.Drawing.Size(97, 51)
        Me.cmdKeepLoggedIn.TabIndex = 0
        Me.cmdKeepLoggedIn.Text = "Keep Logged Into QuickBooks"
        Me.cmdKeepLoggedIn.UseVisualStyleBackColor = False
        '
        'cmdLogoff
        '
        Me.cmdLogoff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdLogoff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLogoff.Location = New System.Drawing.Point(413, 60)
        Me.cmdLogoff.Name = "cmdLogoff"
        Me.cmdLogoff.Size = New System.Drawing.Size(97, 48)
        Me.cmdLogoff.TabIndex = 1
        Me.cmdLogoff.Text = "Logoff QuickBooks"
        Me.cmdLogoff.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(4, 22)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(195, 13)
        Me.lblMsg.TabIndex = 2
        Me.lblMsg.Text = "Will logoff of QuickBooks in 60 seconds"
        '
        'frmTimerLogoff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 120)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.cmdLogoff)
        Me.Controls.Add(Me.cmdKeepLoggedIn)
        Me.Name = "frmTimerLogoff"
        Me.Text = "IIFImporter about to time out and be logged off from QuickBooks"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdKeepLoggedIn As System.Windows.Forms.Button
    Friend WithEvents cmdLogoff As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
