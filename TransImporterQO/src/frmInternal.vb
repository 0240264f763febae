Option Strict Off
Option Explicit On
''' <summary>
''' Internal settings and the per-import ("temp") transaction switches. The main form copies the
''' chosen transaction type into the optTemp* groups before each import (SetupOptTempFromOpts);
''' the internal settings (Tag set) are kept in the ini by ReadIni/SaveSettings.
''' </summary>
Partial Public Class frmInternal
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set once the ini has been read into the controls, so it is never read twice.
    ''' </summary>
    Private IniRead As Boolean

    ''' <summary>
    ''' _Chks_0 to _Chks_15 by index: (1) purchase order, (5) purchase order for this import,
    ''' (15) journal entry for this import.
    ''' </summary>
    Public Chks As System.Collections.Generic.List(Of CheckBox)

    Private Sub PopulateListOFs()
        CommonM.MakeCtlArray(Me._Chks_0, Chks, 15, Me)
    End Sub

    ''' <summary>
    ''' Initialises the form without showing it: registers its controls and reads the ini once.
    ''' It always returns True.
    ''' </summary>
    Public Function Logical_Form_Load() As Boolean
        If Not IniRead Then
            CommonM.CreateCtlCollection(Me, -3)
            CommonM.ReadIni(Me, True, True, Nothing, False)
            IniRead = True
        End If
        Return True
    End Function

    Private Sub frmInternal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Logical_Form_Load()
        lblMsg.Text = ""
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Saves all settings, as the other settings forms do, then hides for reuse.
        CommonM.iniChanged = True
        CommonM.SaveSettings(Nothing, False, "", "", True, True, 5, "")
        If txtDebugLevel.Text <> "" Then CommonM.DebugLevel = Val(txtDebugLevel.Text)
        HideDialog(Me)
    End Sub

    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        HideDialog(Me)
    End Sub

    Private Sub txtDebugLevel_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDebugLevel.Validating
        txtDebugLevel.Text = Trim(txtDebugLevel.Text)
        ' A blank keeps the current level.
        If txtDebugLevel.Text <> "" AndAlso Not IsNumeric(txtDebugLevel.Text) Then
            MsgBox("Invalid value - must be numeric or blank")
            eventArgs.Cancel = True
        End If
    End Sub
End Class
