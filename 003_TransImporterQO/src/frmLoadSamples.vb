Option Strict Off
Option Explicit On
''' <summary>
''' Lists the sample input files (Sample*.*) found in the samples folder.
''' </summary>
Partial Public Class frmLoadSamples
    Inherits System.Windows.Forms.Form

    Private Sub frmLoadSamples_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lstSamples.Items.Clear()
        Try
            If CommonM.SamplePath <> "" AndAlso System.IO.Directory.Exists(CommonM.SamplePath) Then
                For Each F As String In System.IO.Directory.GetFiles(CommonM.SamplePath, "Sample*.*")
                    lstSamples.Items.Add(System.IO.Path.GetFileName(F))
                Next
            End If
        Catch ex As Exception
            CommonM.fnDebug("Load Samples Err=" & ex.Message, 5, False, True, True)
        End Try
        If lstSamples.Items.Count = 0 Then
            lblMsg.Text = "No sample files (Sample*.*) were found in " & CommonM.SamplePath
        Else
            lblMsg.Text = "Sample files in " & CommonM.SamplePath & vbCrLf & "Use the file pattern Sample*.* on the main window to select them"
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
