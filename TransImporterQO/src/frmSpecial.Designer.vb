<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecial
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
    Public WithEvents chkResultsDisplayDisabled As System.Windows.Forms.CheckBox
    Public WithEvents chkRepTabsDontUpdate As System.Windows.Forms.CheckBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkResultsDisplayDisabled = New System.Windows.Forms.CheckBox()
        Me.chkRepTabsDontUpdate = New System.Windows.Forms.CheckBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkResultsDisplayDisabled
        '
        Me.chkResultsDisplayDisabled.Location = New System.Drawing.Point(12, 12)
        Me.chkResultsDisplayDisabled.Name = "chkResultsDisplayDisabled"
        Me.chkResultsDisplayDisabled.Size = New System.Drawing.Size(300, 20)
        Me.chkResultsDisplayDisabled.TabIndex = 0
        Me.chkResultsDisplayDisabled.Text = "Do not list added/changed records in Import Results"
        '
        'chkRepTabsDontUpdate
        '
        Me.chkRepTabsDontUpdate.Location = New System.Drawing.Point(12, 38)
        Me.chkRepTabsDontUpdate.Name = "chkRepTabsDontUpdate"
        Me.chkRepTabsDontUpdate.Size = New System.Drawing.Size(300, 20)
        Me.chkRepTabsDontUpdate.TabIndex = 1
        Me.chkRepTabsDontUpdate.Text = "Do not write the lookup/replace (.rep) files"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(237, 70)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        '
        'frmSpecial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 107)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.chkRepTabsDontUpdate)
        Me.Controls.Add(Me.chkResultsDisplayDisabled)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpecial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Special Settings"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
