Option Strict Off
Option Explicit On
''' <summary>
''' Picks one of the signed-in user's companies (Oauth2Profiles). OK sets
''' QBCompanySelectedFromForm to its name ("---NONE---" when none was selected); Cancel leaves it.
''' </summary>
Partial Public Class frmQBCompanyWhich
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the companies. False with the reason when the user has none.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        ' Earlier results are cleared first, so a reload shows only the current user's companies
        ' and Use starts disabled.
        pOutReason = ""
        lstCompanies.Items.Clear()
        lblMsg.Text = ""
        cmdUse.Enabled = False
        ' Nothing and an empty collection are treated alike. The reason names Oauth2user, which
        ' may itself be empty.
        If qbCommonOAuth2.Oauth2Profiles Is Nothing OrElse qbCommonOAuth2.Oauth2Profiles.Count = 0 Then
            pOutReason = "No companies found for user " & qbCommonOAuth2.Oauth2user
            Return False
        End If
        ' Rows keep the collection's order. Two profiles with the same CompanyName show as two
        ' identical rows, and only the name is passed on.
        For Each lProf As Oauth2Profile In qbCommonOAuth2.Oauth2Profiles
            lstCompanies.Items.Add(lProf.CompanyName)
        Next
        Return True
    End Function

    Private Sub UseSelected()
        ' cmdUse_Click calls this without checking the selection, so the marker covers the case
        ' where nothing is selected. DoConnect in frmQBConnectDist turns "---NONE---" back into an
        ' empty name before connecting.
        If lstCompanies.SelectedIndex < 0 Then
            qbCommonQBOV3.QBCompanySelectedFromForm = "---NONE---"
        Else
            qbCommonQBOV3.QBCompanySelectedFromForm = lstCompanies.SelectedItem.ToString
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdUse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUse.Click
        ' Unlike the double-click handler, this does no selection check; UseSelected handles the
        ' empty case itself.
        UseSelected()
    End Sub

    Private Sub lstCompanies_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCompanies.DoubleClick
        If lstCompanies.SelectedIndex >= 0 Then UseSelected()
    End Sub

    Private Sub lstCompanies_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCompanies.SelectedIndexChanged
        cmdUse.Enabled = lstCompanies.SelectedIndex >= 0
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' QBCompanySelectedFromForm is left as it was, so the caller still sees the earlier value.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
