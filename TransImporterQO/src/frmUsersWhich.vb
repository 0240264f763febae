' Lets the user pick a saved QuickBooks OAuth2 user from a list filled from
' qbCommonOAuth2.Oauth2userLO, and returns the choice through qbCommonOAuth2.Oauth2user and the
' dialog result. Delete removes the selected entry from that shared list and through Deleteuser,
' then rebuilds the list box. While the timer runs, it keeps re-activating this window, and
' closing clears any choice that contains three tabs in a row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic

Partial Public Class frmUsersWhich
    Inherits System.Windows.Forms.Form


#Region "Click Events"

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it. With nothing selected, Oauth2user becomes
    ''' Nothing.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        qbCommonOAuth2.Oauth2user = lstUsers.SelectedItem
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub lstUsers_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstUsers.DoubleClick
        retB = 0
        qbCommonOAuth2.Oauth2user = lstUsers.SelectedItem
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        ' Only Yes calls CloseEnd. No leaves the dialog open with its selection unchanged.
        retB = MsgBox("Are your sure you want to Terminate the program?", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.Yes Then
            CloseEnd()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Other Form"
    Private Sub frmUsersWhich_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblCopyRight.Text = My.Application.Info.Copyright
        CreateCtlCollection(Me, -3)
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)

        lstUsers.Items.Clear()
        For Each E As String In qbCommonOAuth2.Oauth2userLO
            lstUsers.Items.Add(E)
        Next

        ' Delete turns this timer off, and nothing in this form turns it back on.
        Timer1.Enabled = True
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim user As String = lstUsers.SelectedItem
        Dim msg = ""
        retB = 0
        Timer1.Enabled = False
        Dim Okp = False
        ' In VB, Nothing compares equal to "", so having no selection also skips the delete.
        If user <> "" Then
            retB = MsgBox("Are you sure you want to delete QuickBooks User (" + user + ") from the list", MsgBoxStyle.YesNo)
            If retB = vbYes Then
                ' Removes by list box index, which matches the shared list because the box was
                ' filled from it in the same order. This must run before the box is cleared.
                qbCommonOAuth2.Oauth2userLO.RemoveAt(lstUsers.SelectedIndex)
                ' Clears any earlier choice, since it may name the user just deleted.
                qbCommonOAuth2.Oauth2user = ""
                fnDebug("cmd Delete user file", 5, False, True, True)
                Okp = qbCommonOAuth2.Deleteuser(user, "")
                lstUsers.Items.Clear()
                For Each remaining As String In qbCommonOAuth2.Oauth2userLO
                    lstUsers.Items.Add(remaining)
                Next
            End If
        End If
        ' Okp stays False when the user declines or nothing is selected.
        fnDebug("frm User Which Delete Click Exit " & Okp & " " & msg & " user=" & user & " Resp=" & retB, 5, False, True, True)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' AppActivate throws when no window has this title. The error is swallowed so the
            ' timer keeps firing.
            AppActivate(Me.Text)
        Catch ex As Exception
            iNop = iNop
        End Try
    End Sub

    Private Sub frmUsersWhich_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including Okay and double-click, so a choice with three consecutive
        ' tabs is never handed back.
        If qbCommonOAuth2.Oauth2user IsNot Nothing AndAlso qbCommonOAuth2.Oauth2user.Contains(vbTab + vbTab + vbTab) Then
            qbCommonOAuth2.Oauth2user = ""
        End If
    End Sub

    Private Sub lstUsers_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstUsers.SelectedIndexChanged
        ' The first selection highlights Okay and enables it.
        cmdClose.BackColor = System.Drawing.Color.Lime
        cmdClose.Enabled = True
    End Sub
#End Region

End Class
