Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ' Re-entry guards of chkDupOrdIgnoreIfSame (aj), chkFolderMonitoringActiveFTP (bd) and the Chks handler (DoingChks).
    Private aj As Boolean
    Private bd As Boolean
    Private DoingChks As Boolean
    ''' <summary>chkStepThru's back colour as an OLE value while it is shown red.</summary>
    Private intOriginalBackColorStep As Integer
    ''' <summary>Rows since the last progress message of the credit card rows.</summary>
    Private RowCntDoneSoFar As Short
    ''' <summary>The import status toolbar of the old form; only the last button clicked is kept.</summary>
    Private TlbStatusImport As New StatusToolbar

    Private Class StatusToolbar
        Public ButtonClick As Integer
    End Class

    ''' <summary>
    ''' Logs one added or changed record like CreditMemoFromIIFI.DoWriteLog, whose eight arguments it
    ''' takes, and gives any failure back in pOutReason.
    ''' </summary>
    Public Sub DoWriteLog(Optional ByVal pName As String = "", Optional ByVal pDate As String = "", Optional ByVal pAmt As String = "",
                          Optional ByVal pRefNo As String = "", Optional ByVal pType As String = "TRNS", Optional ByVal pID As String = "",
                          Optional ByVal pRetObj As Object = Nothing, Optional ByVal pAdded As String = "Added", Optional ByRef pOutReason As String = "")
        pOutReason = ""
        Try
            CreditMemoFromIIFI.DoWriteLog(pName, pDate, pAmt, pRefNo, pType, pID, pRetObj, pAdded)
        Catch ex As Exception
            pOutReason = "Do Write Log Err=" & Err.Number & " " & ex.Message
            fnDebug(pOutReason, 5, False, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' What an import needs before it reads the file: a connection to QuickBooks Online (opened, or
    ''' a data service in place). False with the reason, which ProcessInput logs and the main window
    ''' shows, when it is missing.
    ''' </summary>
    Public Function CheckRequirements(Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        If Not qbCommonQBOV3.QBOpened AndAlso qbCommonQBOV3.TheDataService Is Nothing Then
            pOutReason = "Not connected to QuickBooks Online, please connect first "
        Else
            ' The ticked lookup/replace tables are (re)read for each import.
            CheckRequirements = GetReplacementFiles(pOutReason)
        End If
        fnDebug("Check Requirements Exit " & CheckRequirements & " " & pOutReason, 5, False, True, True)
    End Function

    ''' <summary>
    ''' Adds a customer from the current row, or modifies the one given by pListID and pEditSequence
    ''' (or by cache index pCustNdx) when pDoMod is True; the customer twin of AddModTheVendor. The name
    ''' is pName, else TheName, else the Name or Contact column; pParent makes it a job "Parent:Name".
    ''' Returns True only when the whole Try block runs; pOutAddOrMod is "A" or "M", retB 2 means Stop;
    ''' pReportErr False leaves a blank name or key, or a failed add, unreported (pOutReason only).
    ''' </summary>
    Public Function AddModTheCustomer(Optional pDoMod As Boolean = False, Optional pListID As String = "", Optional pEditSequence As String = "",
                                      Optional pName As String = "", Optional ByRef pOutAddOrMod As String = "", Optional pReportErr As Boolean = True,
                                      Optional pParent As String = "", Optional pCustNdx As Integer = -44, Optional ByRef pOutReason As String = "") As Boolean
        Dim tPName As String = "", tContact As String = "", tCity As String = "", tState As String = "", tZip As String = "", tCountry As String = ""
        Dim tPTel As String = "", tPTel2 As String = "", tFax As String = "", tEMailAddr As String = "", tAcctNum As String = "", tTaxIDNum As String = ""
        Dim allfine As Boolean
        pOutReason = ""
        Try
            Call fnDebug("Add Mod The Customer Entered " & pName, 5, False, True, True)
            Call MakeAddrArray()
            tPName = pName
            If tPName = "" Then tPName = TheName
            If tPName = "" Then Call GetIfThereEither(tPName, cboColsNameEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If tPName = "" Then Call GetIfThereEither(tPName, cboColsContact1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If pParent = "" Then Call GetIfThereEither(pParent, cboColsParentEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If pParent <> "" AndAlso tPName <> "" AndAlso InStr(tPName, ":") = 0 Then tPName = pParent & ":" & tPName

            Call GetIfThereEither(qbCommonQBOV3.Terms, cboColsTermsEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tContact, cboColsContact1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCity, cboColsBCityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tState, cboColsBStateEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tZip, cboColsBPostalCodeEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tCountry, cboColsBCountryEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPTel, cboColsPhone1En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tPTel2, cboColsPhone2En, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tFax, cboColsFaxEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tEMailAddr, cboColsEmailEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tAcctNum, cboColsAcctNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            Call GetIfThereEither(tTaxIDNum, cboColsResaleNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

            If pDoMod = True Then pOutAddOrMod = "M" Else pOutAddOrMod = "A"
            If pDoMod Then
                If pListID = "" AndAlso pCustNdx >= 0 Then
                    pListID = QBOAPIV3DT.QBAPIV3Cl.CustomerIDAR(pCustNdx)
                    pEditSequence = QBOAPIV3DT.QBAPIV3Cl.CustomerSyncTokenAR(pCustNdx)
                End If
                Msg = ""
                ' Each blank value adds its own message, so one error lists every missing field.
                If pListID = "" Then Msg = "ListId is blank "
                If pEditSequence = "" Then Msg = Msg & "EditSequence is blank "
                If tPName = "" Then Msg = Msg & "Customer Name is blank "
                If Msg <> "" Then
                    Msg = Msg & ", row=" & InCntWorkingOn
                    pOutReason = Msg
                    If pReportErr Then Call DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    Exit Try
                End If
                allfine = qbCommonQBOV3.aQBCom.CustomerModSub(pListID, pEditSequence, tPName, tPTel, tEMailAddr, tPTel, "", tCity, tState, tZip, BAddrAR,
                    tCountry, tFax, "", tContact, tPTel2, qbCommonQBOV3.Terms, tAcctNum, tTaxIDNum, tTaxIDNum, pOutReason)
                If allfine = False Then Exit Try
                TheCountsAR(7) += 1
            Else
                If tPName = "" Then
                    Msg = "Customer Name is blank, row=" & InCntWorkingOn
                    pOutReason = Msg
                    If pReportErr Then Call DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    Exit Try
                End If
                ' A pending stop is consumed here: nothing is sent and retB 2 is returned.
                If bStop = True Then bStop = False : retB = 2 : Exit Try

                allfine = qbCommonQBOV3.aQBCom.CustomerAddSub(tPName, tPTel, tEMailAddr, tPTel, "", "", "",
                    Nothing, Nothing, tCity, tState, Nothing, tZip, BAddrAR, Nothing, tCountry,
                    Nothing, Nothing, tFax, "", tContact, Nothing, tPTel2, Nothing, False, False,
                    Nothing, Nothing, qbCommonQBOV3.Terms, Nothing, Nothing, Nothing, tAcctNum, "", "", "",
                    Date.MinValue, tTaxIDNum, tTaxIDNum, Nothing, "", "",
                    "", "", "", "", "", "", "", "", "",
                    Nothing, False, False, True, "", "", "", "", -49, "", pOutReason)
                If allfine = False Then
                    If pReportErr Then Call DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & tPName & vbTab & pOutReason, "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
                    Exit Try
                End If
                TheCountsAR(6) += 1
                Call DoWriteLog(tPName, "", "", "", "Customer", qbCommonQBOV3.ListID, Nothing, "Added", "")
                allfine = DoCustomFldsLists(qbCommonQBOV3.CustomerRet, pOutReason)
                If allfine = False AndAlso retB = 2 Then Exit Try
            End If
            AddModTheCustomer = True
        Catch ex As System.Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Add The Customer Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then Stop
            Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

        Call fnDebug("Add Mod the Customer Exit " & AddModTheCustomer & " " & pOutReason, 5, False, True, True)
    End Function

End Class
