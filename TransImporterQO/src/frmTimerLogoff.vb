' Counts down on each Timer1 tick and closes either when the count reaches zero or when Logoff is
' clicked, first setting qbCommonQBOV3.TimerIdleLogoff to -100 for a timeout or -200 for the
' button so the caller can tell them apart. Logical_Form_Load sets the starting count, which is 60
' by default.
#Region "Imports"
Option Explicit On

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Diagnostics.EventLog
#End Region ' Imports
Public Class frmTimerLogoff

#Region "NonFormVariables"
    Private TimerCntDown As Integer = 60
#End Region ' NonFormVariables

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TimerCntDown -= 1
        If TimerCntDown > 0 Then
            lblMsg.Text = "TransImporterQO will logoff from QuickBooks in " & TimerCntDown & " seconds"
        Else
            qbCommonQBOV3.TimerIdleLogoff = -100
            Close()
        End If
    End Sub

    Public Function Logical_Form_Load(Optional pCntDown As Integer = 60) As Boolean
        TimerCntDown = pCntDown
        Return True
    End Function

    Private Sub cmdLogoff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogoff.Click
        qbCommonQBOV3.TimerIdleLogoff = -200
        Close()
    End Sub

    Private Sub cmdKeepLoggedIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeepLoggedIn.Click
        ' Leaves TimerIdleLogoff untouched. The minutes setting times 60000 (for example, 2 gives
        ' 120000) only goes into this form's own counter.
        TimerCntDown = CInt(aTransImporterM.FormSettingsBase.nupQBLogoff.Value * 60000)
        Close()
    End Sub
End Class
