Option Strict Off
Option Explicit On
''' <summary>
''' Notice of the maker's other offerings. Logical_Form_Load(pSeconds, pShow): with pShow the
''' caller shows it and Close is enabled after pSeconds; without, it shows itself and closes after
''' pSeconds.
''' </summary>
Partial Public Class frmFreeAds
    Inherits System.Windows.Forms.Form

    Private SecondsLeft As Integer
    Private AutoClose As Boolean

    Public Function Logical_Form_Load(ByVal pSeconds As Integer, ByVal pShow As Boolean) As Boolean
        With My.Application.Info
            lblProduct.Text = .ProductName & " " & .Version.ToString
            lblOffer.Text = "Other offerings from " & .CompanyName
            lblCopyRight.Text = .Copyright
        End With
        SecondsLeft = pSeconds
        AutoClose = Not pShow
        cmdClose.Enabled = pSeconds <= 0
        tmrClose.Enabled = pSeconds > 0
        If AutoClose Then Me.Show()
        Return True
    End Function

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        SecondsLeft -= 1
        If SecondsLeft > 0 Then Exit Sub
        tmrClose.Enabled = False
        cmdClose.Enabled = True
        If AutoClose Then Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        tmrClose.Enabled = False
        Me.Close()
    End Sub
End Class
