''' <summary>
''' Fills a one-column grid with the given strings and, when the form closes, stores the text of the
''' current cell in ReturnValue, or an empty string if no cell is current. Callers load the list
''' through Logical_form_load before showing the form and read ReturnValue after it closes.
''' </summary>
Public Class frmListFileRecords
    Public ReturnValue As String = ""

    Private Sub frmListFileRecords_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.grdFileFields.CurrentCell IsNot Nothing Then
            Me.ReturnValue = CStr(Me.grdFileFields.CurrentCell.Value)
        Else
            Me.ReturnValue = ""
        End If

    End Sub

    Private Sub frmListFileRecords_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboDesignVia.SelectedIndex = 0
    End Sub

    Public Function Logical_form_load(ByVal pFlds() As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim vCount As Integer = pFlds.Count
        Dim vRow As Integer

        pOutReason = ""

        ' Rows.Add throws if pFlds is empty. It also needs a column, which the designer does not define.
        If Me.grdFileFields.ColumnCount = 0 Then
            Me.grdFileFields.ColumnCount = 1
        End If
        ' Rows are created first so the loop can address them by index; three names fill rows 0 to
        ' 2 of column 0.
        Me.grdFileFields.Rows.Add(vCount)

        For vRow = 0 To pFlds.Count - 1
            Me.grdFileFields(0, vRow).Value = pFlds(vRow)
        Next

        ' No path sets pOutReason, so it stays empty.
        Return True
    End Function


End Class
