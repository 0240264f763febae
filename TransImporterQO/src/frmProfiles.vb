Option Strict Off
Option Explicit On
''' <summary>
''' Picks the settings profile (*.Apf, as listed in the main form's cboProfiles) at start-up and
''' sets ProfileName; "No Profile" leaves it blank.
''' </summary>
Partial Public Class frmProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs on both show and hide, but only showing rebuilds the list. Each showing therefore
    ''' re-reads the main form's profiles and starts with Use disabled until a row is picked.
    ''' </summary>
    Private Sub frmProfiles_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lstProfiles.Items.Clear()
        cmdUse.Enabled = False
        lblMsg.Text = ""
        ' Entry 0 of cboProfiles is the blank "no profile" line.
        If aTransImporterM.FormMain IsNot Nothing Then
            ' With only the blank entry (Count 1) or no main form, the list stays empty. No
            ' Profile is then the only way out.
            For i As Integer = 1 To aTransImporterM.FormMain.cboProfiles.Items.Count - 1
                lstProfiles.Items.Add(aTransImporterM.FormMain.cboProfiles.Items(i).ToString)
            Next
        End If
    End Sub

    Private Sub UseSelected()
        ' Both callers check SelectedIndex >= 0 first, because SelectedItem is Nothing when no row
        ' is selected.
        CommonM.ProfileName = lstProfiles.SelectedItem.ToString
        ' Setting DialogResult closes a form shown with ShowDialog and returns OK to its caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdUse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUse.Click
        If lstProfiles.SelectedIndex >= 0 Then UseSelected()
    End Sub

    Private Sub lstProfiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProfiles.DoubleClick
        If lstProfiles.SelectedIndex >= 0 Then UseSelected()
    End Sub

    Private Sub lstProfiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProfiles.SelectedIndexChanged
        ' Use stays enabled only while a row is selected. Losing the selection disables it again.
        cmdUse.Enabled = lstProfiles.SelectedIndex >= 0
    End Sub

    Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
        ' ProfileName is cleared rather than left at an earlier value. Returning Cancel lets the
        ' caller tell this case apart from Use.
        CommonM.ProfileName = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
