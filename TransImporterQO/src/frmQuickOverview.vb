Option Strict Off
Option Explicit On
''' <summary>
''' Short description of the steps of an import.
''' </summary>
Partial Public Class frmQuickOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load runs once per form instance, so the text is built when the form is first shown. The
    ''' heading takes ProductName from the assembly info.
    ''' </summary>
    Private Sub frmQuickOverview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtOverview.Text = My.Application.Info.ProductName & " imports transactions and lists from CSV, text and Excel files into a QuickBooks Online company." & vbCrLf & vbCrLf &
            "1. Connect to the company when asked at start-up (the connection dialog)." & vbCrLf &
            "2. Choose what to import: a transaction type or a list such as customers, vendors or items." & vbCrLf &
            "3. Select the input file(s) in the file list; the file pattern limits what is listed." & vbCrLf &
            "4. Match the file's columns to the fields, or use a column heading row and map file (Easy Mapping Wizard)." & vbCrLf &
            "5. Click Go Import." & vbCrLf &
            "6. See Import Results lists what was added or changed; Help, See Log shows activity and errors." & vbCrLf & vbCrLf &
            "Save Settings keeps the choices for the next start."
        ' Placing the caret at the start with nothing selected leaves the text unhighlighted and
        ' scrolled to its first line.
        txtOverview.SelectionStart = 0
        txtOverview.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Close disposes a form shown modelessly. A form shown with ShowDialog is only hidden and can
    ''' be shown again.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
