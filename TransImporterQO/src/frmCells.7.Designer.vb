Partial Friend Class frmCells
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents Line1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents fraBase As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblCell As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblCol As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtCell As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtEnd As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtLen As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtStart As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
