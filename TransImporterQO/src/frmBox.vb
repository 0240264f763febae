Option Strict Off
Option Explicit On
''' <summary>
''' The program's own message box for BoxM.MyBox: text in lbl(0), title gTtle, buttons from gBtn
''' (captions may be replaced by gBoxAR), optional "don't ask again" box. The button pressed is
''' left in retB as a MsgBoxResult and the box state in bolDontAskAgain.
''' </summary>
Partial Public Class frmBox
    Inherits System.Windows.Forms.Form

    Public lbl As System.Collections.Generic.List(Of Label)
    Public cmd As System.Collections.Generic.List(Of Button)
    Private BtnResultAR(2) As MsgBoxResult

    ''' <summary>
    ''' Sets the box up from the BoxM globals. Always returns True.
    ''' </summary>
    Public Function Logical_Form_Load() As Boolean
        Dim lCaps() As String
        Dim lRes() As MsgBoxResult
        Select Case gBtn And 7
            Case MsgBoxStyle.OkCancel
                lCaps = {"OK", "Cancel"} : lRes = {MsgBoxResult.Ok, MsgBoxResult.Cancel}
            Case MsgBoxStyle.AbortRetryIgnore
                lCaps = {"Abort", "Retry", "Ignore"} : lRes = {MsgBoxResult.Abort, MsgBoxResult.Retry, MsgBoxResult.Ignore}
            Case MsgBoxStyle.YesNoCancel
                lCaps = {"Yes", "No", "Cancel"} : lRes = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
            Case MsgBoxStyle.YesNo
                lCaps = {"Yes", "No"} : lRes = {MsgBoxResult.Yes, MsgBoxResult.No}
            Case MsgBoxStyle.RetryCancel
                lCaps = {"Retry", "Cancel"} : lRes = {MsgBoxResult.Retry, MsgBoxResult.Cancel}
            Case Else
                lCaps = {"OK"} : lRes = {MsgBoxResult.Ok}
        End Select
        For i As Integer = 0 To cmd.Count - 1
            cmd(i).Visible = i <= UBound(lCaps)
            If i <= UBound(lCaps) Then
                cmd(i).Text = lCaps(i)
                BtnResultAR(i) = lRes(i)
                ' Captions given by the caller replace the standard ones.
                If BoxM.gBoxAR IsNot Nothing AndAlso i <= UBound(BoxM.gBoxAR) Then
                    If BoxM.gBoxAR(i) <> "" Then cmd(i).Text = BoxM.gBoxAR(i)
                End If
            End If
        Next
        Me.Text = gTtle
        lbl(0).Text = gLbl
        chkDontAskAgain.Visible = bolDoDontAskAgain
        chkDontAskAgain.Checked = False
        If gLft > 0 OrElse gTp > 0 Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New System.Drawing.Point(gLft, gTp)
        End If
        CommonM.retB = 0
        Return True
    End Function

    Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmd_0.Click, _cmd_1.Click, _cmd_2.Click
        CommonM.retB = BtnResultAR(cmd.IndexOf(CType(eventSender, Button)))
        bolDontAskAgain = chkDontAskAgain.Checked
        Me.Close()
    End Sub
End Class
