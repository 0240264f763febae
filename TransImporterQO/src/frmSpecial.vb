Option Strict Off
Option Explicit On
''' <summary>
''' Special switches kept for the session only (they are not saved in the ini). The form is never
''' shown by the program; the switches stay at their unchecked defaults unless set in code.
''' </summary>
Partial Public Class frmSpecial
    Inherits System.Windows.Forms.Form

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub

End Class
