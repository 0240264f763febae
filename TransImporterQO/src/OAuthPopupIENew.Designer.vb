<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OAuthPopupIENew
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Label1 = New Label()
        Label2 = New Label()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Microsoft Sans Serif", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(15, 8)
        Label1.Name = "Label1"
        Label1.Size = New Size(513, 150)
        Label1.TabIndex = 0
        Label1.Text = "An web browser window should have opened." & vbCrLf & "You must login with an admin user to authorize " & vbCrLf & "the program." & vbCrLf & vbCrLf & "This window will close automatically after the " & vbCrLf & "authoriz" &
    "ation is complete."
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Microsoft Sans Serif", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(12, 183)
        Label2.Name = "Label2"
        Label2.Size = New Size(491, 50)
        Label2.TabIndex = 1
        Label2.Text = "Do NOT close this window unless you want to" & vbCrLf & "restart the QuickBooks Authorization Login"
        ' 
        ' OAuthPopupIENew
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(615, 242)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Name = "OAuthPopupIENew"
        Text = "QuickBooks OAuth via browser window"
        ResumeLayout(False)
        PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
