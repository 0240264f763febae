Option Strict Off
Option Explicit On
''' <summary>
''' Lists the sample input files (Sample*.*) shipped in the program's folder and loads the ones picked into the
''' folder of the main window's file list.
''' </summary>
Partial Public Class frmLoadSamples
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every show, so the list is rebuilt from the folder each time the form appears;
    ''' hiding the form does nothing.
    ''' </summary>
    Private Sub frmLoadSamples_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lstSamples.Items.Clear()
        Try
            If OSCommon.LorveTorProductProgramFiles <> "" AndAlso System.IO.Directory.Exists(OSCommon.LorveTorProductProgramFiles) Then
                For Each F As String In System.IO.Directory.GetFiles(OSCommon.LorveTorProductProgramFiles, "Sample*.*")
                    lstSamples.Items.Add(System.IO.Path.GetFileName(F))
                Next
            End If
        Catch ex As Exception
            ' An error here is only logged, so whatever names were added before it stay listed and
            ' the message below reflects only that count.
            CommonM.fnDebug("Load Samples Err=" & ex.Message, 5, False, True, True)
        End Try
        If lstSamples.Items.Count = 0 Then
            lblMsg.Text = "No sample files (Sample*.*) were found in " & OSCommon.LorveTorProductProgramFiles
        Else
            lblMsg.Text = "Sample files in " & OSCommon.LorveTorProductProgramFiles & vbCrLf & "Pick the samples and click Load to bring them to the file list of the main window"
        End If
    End Sub

    Private Sub cmdLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoad.Click
        If lstSamples.SelectedItems.Count = 0 Then
            lblMsg.Text = "No samples were picked. Pick the samples to load, then click Load"
            Exit Sub
        End If
        ' The trailing backslash lets each picked file name be appended directly to form the
        ' destination path.
        Dim lDest As String = CommonM.SlashAdd(aTransImporterM.FormMain.filInput.Path, "\")
        Try
            For Each F As String In lstSamples.SelectedItems
                ' Overwrite is True, so a file of the same name already in the destination is
                ' replaced. If a copy fails, the copies before it stay and the form remains open
                ' with the error shown.
                System.IO.File.Copy(OSCommon.LorveTorProductProgramFiles & F, lDest & F, True)
            Next
        Catch ex As Exception
            lblMsg.Text = "Load Samples Err=" & ex.Message
            Exit Sub
        End Try
        ' Refreshes the main window's file list so the copied samples appear there.
        aTransImporterM.FormMain.filInput.Refresh()
        aTransImporterM.FormMain.lblMsg.Text = "Samples loaded to " & lDest
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
