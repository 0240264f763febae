Option Strict Off
Option Explicit On
''' <summary>
''' Lists every record the import added or changed, one tab per kind (WriteLog picks the tab):
''' 0 Transactions, 1 Customers, 2 Items, 3 Other, 4 Vendors, 5 Other Names, 6 Employees,
''' 7 Accounts. Rows are added while the form is hidden too and stay for the session.
''' </summary>
Partial Public Class frmImportResults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the eight tab lists in tab order, so index 0 to 7 is both the tab number the DoViewAdd
    ''' functions pass to AddRow and the SSTab1 page index read by ShowCounts. It stays Nothing
    ''' until SetUpLists has run, and ShowCounts and AddRow use it without checking.
    ''' </summary>
    Private lvwResults As System.Collections.Generic.List(Of ListView)

    ''' <summary>
    ''' Wraps the eight designer ListViews in one list and gives each the same eight columns, in the
    ''' same order that AddRow fills a row's sub-items.
    ''' </summary>
    Private Sub SetUpLists()
        lvwResults = New System.Collections.Generic.List(Of ListView)(New ListView() {_lvwResults_0, _lvwResults_1, _lvwResults_2, _lvwResults_3, _lvwResults_4, _lvwResults_5, _lvwResults_6, _lvwResults_7})
        For Each LVW As ListView In lvwResults
            LVW.Columns.Add("Status", 60)
            LVW.Columns.Add("Name", 150)
            LVW.Columns.Add("Ref No", 80)
            ' Amount is the only right-aligned column, so its figures line up on the decimal side.
            LVW.Columns.Add("Amount", 80, HorizontalAlignment.Right)
            LVW.Columns.Add("Date", 80)
            LVW.Columns.Add("Type", 100)
            LVW.Columns.Add("Added", 60)
            LVW.Columns.Add("Message", 600)
        Next
    End Sub

    ''' <summary>
    ''' Prepares the form; the rows already listed are kept. Returns False with the reason only on
    ''' an error.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        ' Cleared first, so a caller that gets True always reads an empty reason.
        pOutReason = ""
        Try
            lblMsg.Text = ""
            ' The rows already held are not cleared. The label is only recounted from them.
            ShowCounts()
            Return True
        Catch ex As Exception
            pOutReason = "Import Results Load Err=" & ex.Message
            CommonM.fnDebug(pOutReason, 5, False, True, True)
            Return False
        End Try
    End Function

    Private Sub ShowCounts()
        Dim S As String = ""
        ' Lists with no rows are left out. With 3 rows on tab 1 and none elsewhere, S becomes tab
        ' 1's caption, "=3" and two spaces. The loop needs SSTab1 to have at least as many pages
        ' as there are lists.
        For i As Integer = 0 To lvwResults.Count - 1
            If lvwResults(i).Items.Count > 0 Then S &= SSTab1.TabPages(i).Text & "=" & lvwResults(i).Items.Count & "  "
        Next
        lblMsg.Text = S
    End Sub

    ''' <summary>
    ''' Appends one row to the list of tab pTab. The message loses its tabs so it shows on one line.
    ''' </summary>
    Private Function AddRow(ByVal pTab As Integer, ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pType As String, ByVal pAdded As String, ByVal pMsg As String) As Boolean
        Try
            ' Rows may come from another thread while the list is on screen.
            If lvwResults(pTab).InvokeRequired Then
                ' Invoke runs this same function on the list's own thread and passes back its
                ' Boolean. That second call passes the InvokeRequired check and does the add.
                Return CBool(lvwResults(pTab).Invoke(New Func(Of Boolean)(Function() AddRow(pTab, pStatus, pName, pRefNo, pAmt, pDate, pType, pAdded, pMsg))))
            End If
            ' Tabs become spaces before Trim, so tabs at either end of the message are trimmed
            ' away too. The sub-item order must match the columns made in SetUpLists.
            Dim LI As New ListViewItem(New String() {pStatus, pName, pRefNo, pAmt, pDate, pType, pAdded, Trim(Replace(pMsg, vbTab, " "))})
            lvwResults(pTab).Items.Add(LI)
            ' While the form is hidden, rows are only stored, with no scrolling and no recount.
            ' The VisibleChanged handler recounts when the form is shown again.
            If Me.Visible Then
                LI.EnsureVisible()
                ShowCounts()
            End If
            Return True
        Catch ex As Exception
            CommonM.fnDebug("Import Results Add Row Err=" & ex.Message & " tab=" & pTab, 5, False, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Transactions put their type text in the Type column and leave Added blank. Only
    ''' DoViewAddCustomers and DoViewAddItems take an Added value.
    ''' </summary>
    Public Function DoViewAddTrans(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pTrns As String, ByVal pMsg As String) As Boolean
        Return AddRow(0, pStatus, pName, pRefNo, pAmt, pDate, pTrns, "", pMsg)
    End Function

    Public Function DoViewAddCustomers(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pTabText As String, ByVal pMsg As String, Optional ByVal pAdded As String = "") As Boolean
        Return AddRow(1, pStatus, pName, pRefNo, pAmt, pDate, pTabText, pAdded, pMsg)
    End Function

    Public Function DoViewAddItems(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pTabText As String, ByVal pMsg As String, Optional ByVal pAdded As String = "") As Boolean
        Return AddRow(2, pStatus, pName, pRefNo, pAmt, pDate, pTabText, pAdded, pMsg)
    End Function

    Public Function DoViewAddOther(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pLabel As String, ByVal pMsg As String) As Boolean
        Return AddRow(3, pStatus, pName, pRefNo, pAmt, pDate, pLabel, "", pMsg)
    End Function

    Public Function DoViewAddVendors(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pLabel As String, ByVal pMsg As String) As Boolean
        Return AddRow(4, pStatus, pName, pRefNo, pAmt, pDate, pLabel, "", pMsg)
    End Function

    Public Function DoViewAddOtherNames(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pLabel As String, ByVal pMsg As String) As Boolean
        Return AddRow(5, pStatus, pName, pRefNo, pAmt, pDate, pLabel, "", pMsg)
    End Function

    Public Function DoViewAddEmployees(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pLabel As String, ByVal pMsg As String) As Boolean
        Return AddRow(6, pStatus, pName, pRefNo, pAmt, pDate, pLabel, "", pMsg)
    End Function

    Public Function DoViewAddAccounts(ByVal pStatus As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pLabel As String, ByVal pMsg As String) As Boolean
        Return AddRow(7, pStatus, pName, pRefNo, pAmt, pDate, pLabel, "", pMsg)
    End Function

    Private Sub frmImportResults_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        ' Recounting when the form becomes visible picks up the rows added while it was hidden.
        If Me.Visible Then ShowCounts()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Hide instead of Close keeps the form and its rows for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub frmImportResults_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the window, so the rows are kept for the next look.
        If eventArgs.CloseReason = CloseReason.UserClosing Then
            ' Any other close reason, such as the application shutting down, is not cancelled and
            ' closes the form.
            eventArgs.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
