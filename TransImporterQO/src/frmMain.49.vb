' Part of the main form: it turns the current import row into a vendor record, then adds it or
' updates it, switches the user controls on or off around a run, and restores the widths of the
' special account combo boxes. AddModTheVendor reads each vendor field from the row by column
' header through GetIfThereEither. It then passes the values to VendorAddSub or VendorModSub on
' qbCommonQBOV3.aQBCom and updates the shared TheCountsAR counters and the log. State is shared
' through qbCommonQBOV3 (Terms, VendorRet, VendorName, ListID), bStop/retB and InCntWorkingOn, so
' the row has to be loaded before the vendor routine is called.
Imports System.Management
Imports System.Web
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.QueryFilter
Imports System.Windows.Forms
Imports Intuit.Ipp.Exception
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports TransImporterQO.gMod
Imports TransImporterQO.CommonM
Imports TransImporterQO.modJson
Imports TransImporterQO.TaxesM
Imports TransImporterQO.ModReadJeson
Imports TransImporterQO.ModReadQBOJason
Imports TransImporterQO.validateJson
Imports TransImporterQO.EmailM
Imports TransImporterQO.SFTPFTPM
Imports TransImporterQO.ErrorHandling

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Control Arrays"
#End Region

    ''' <summary>
    ''' Returns True only when the Try block runs to its end, so any Exit Try or caught exception
    ''' leaves it False. pOutReason carries the failure text back to the caller.
    ''' </summary>
    Public Function AddModTheVendor(Optional pDoMod As Boolean = False, Optional pListID As String = "", Optional pEditSequence As String = "", Optional pName As String = "", Optional ByRef pOutAddOrMod As String = "", Optional pReportErr As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean 'Returns true if completed w/o error. 
        Dim tPName As String, tAddress1 As String, tCity As String, tState As String, tZip As String, tCountry As String, tPTel As String, tPTel2 As String
        Dim tFax As String, tEMailAddr As String, tBankAcct As String, tCrLimit As String, tPayMeth As String, tTaxIDNum As String, tAcctNum As String, tNote As String, tCustField1 As String
        Dim tcustField3 As String, tcustField4 As String, tcustField5 As String
        Dim tcustField2 As String = ""
        pOutReason = ""
        Try
            Call fnDebug("Add Mod The Vendor Entered " & pName, 5, False, True, True)
            Call MakeAddrArray()
            If pName <> "" Then tPName = pName
            ' The name comes from the first non-blank of three sources: pName, then the vendor
            ' name column, then the business contact column.
            If tPName = "" Then Call GetIfThereEither(tPName, ColHeadNameEnum.colVendorName, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "") 'But of course the column header for vendor name must be deducible.
            If tPName = "" Then Call GetIfThereEither(tPName, ColHeadNameEnum.colBusContact, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            ' Terms is written straight into the shared qbCommonQBOV3.Terms instead of a local,
            ' and that same shared value is later passed to both the add call and the mod call.
            Call GetIfThereEither(qbCommonQBOV3.Terms, ColHeadNameEnum.colTerms, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tAddress1, ColHeadNameEnum.colAddress1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCity, ColHeadNameEnum.colCity, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tState, ColHeadNameEnum.colState, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tZip, ColHeadNameEnum.colZip, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCountry, ColHeadNameEnum.colCountry, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tFax, ColHeadNameEnum.colFax, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPTel, ColHeadNameEnum.colPhone1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPTel2, ColHeadNameEnum.colPhone2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tEMailAddr, ColHeadNameEnum.colEMail, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCrLimit, ColHeadNameEnum.colCrLimit, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPayMeth, ColHeadNameEnum.colPayMeth, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tTaxIDNum, ColHeadNameEnum.colTaxID, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tNote, ColHeadNameEnum.colNote, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCustField1, ColHeadNameEnum.colCustField1, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tcustField2, ColHeadNameEnum.colCustField2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tcustField3, ColHeadNameEnum.colCustField3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tcustField4, ColHeadNameEnum.colCustField2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tcustField5, ColHeadNameEnum.colCustField5, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPTel2, ColHeadNameEnum.colPhone2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            Dim allfine As Boolean
            ' The action letter is set before any service call, so the caller gets "M" or "A" even
            ' when the call fails.
            If pDoMod = True Then pOutAddOrMod = "M" Else pOutAddOrMod = "A"
            Dim theAddOrModVendErr As String = ""
            If pDoMod = True Then
                ' The condition 1 = 0 is constant False, so a mod request always goes through the
                ' Else branch below.
                If 1 = 0 Then 'Vendor mod is skipped because of limitations and weird results. SAVE part will CrUPD which is easier and faster and works better.
                Else
                    Msg = ""
                    ' The blank-field messages are joined together. For example, a blank ListID
                    ' and a blank EditSequence on row 12 give "ListId is blank EditSequence is
                    ' blank , row=12".
                    If pListID = "" Then Msg = "ListId is blank "
                    If pEditSequence = "" Then Msg = Msg & "EditSequence is blank "
                    If tPName = "" Then Msg = Msg & "Vendor Name is blank " 'This shouldn't happen.
                    If Msg <> "" Then
                        Msg = Msg & ", row=" & InCntWorkingOn
                        pOutReason = Msg
                        ' After the error is reported, allfine keeps its default of False, so the
                        ' check below leaves the Try and the function returns False.
                        Call DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    Else
                        ' The mod call passes Nothing where the add call passes
                        ' qbCommonQBOV3.VendorRet, and no custom-field list step follows a mod.
                        allfine = qbCommonQBOV3.aQBCom.VendorModSub(pListID, pEditSequence, tPName, tTaxIDNum, tPayMeth, tNote, tCrLimit, "", tcustField2, tCustField1, Nothing, Nothing,
                                                               tAddress1, tCity, Nothing, Nothing, tState, BAddrAR, tZip, Nothing, Nothing, tBankAcct, tAcctNum, Nothing, Nothing, Nothing,
                                                               False, Nothing, Nothing, qbCommonQBOV3.Terms, Nothing, Nothing, tPTel, tEMailAddr, "", Date.MinValue, tcustField3, "", tPTel2,
                                                               Nothing, theAddOrModVendErr, "", Nothing, "", "", tCountry, tcustField5, False, pOutReason)
                    End If
                    If allfine = False Then Exit Try
                    ' The mod counter goes up only after VendorModSub reports success.
                    TheCountsAR(CountsAREnu.modCnt) += 1                          ' Commented back in 3-7-2018 since we are only doing a Mod if they mod the vendor with this import.
                End If

            Else
                ' A blank Terms value falls back to the text of the second terms combo box,
                ' cboTerms(1), and this fallback applies only on an add.
                If qbCommonQBOV3.Terms = "" Then qbCommonQBOV3.Terms = cboTerms(1).Text
                ' A pending stop request is used up here: bStop is reset, retB is set to 2, and
                ' the function returns False before anything is added.
                If bStop = True Then bStop = False : retB = 2 : Exit Try

                allfine = qbCommonQBOV3.aQBCom.VendorAddSub(tPName, tTaxIDNum, tPayMeth, tNote, tCrLimit, "", tcustField4, tCustField1, Nothing, Nothing,
                                                        tAddress1, tCity, Nothing, Nothing, tState, BAddrAR, tZip, Nothing, Nothing, tBankAcct, tAcctNum, Nothing, Nothing, Nothing,
                                                        False, Nothing, Nothing, qbCommonQBOV3.Terms, Nothing, Nothing, tPTel, tEMailAddr, "", Date.MinValue, tcustField3, "", tPTel2,
                                                        qbCommonQBOV3.VendorRet, theAddOrModVendErr, "", Nothing, UseCustTaxCode, UseCustTaxItem, tCountry, tcustField5, pReportErr, pOutReason)
                If allfine = False Then Exit Try
                ' The add counter and the log entry come only after VendorAddSub succeeds. The log
                ' uses the name and ListID from qbCommonQBOV3.
                TheCountsAR(CountsAREnu.addCnt) += 1
                Call DoWriteLog(qbCommonQBOV3.VendorName, "", "", "", "Vendor", qbCommonQBOV3.ListID, Nothing, "Added", "")
                ' DoCustomFldsLists works on the VendorRet that VendorAddSub just filled, so it
                ' must run after the add.
                allfine = DoCustomFldsLists(qbCommonQBOV3.VendorRet, pOutReason)
                ' A custom-field failure aborts only when retB is 2. In any other case the vendor
                ' still counts as added and the function returns True.
                If allfine = False AndAlso retB = 2 Then Exit Try

            End If
            AddModTheVendor = True
        Catch ex As System.Exception
            ' Ern and Erd are filled from the exception. pOutReason adds the inner exception
            ' message when there is one, then the reason is shown with a Yes/No prompt and the
            ' function returns False.
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Add The Vendor Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        ' This runs on every path, success or failure, and logs the result along with the reason.
        Call fnDebug("Add Mod the Vendor Exit " & AddModTheVendor & " " & pOutReason, 5, False, True, True)
    End Function


    ''' <summary>
    ''' True enables the controls and restores the normal cursor, and False disables them and shows
    ''' the wait cursor. On Error Resume Next lets the remaining controls update even if one of them
    ''' fails.
    ''' </summary>
    Public Function SetCtls(ByRef pTF As Object) As Boolean
        'Purpose: Turn the user controls on or off.
        '~~
        '~~  frmMain calls here.
        '~~
        'W/I Called by frmMain
        'w/I Calls none
        '~~
        On Error Resume Next
        cmdGo.Enabled = pTF
        filInput.Enabled = pTF
        cmdSaveSettings.Enabled = pTF
        cmdClose.Enabled = pTF
        With frmFTPSettings
            ' The FTP download button changes only when the URL, user and password are all filled
            ' in. Otherwise its enabled state is left as it was.
            If .txtFTPURL.Text <> "" AndAlso .txtFTPUser.Text <> "" AndAlso .txtFTPPw.Text <> "" Then cmdFTPDownloadAndImport.Enabled = pTF
        End With
        ' In this single-line If, the statement after the colon belongs to the Else part, so the
        ' wait cursor is set only when pTF is False.
        If pTF Then System.Windows.Forms.Cursor.Current = Cursors.Default Else : System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'Trying to add Busy Cursor frmMain.vb 12-5-2017
    End Function

    ''' <summary>
    ''' Item data at index 0 of each combo box holds a width to restore. Only positive values are
    ''' applied, so 250 sets the width to 250 and 0 leaves the width unchanged. Both account combo
    ''' arrays are processed the same way.
    ''' </summary>
    Public Function ResetCBOAccnt()
        On Error Resume Next
        For Each CBO In cboSpecAccnt1
            If GetItemData(CBO, 0) > 0 Then
                CBO.Width = GetItemData(CBO, 0)
            End If
        Next
        For Each CBO In cboSpecAccnt2
            If GetItemData(CBO, 0) > 0 Then
                CBO.Width = GetItemData(CBO, 0)
            End If
        Next
    End Function


End Class
