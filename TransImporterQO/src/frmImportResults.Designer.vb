<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportResults
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        SetUpLists()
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
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_0 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_1 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_2 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_3 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_4 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_5 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_6 As System.Windows.Forms.ListView
    Public WithEvents _SSTab1_TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents _lvwResults_7 As System.Windows.Forms.ListView
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lvwResults_0 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._lvwResults_1 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me._lvwResults_2 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me._lvwResults_3 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage()
        Me._lvwResults_4 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage5 = New System.Windows.Forms.TabPage()
        Me._lvwResults_5 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage6 = New System.Windows.Forms.TabPage()
        Me._lvwResults_6 = New System.Windows.Forms.ListView()
        Me._SSTab1_TabPage7 = New System.Windows.Forms.TabPage()
        Me._lvwResults_7 = New System.Windows.Forms.ListView()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        Me._SSTab1_TabPage4.SuspendLayout()
        Me._SSTab1_TabPage5.SuspendLayout()
        Me._SSTab1_TabPage6.SuspendLayout()
        Me._SSTab1_TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage5)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage6)
        Me.SSTab1.TabPages.Add(Me._SSTab1_TabPage7)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(776, 400)
        Me.SSTab1.TabIndex = 0
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.SelectedIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._lvwResults_0)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.TabIndex = 1
        Me._SSTab1_TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage0.Text = "Transactions"
        '
        '_lvwResults_0
        '
        Me._lvwResults_0.Name = "_lvwResults_0"
        Me._lvwResults_0.TabIndex = 2
        Me._lvwResults_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_0.FullRowSelect = True
        Me._lvwResults_0.GridLines = True
        Me._lvwResults_0.HideSelection = False
        Me._lvwResults_0.UseCompatibleStateImageBehavior = False
        Me._lvwResults_0.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._lvwResults_1)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.TabIndex = 3
        Me._SSTab1_TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage1.Text = "Customers"
        '
        '_lvwResults_1
        '
        Me._lvwResults_1.Name = "_lvwResults_1"
        Me._lvwResults_1.TabIndex = 4
        Me._lvwResults_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_1.FullRowSelect = True
        Me._lvwResults_1.GridLines = True
        Me._lvwResults_1.HideSelection = False
        Me._lvwResults_1.UseCompatibleStateImageBehavior = False
        Me._lvwResults_1.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me._lvwResults_2)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.TabIndex = 5
        Me._SSTab1_TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage2.Text = "Items"
        '
        '_lvwResults_2
        '
        Me._lvwResults_2.Name = "_lvwResults_2"
        Me._lvwResults_2.TabIndex = 6
        Me._lvwResults_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_2.FullRowSelect = True
        Me._lvwResults_2.GridLines = True
        Me._lvwResults_2.HideSelection = False
        Me._lvwResults_2.UseCompatibleStateImageBehavior = False
        Me._lvwResults_2.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me._lvwResults_3)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.TabIndex = 7
        Me._SSTab1_TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage3.Text = "Other"
        '
        '_lvwResults_3
        '
        Me._lvwResults_3.Name = "_lvwResults_3"
        Me._lvwResults_3.TabIndex = 8
        Me._lvwResults_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_3.FullRowSelect = True
        Me._lvwResults_3.GridLines = True
        Me._lvwResults_3.HideSelection = False
        Me._lvwResults_3.UseCompatibleStateImageBehavior = False
        Me._lvwResults_3.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.Controls.Add(Me._lvwResults_4)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.TabIndex = 9
        Me._SSTab1_TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage4.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage4.Text = "Vendors"
        '
        '_lvwResults_4
        '
        Me._lvwResults_4.Name = "_lvwResults_4"
        Me._lvwResults_4.TabIndex = 10
        Me._lvwResults_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_4.FullRowSelect = True
        Me._lvwResults_4.GridLines = True
        Me._lvwResults_4.HideSelection = False
        Me._lvwResults_4.UseCompatibleStateImageBehavior = False
        Me._lvwResults_4.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage5
        '
        Me._SSTab1_TabPage5.Controls.Add(Me._lvwResults_5)
        Me._SSTab1_TabPage5.Name = "_SSTab1_TabPage5"
        Me._SSTab1_TabPage5.TabIndex = 11
        Me._SSTab1_TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage5.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage5.Text = "Other Names"
        '
        '_lvwResults_5
        '
        Me._lvwResults_5.Name = "_lvwResults_5"
        Me._lvwResults_5.TabIndex = 12
        Me._lvwResults_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_5.FullRowSelect = True
        Me._lvwResults_5.GridLines = True
        Me._lvwResults_5.HideSelection = False
        Me._lvwResults_5.UseCompatibleStateImageBehavior = False
        Me._lvwResults_5.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage6
        '
        Me._SSTab1_TabPage6.Controls.Add(Me._lvwResults_6)
        Me._SSTab1_TabPage6.Name = "_SSTab1_TabPage6"
        Me._SSTab1_TabPage6.TabIndex = 13
        Me._SSTab1_TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage6.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage6.Text = "Employees"
        '
        '_lvwResults_6
        '
        Me._lvwResults_6.Name = "_lvwResults_6"
        Me._lvwResults_6.TabIndex = 14
        Me._lvwResults_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_6.FullRowSelect = True
        Me._lvwResults_6.GridLines = True
        Me._lvwResults_6.HideSelection = False
        Me._lvwResults_6.UseCompatibleStateImageBehavior = False
        Me._lvwResults_6.View = System.Windows.Forms.View.Details
        '
        '_SSTab1_TabPage7
        '
        Me._SSTab1_TabPage7.Controls.Add(Me._lvwResults_7)
        Me._SSTab1_TabPage7.Name = "_SSTab1_TabPage7"
        Me._SSTab1_TabPage7.TabIndex = 15
        Me._SSTab1_TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_TabPage7.UseVisualStyleBackColor = True
        Me._SSTab1_TabPage7.Text = "Accounts"
        '
        '_lvwResults_7
        '
        Me._lvwResults_7.Name = "_lvwResults_7"
        Me._lvwResults_7.TabIndex = 16
        Me._lvwResults_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._lvwResults_7.FullRowSelect = True
        Me._lvwResults_7.GridLines = True
        Me._lvwResults_7.HideSelection = False
        Me._lvwResults_7.UseCompatibleStateImageBehavior = False
        Me._lvwResults_7.View = System.Windows.Forms.View.Details
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(8, 418)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(600, 30)
        Me.lblMsg.TabIndex = 17
        Me.lblMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(704, 416)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 30)
        Me.cmdClose.TabIndex = 19
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Text = "Close"
        '
        'frmImportResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 456)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.SSTab1)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmImportResults"
        Me.Text = "Import Results"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me._SSTab1_TabPage4.ResumeLayout(False)
        Me._SSTab1_TabPage5.ResumeLayout(False)
        Me._SSTab1_TabPage6.ResumeLayout(False)
        Me._SSTab1_TabPage7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
