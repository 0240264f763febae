Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	
	Public WithEvents mnuClearColDropDownsAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomFields As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditInternal As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSettingsBase As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMappingWizard As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuXtraSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuToolsMappingWiz As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuViews_0 As ToolStripMenuItem
    Public WithEvents _mnuViews_1 As ToolStripMenuItem
    Public WithEvents _mnuViews_2 As ToolStripMenuItem
    Public WithEvents _mnuViews_3 As ToolStripMenuItem
    Public WithEvents _mnuViews_4 As ToolStripMenuItem
    Public WithEvents _mnuViews_5 As ToolStripMenuItem
    Public WithEvents _mnuViews_6 As ToolStripMenuItem
    Public WithEvents _mnuViews_7 As ToolStripMenuItem
    Public WithEvents _mnuViews_8 As ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCheckForUpdate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuGettingHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQuickOverView As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeeDoc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSeeReadMe As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpSeeLog As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSeeReleaseNotes As ToolStripMenuItem
    Public WithEvents mnuOtherOfferings As ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuLoadSamples As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region
End Class
