Imports Microsoft.VisualBasic.FileIO
Imports TransImporterQO.CommonM
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports System.Web.HttpUtility

Partial Friend Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns True when the tax rate is added or already exists. An empty name returns False with
    ''' a reason. An error caught by err1 also returns False, because the function value is never
    ''' set on that path.
    ''' </summary>
    Function PreAddModTheTaxRate(pName As String, pTaxRate As String, pTaxAgency As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim retn As Integer
        Dim ret As Object
        Dim settingsForm = FormSettings

        On Error GoTo err1
        ' Fills PriceStr and CostStr from row columns 2 and 3 before the tax rate is handled, so
        ' later code has the current row's values.
        GetIfThereEither(PriceStr, 2, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        GetIfThereEither(CostStr, 3, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")

        If pName = "" Then
            pOutReason = "TaxRate Name is blank "
            GoTo lx1
        End If
        Desc = GetDesc(0, True, "")
        ' A negative index means no cached tax rate matches pName, so it is added. Otherwise the
        ' existing one is selected and left unchanged.
        retn = QBOAPIV3DT.QBAPIV3Cl.GetTaxRateNdx(pName, True, pOutReason)
        If retn < 0 Then
            PreAddModTheTaxRate = PreAddTheTaxRate(pName, pTaxRate, pTaxAgency, "", "", Nothing, "")
        Else
            ' Called again with False to store the index in ThisTaxRateNdx without reporting into
            ' pOutReason.
            QBOAPIV3DT.QBAPIV3Cl.ThisTaxRateNdx = QBOAPIV3DT.QBAPIV3Cl.GetTaxRateNdx(pName, False, "")
            ' A tax rate has no change call, so one already there is kept as it is.
            PreAddModTheTaxRate = True
            GoTo lx1
            If PreAddModTheTaxRate Then
                TheCountsAR(23) += 1
                If PreAddModTheTaxRate Then ListID = Response.Detail.ID
                DoWriteLog("", "", "", "", "TaxRate", ListID, Response.Detail, " Changed", "")
            End If

            If PreAddModTheTaxRate Then
                ret = Response.Detail
                If Not DoCustomFldsLists(ret, pOutReason) Then retn = retn
            Else
                'something went wrong
                GoTo lx
            End If
        End If
        GoTo lx1
lx:
        ' Builds the reason text ahead of the earlier reason, including the row number, so the
        ' dialog and the error log line show which input row failed.
        pOutReason = "Failed to Add / modifify the TaxRate " & pName & " on row=" & InCntWorkingOn & vbCrLf & vbCrLf & pOutReason
        DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & pName & vbTab & Replace(pOutReason, vbCrLf, " "), "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
lx1:
        fnDebug("Pre Add Mod the TaxRate Exit " & PreAddModTheTaxRate & " " & pOutReason & " TaxRate=" & pName, 5, False, True, True)
        Exit Function
err1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Pre Add Mod TaxRate err=" & Ern & " " & Erd & " " & WhereAT
        ' When MyTesting is set, execution breaks into the debugger, and Resume retries the
        ' failing statement. Otherwise the error is reported and control goes to the exit trace.
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturnStd(Msg, ErrorToString(), "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume lx1
    End Function
    '***************************************************************************************
    Function PreAddTheTaxRate(ByRef pName As String, pTaxRate As String, pTaxAgency As String, Optional ByRef pOutInTaxAgencyId As String = "", Optional ByRef pFrom As String = "", Optional ByRef pOutRetObj As Intuit.Ipp.Data.TaxRate = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim Dt As String

        Dt = ""
        pOutReason = ""
        pOutRetObj = Nothing
        Dim settingsForm = FormSettings

        On Error GoTo err1
        Dim ty As String

        ty = pName
        fnDebug("Pre Add the TaxRate TaxRate=" & ty & "/" & pTaxRate & "/" & pTaxAgency, 5, False, True, True)
        If ty = "" Then
            pOutReason = "TaxRate Blank"
            GoTo lx
        End If
        ListID = ""
        EditSequence = ""
        fnDebug("Add the TaxRate Entered ", 5, False, True, True)
        ' The rate passed on is read from the column selected in cboColsLineAmtEn, not taken from
        ' pTaxRate.
        GetIfThereEither(Dt, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        PreAddTheTaxRate = AddTheTaxRate(ty, Dt, pTaxAgency, "", Nothing, pOutReason)
        ' A retB of 7 matches MsgBoxResult.No. In that case a failed add is reported as success so
        ' the caller continues.
        If Not PreAddTheTaxRate AndAlso retB = 7 Then
            PreAddTheTaxRate = True
            GoTo lx
        End If
lx:
        fnDebug("Pre add the TaxRate Exit " & PreAddTheTaxRate & " " & pOutReason, 5, False, True, True)
        Exit Function
err1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Pre Add The mTaxRate err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturnStd(Msg, "ERROR", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, 1, False, Nothing)
        Resume lx
    End Function
    '////////////////////////////// Add/Mod the TaxRate  /////////////////////////////
    Function AddTheTaxRate(ByRef pTaxRate As String, pRate As String, pAgency As String, Optional pDesc As String = "", Optional ByRef pOutObj As Intuit.Ipp.Data.TaxRate = Nothing, Optional ByRef pOutReason As String = "") As Boolean

        Dim ret As Intuit.Ipp.Data.TaxRate
        Dim result As Boolean
        Dim ErrorMessage As String = ""
        Dim myMsg As String = ""
        Dim MyNewId As String = ""
        Dim yy As String
        Dim n As Integer

        fnDebug("Pre Add The TaxRate/Type/pTaxCode/Taxable " & pTaxRate & "/" & pTaxRate & "/" & pRate, 5, False, True, True)
        yy = pTaxRate

        On Error GoTo err1
        AddTheTaxRate = False
        pOutObj = Nothing

        GetIfThereEither(VendorName, cboColsVendorEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        ' The trademark sign is replaced with a space in Desc before Desc is sent with the add
        ' call.
        Desc = Replace(Desc, "™", " ")
        Dim custnameid As String

        custnameid = ""
        GetIfThereEither(custnameid, cboColsLineAmtEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        result = QBOAPIV3DT.QBAPIV3Cl.QBAPITaxRateAddSub(pTaxRate, custnameid, myMsg, ErrorMessage, Desc, ret, MyNewId, "", False, pOutReason)
        ' A retB of 2 matches MsgBoxResult.Cancel. On that path the function skips logging and
        ' returns False.
        If Not result AndAlso retB = 2 Then GoTo lx
        If result Then
            MyNewId = ""
            If pOutObj IsNot Nothing Then
                MyNewId = pOutObj.Id
            Else
                lblMsg.Text = "Do The TaxRate Add - pOutObj is nothing " & pTaxRate
                fnDebug(lblMsg.Text, 5, False, True, True)
            End If
            If ret IsNot Nothing Then
                ListID = ret.Id
                EditSequence = ret.SyncToken
                ' Result becomes whether the cache insert succeeded, so a successful add whose
                ' cache insert fails returns False.
                result = QBOAPIV3DT.QBAPIV3Cl.AddTaxRateToArray(ret, True, True, -3, pOutReason)
            Else
                n = n
            End If
            DoWriteLog(yy, "", "", "", "TaxRate", ListID, Nothing, "Added", "")
        End If
lx:
        fnDebug("Add the TaxRate Exit " & result & " " & pOutReason & " TaxRate=" & pTaxRate, 5, False, True, True)
        Return result
err1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Pre Add The TaxRate Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturnStdCancel(Msg, ErrorToString(), "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
        ' After a Cancel answer the status label shows the stop. The function then ends with its
        ' default value of False.
        If retB = 2 Then
            lblMsg.Text = "Operation Stopped(5359)"
        End If
    End Function


    ''' <summary>
    ''' Leaves "Service" as the only choice in the inventory item type list and always returns True.
    ''' </summary>
    Function SetUp4QB() As Boolean
        FormMain.cboInvItemType.Items.Clear()
        FormMain.cboInvItemType.Items.Add("Service")
        Return True
    End Function
End Class
