Option Strict Off
Option Explicit On
''' <summary>
''' Lists the item names loaded from the company; the one picked goes to PickReturnValue ("" when
''' cancelled), which the main form copies to the clipboard.
''' </summary>
Partial Public Class frmPickList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the last pick. The list itself is filled each time the form is shown, so items
    ''' loaded after this call are listed too. Always returns True.
    ''' </summary>
    Public Function Logical_Form_load(Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        aTransImporterM.PickReturnValue = ""
        Return True
    End Function

    Private Sub frmPickList_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lstPick.Items.Clear()
        cmdOK.Enabled = False
        If QBOAPIV3DT.QBAPIV3Cl.ItemXFNAR IsNot Nothing Then
            For Each S As String In QBOAPIV3DT.QBAPIV3Cl.ItemXFNAR
                If S <> "" Then lstPick.Items.Add(S)
            Next
        End If
        lblMsg.Text = "Items=" & lstPick.Items.Count
    End Sub

    Private Sub UseSelected()
        aTransImporterM.PickReturnValue = lstPick.SelectedItem.ToString
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If lstPick.SelectedIndex >= 0 Then UseSelected()
    End Sub

    Private Sub lstPick_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPick.DoubleClick
        If lstPick.SelectedIndex >= 0 Then UseSelected()
    End Sub

    Private Sub lstPick_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPick.SelectedIndexChanged
        cmdOK.Enabled = lstPick.SelectedIndex >= 0
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        aTransImporterM.PickReturnValue = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
