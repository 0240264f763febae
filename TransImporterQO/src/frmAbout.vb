Option Strict Off
Option Explicit On
''' <summary>
''' Product, version, company and copyright from the assembly information.
''' </summary>
Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the title bar and labels from the assembly information, so the shown text follows the
    ''' project's assembly settings without editing the form.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With My.Application.Info
            Me.Text = "About " & .ProductName
            lblProduct.Text = .ProductName
            lblVersion.Text = "Version " & .Version.ToString
            lblCompany.Text = .CompanyName
            lblCopyRight.Text = .Copyright
            lblDescription.Text = .Description
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
