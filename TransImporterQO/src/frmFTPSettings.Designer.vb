<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFTPSettings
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
    Public WithEvents lblFTPURL As System.Windows.Forms.Label
    Public WithEvents txtFTPURL As System.Windows.Forms.TextBox
    Public WithEvents lblFTPUser As System.Windows.Forms.Label
    Public WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Public WithEvents lblFTPPw As System.Windows.Forms.Label
    Public WithEvents txtFTPPw As System.Windows.Forms.TextBox
    Public WithEvents lblStore As System.Windows.Forms.Label
    Public WithEvents cboStoreCurrent As System.Windows.Forms.ComboBox
    Public WithEvents fraFTPDisp As System.Windows.Forms.GroupBox
    Public WithEvents optFTPDispRenameFile As System.Windows.Forms.RadioButton
    Public WithEvents optFTPDispDeleteFile As System.Windows.Forms.RadioButton
    Public WithEvents optFTPDispRenameFileDont As System.Windows.Forms.RadioButton
    Public WithEvents lblFTPFileIn As System.Windows.Forms.Label
    Public WithEvents lstFTPFileIn As System.Windows.Forms.ListBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents cmdDownload As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFTPURL = New System.Windows.Forms.Label()
        Me.txtFTPURL = New System.Windows.Forms.TextBox()
        Me.lblFTPUser = New System.Windows.Forms.Label()
        Me.txtFTPUser = New System.Windows.Forms.TextBox()
        Me.lblFTPPw = New System.Windows.Forms.Label()
        Me.txtFTPPw = New System.Windows.Forms.TextBox()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.cboStoreCurrent = New System.Windows.Forms.ComboBox()
        Me.fraFTPDisp = New System.Windows.Forms.GroupBox()
        Me.optFTPDispRenameFile = New System.Windows.Forms.RadioButton()
        Me.optFTPDispDeleteFile = New System.Windows.Forms.RadioButton()
        Me.optFTPDispRenameFileDont = New System.Windows.Forms.RadioButton()
        Me.lblFTPFileIn = New System.Windows.Forms.Label()
        Me.lstFTPFileIn = New System.Windows.Forms.ListBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdReturn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraFTPDisp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFTPURL
        '
        Me.lblFTPURL.Location = New System.Drawing.Point(12, 15)
        Me.lblFTPURL.Name = "lblFTPURL"
        Me.lblFTPURL.Size = New System.Drawing.Size(110, 16)
        Me.lblFTPURL.TabIndex = 0
        Me.lblFTPURL.Text = "FTP URL (folder)"
        '
        'txtFTPURL
        '
        Me.txtFTPURL.Location = New System.Drawing.Point(128, 12)
        Me.txtFTPURL.Name = "txtFTPURL"
        Me.txtFTPURL.Size = New System.Drawing.Size(330, 20)
        Me.txtFTPURL.TabIndex = 1
        Me.txtFTPURL.Tag = "txtFTPURL"
        Me.ToolTip1.SetToolTip(Me.txtFTPURL, "e.g. ftp://host/folder/ - every file in the folder is downloaded")
        '
        'lblFTPUser
        '
        Me.lblFTPUser.Location = New System.Drawing.Point(12, 41)
        Me.lblFTPUser.Name = "lblFTPUser"
        Me.lblFTPUser.Size = New System.Drawing.Size(110, 16)
        Me.lblFTPUser.TabIndex = 2
        Me.lblFTPUser.Text = "User"
        '
        'txtFTPUser
        '
        Me.txtFTPUser.Location = New System.Drawing.Point(128, 38)
        Me.txtFTPUser.Name = "txtFTPUser"
        Me.txtFTPUser.Size = New System.Drawing.Size(200, 20)
        Me.txtFTPUser.TabIndex = 3
        Me.txtFTPUser.Tag = "txtFTPUser"
        '
        'lblFTPPw
        '
        Me.lblFTPPw.Location = New System.Drawing.Point(12, 67)
        Me.lblFTPPw.Name = "lblFTPPw"
        Me.lblFTPPw.Size = New System.Drawing.Size(110, 16)
        Me.lblFTPPw.TabIndex = 4
        Me.lblFTPPw.Text = "Password"
        '
        'txtFTPPw
        '
        Me.txtFTPPw.Location = New System.Drawing.Point(128, 64)
        Me.txtFTPPw.Name = "txtFTPPw"
        Me.txtFTPPw.Size = New System.Drawing.Size(200, 20)
        Me.txtFTPPw.TabIndex = 5
        Me.txtFTPPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPw.Tag = "txtFTPPw"
        Me.ToolTip1.SetToolTip(Me.txtFTPPw, "Stored encoded in the settings file")
        '
        'lblStore
        '
        Me.lblStore.Location = New System.Drawing.Point(12, 93)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(110, 16)
        Me.lblStore.TabIndex = 6
        Me.lblStore.Text = "Store"
        '
        'cboStoreCurrent
        '
        Me.cboStoreCurrent.Location = New System.Drawing.Point(128, 90)
        Me.cboStoreCurrent.Name = "cboStoreCurrent"
        Me.cboStoreCurrent.Size = New System.Drawing.Size(200, 21)
        Me.cboStoreCurrent.TabIndex = 7
        Me.cboStoreCurrent.Tag = "cboStoreCurrent"
        Me.ToolTip1.SetToolTip(Me.cboStoreCurrent, "Name of the store (source) these FTP settings are for")
        '
        'fraFTPDisp
        '
        Me.fraFTPDisp.Controls.Add(Me.optFTPDispRenameFile)
        Me.fraFTPDisp.Controls.Add(Me.optFTPDispDeleteFile)
        Me.fraFTPDisp.Controls.Add(Me.optFTPDispRenameFileDont)
        Me.fraFTPDisp.Location = New System.Drawing.Point(12, 118)
        Me.fraFTPDisp.Name = "fraFTPDisp"
        Me.fraFTPDisp.Size = New System.Drawing.Size(446, 92)
        Me.fraFTPDisp.TabIndex = 8
        Me.fraFTPDisp.Text = "After download the file on the FTP server is"
        '
        'optFTPDispRenameFile
        '
        Me.optFTPDispRenameFile.Location = New System.Drawing.Point(10, 20)
        Me.optFTPDispRenameFile.Name = "optFTPDispRenameFile"
        Me.optFTPDispRenameFile.Size = New System.Drawing.Size(420, 20)
        Me.optFTPDispRenameFile.TabIndex = 9
        Me.optFTPDispRenameFile.Text = "Renamed (.imported is added to its name, such files are not downloaded again)"
        Me.optFTPDispRenameFile.Tag = "optFTPDispRenameFile"
        '
        'optFTPDispDeleteFile
        '
        Me.optFTPDispDeleteFile.Location = New System.Drawing.Point(10, 42)
        Me.optFTPDispDeleteFile.Name = "optFTPDispDeleteFile"
        Me.optFTPDispDeleteFile.Size = New System.Drawing.Size(420, 20)
        Me.optFTPDispDeleteFile.TabIndex = 10
        Me.optFTPDispDeleteFile.Text = "Deleted"
        Me.optFTPDispDeleteFile.Tag = "optFTPDispDeleteFile"
        '
        'optFTPDispRenameFileDont
        '
        Me.optFTPDispRenameFileDont.Location = New System.Drawing.Point(10, 64)
        Me.optFTPDispRenameFileDont.Name = "optFTPDispRenameFileDont"
        Me.optFTPDispRenameFileDont.Size = New System.Drawing.Size(420, 20)
        Me.optFTPDispRenameFileDont.TabIndex = 11
        Me.optFTPDispRenameFileDont.Checked = True
        Me.optFTPDispRenameFileDont.Text = "Left as it is"
        Me.optFTPDispRenameFileDont.Tag = "optFTPDispRenameFileDont"
        '
        'lblFTPFileIn
        '
        Me.lblFTPFileIn.Location = New System.Drawing.Point(12, 218)
        Me.lblFTPFileIn.Name = "lblFTPFileIn"
        Me.lblFTPFileIn.Size = New System.Drawing.Size(446, 16)
        Me.lblFTPFileIn.TabIndex = 12
        Me.lblFTPFileIn.Text = "Files downloaded into the data folder"
        '
        'lstFTPFileIn
        '
        Me.lstFTPFileIn.Location = New System.Drawing.Point(12, 236)
        Me.lstFTPFileIn.Name = "lstFTPFileIn"
        Me.lstFTPFileIn.Size = New System.Drawing.Size(446, 110)
        Me.lstFTPFileIn.TabIndex = 13
        Me.lstFTPFileIn.IntegralHeight = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 352)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(446, 32)
        Me.lblMsg.TabIndex = 14
        '
        'cmdDownload
        '
        Me.cmdDownload.Location = New System.Drawing.Point(470, 12)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(100, 40)
        Me.cmdDownload.TabIndex = 15
        Me.cmdDownload.Text = "Download Now"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(470, 58)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 40)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "Save and Close"
        '
        'cmdReturn
        '
        Me.cmdReturn.Location = New System.Drawing.Point(470, 104)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.Size = New System.Drawing.Size(100, 40)
        Me.cmdReturn.TabIndex = 17
        Me.cmdReturn.CausesValidation = False
        Me.cmdReturn.Text = "Return"
        '
        'ToolTip1
        '
        '
        'frmFTPSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 392)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lstFTPFileIn)
        Me.Controls.Add(Me.lblFTPFileIn)
        Me.Controls.Add(Me.fraFTPDisp)
        Me.Controls.Add(Me.cboStoreCurrent)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.txtFTPPw)
        Me.Controls.Add(Me.lblFTPPw)
        Me.Controls.Add(Me.txtFTPUser)
        Me.Controls.Add(Me.lblFTPUser)
        Me.Controls.Add(Me.txtFTPURL)
        Me.Controls.Add(Me.lblFTPURL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmFTPSettings"
        Me.Text = "FTP Settings"
        Me.fraFTPDisp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
