Option Strict Off
Option Explicit On
''' <summary>
''' FTP source of the input files: URL (folder), user, password (kept encoded in txtFTPPw, as
''' DoTxtPW_extra/DecodePSWD_extra do) and store name, all kept in the ini. DoCmdDownloadAll
''' downloads every file of the folder into the data folder and lists the file names.
''' </summary>
Partial Public Class frmFTPSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while the main form runs a download through DoCmdDownloadAll.
    ''' </summary>
    Public ReturnNow As Boolean
    ''' <summary>
    ''' Added to a downloaded file's name on the server when it is to be renamed; files with it are
    ''' not downloaded again.
    ''' </summary>
    Private Const DoneExt As String = ".imported"
    Private IniRead As Boolean
    Private PwEdited As Boolean
    Private PwEncoding As Boolean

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

    Private Function FtpRequest(ByVal pUri As String, ByVal pMethod As String, ByVal pCred As System.Net.NetworkCredential) As System.Net.FtpWebRequest
        Dim R As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(pUri), System.Net.FtpWebRequest)
        R.Method = pMethod
        R.Credentials = pCred
        R.UseBinary = True
        Return R
    End Function

    ''' <summary>
    ''' Downloads the files of the FTP folder into the data folder (the main form's file folder),
    ''' lists their names in lstFTPFileIn and renames or deletes them on the server as chosen.
    ''' False with the reason on failure.
    ''' </summary>
    Public Function DoCmdDownloadAll(Optional ByRef pOutReason As String = "") As Boolean
        Dim lBase As String = ""
        Dim lPw As String = ""
        Dim lDest As String
        Dim lNames As New System.Collections.Generic.List(Of String)
        Dim lRet As Boolean
        pOutReason = ""
        lstFTPFileIn.Items.Clear()
        Try
            lBase = Trim(txtFTPURL.Text)
            If lBase = "" Then
                pOutReason = "FTP URL has not been set"
                Exit Try
            End If
            If InStr(lBase, "://") = 0 Then lBase = "ftp://" & lBase
            lBase = CommonM.slashAddBack(lBase, "/")
            If txtFTPPw.Text <> "" Then lPw = CommonM.DecodePSWD_extra(txtFTPPw.Text, pOutReason)
            Dim lCred As New System.Net.NetworkCredential(Trim(txtFTPUser.Text), lPw)
            lDest = OSCommon.DataPath
            If aTransImporterM.FormMain IsNot Nothing AndAlso aTransImporterM.FormMain.filInput.Path <> "" Then lDest = aTransImporterM.FormMain.filInput.Path
            lDest = CommonM.SlashAdd(lDest, "\")
            lblMsg.Text = "Listing " & lBase
            lblMsg.Refresh()
            Using lResp As System.Net.WebResponse = FtpRequest(lBase, System.Net.WebRequestMethods.Ftp.ListDirectory, lCred).GetResponse()
                Using lRd As New System.IO.StreamReader(lResp.GetResponseStream())
                    Do While Not lRd.EndOfStream
                        Dim lName As String = Trim(lRd.ReadLine())
                        ' Some servers put the folder in front of each name.
                        If InStr(lName, "/") > 0 Then lName = Mid(lName, InStrRev(lName, "/") + 1)
                        If lName <> "" AndAlso lName <> "." AndAlso lName <> ".." AndAlso Not lName.EndsWith(DoneExt, StringComparison.OrdinalIgnoreCase) Then lNames.Add(lName)
                    Loop
                End Using
            End Using
            For Each lName As String In lNames
                Dim lUri As String = lBase & Uri.EscapeDataString(lName)
                lblMsg.Text = "Downloading " & lName
                lblMsg.Refresh()
                Try
                    Call New AaaTeXFTPClient.FTPClient(lBase, lCred.UserName, lPw, True).Download(Uri.EscapeDataString(lName), lDest & lName, True, Nothing)
                Catch ex As System.Net.WebException When TypeOf ex.Response Is System.Net.FtpWebResponse AndAlso CType(ex.Response, System.Net.FtpWebResponse).StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable
                    ' Not a file (e.g. a sub folder): skipped.
                    Continue For
                End Try
                lstFTPFileIn.Items.Add(lName)
                If optFTPDispDeleteFile.Checked Then
                    FtpRequest(lUri, System.Net.WebRequestMethods.Ftp.DeleteFile, lCred).GetResponse().Close()
                ElseIf optFTPDispRenameFile.Checked Then
                    Dim lRen As System.Net.FtpWebRequest = FtpRequest(lUri, System.Net.WebRequestMethods.Ftp.Rename, lCred)
                    lRen.RenameTo = lName & DoneExt
                    lRen.GetResponse().Close()
                End If
            Next
            pOutReason = lstFTPFileIn.Items.Count & " file(s) downloaded to " & lDest
            lRet = True
        Catch ex As Exception
            pOutReason = "FTP Download Err=" & ex.Message & " " & lBase
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
        End Try
        lblMsg.Text = pOutReason
        CommonM.fnDebug("Do Cmd Download All Exit " & lRet & ", Reason=" & pOutReason, 5, False, True, True)
        Return lRet
    End Function

    ''' <summary>
    ''' A password typed by the user is encoded in place once, so txtFTPPw always holds the encoded
    ''' form that is saved and decoded for the download.
    ''' </summary>
    Private Sub EncodePwIfEdited()
        If Not PwEdited Then Exit Sub
        PwEdited = False
        If txtFTPPw.Text = "" Then Exit Sub
        PwEncoding = True
        CommonM.DoTxtPW_extra()
        PwEncoding = False
    End Sub

    Private Sub txtFTPPw_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFTPPw.TextChanged
        If Not PwEncoding AndAlso txtFTPPw.Focused Then PwEdited = True
    End Sub

    Private Sub txtFTPPw_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFTPPw.Validated
        EncodePwIfEdited()
    End Sub

    Private Sub frmFTPSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Logical_Form_Load()
        lblMsg.Text = ""
    End Sub

    Private Sub cmdDownload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDownload.Click
        Dim lReason As String = ""
        If ReturnNow Then Exit Sub
        If CommonM.thisPV < 7 Then
            lblMsg.Text = "FTP download requires Gold Edition or Better"
            Exit Sub
        End If
        EncodePwIfEdited()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        cmdDownload.Enabled = False
        DoCmdDownloadAll(lReason)
        cmdDownload.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(lReason)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        EncodePwIfEdited()
        CommonM.iniChanged = True
        CommonM.SaveSettings(Nothing, False, "", "", True, True, 5, "")
        HideDialog(Me)
    End Sub

    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        EncodePwIfEdited()
        HideDialog(Me)
    End Sub
End Class
