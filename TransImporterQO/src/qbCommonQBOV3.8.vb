' Resolves the entity name on an import row to a QuickBooks Online customer or vendor, and creates
' a payee (vendor, employee or customer) when a transaction names one that is not yet defined.
' DoListLookUpEntityName reads the name from the row's entity column and picks customer or vendor
' from the record type or, for journal rows, from the type of the account at ThisAccntNdx. It then
' searches for the name and optionally adds it. AddThePayee picks the payee kind from the settings
' form and, for vendors on a check, hands off to VendorAddFromCheckSub, which copies the check's
' remit-to address into the shared BAddrAR array before calling VendorAddSub. Much state passes
' through module-level globals such as ThisCustomerNdx, ThisVendorNdx, CheckAdd, VendorRet,
' EmployeeRet, CustomerRet and retB, and AddThePayee reads the Id from the Ret objects right after
' each add.
Imports System.Text.RegularExpressions
Imports QBOAPIV3DT.QBAPIV3Cl
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports System.Management
Imports RestSharp
Imports Newtonsoft.Json

Partial Module qbCommonQBOV3


    ''' <summary>
    ''' Returns True when the row has no entity name, when the record type needs no lookup, or when
    ''' the customer or vendor is found or added. Returns False when it is missing and not added,
    ''' when adding fails, or when an exception is caught. pOutType is set only when a customer or
    ''' vendor search is made.
    ''' </summary>
    Private Function DoListLookUpEntityName(ByVal pRecType As String, Optional ByRef pOutType As String = "",
                                            Optional pAddIfNotDefined As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean

        DoListLookUpEntityName = False
        Dim aName, aID, aCustLookUpReason, aVendLookUpReason As String
        Dim BR As Boolean
        pOutReason = ""
        aName = ""

        Try

            ' The name comes from the column selected by cboColsLineEntityEn; an empty result
            ' means the row names no entity, so there is nothing to resolve and the function
            ' succeeds.
            GetIfThereEither(aName, cboColsLineEntityEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
            If aName = "" Then
                DoListLookUpEntityName = True
                GoTo BustOut
            End If
            Dim aEntity As String = ""
            ' Journal rows decide by the type of the current account at ThisAccntNdx. With no
            ' current account (index -1) or any other account type, aEntity stays empty, and
            ' control falls through to AllDone and returns True without a lookup.
            If pRecType.StartsWith("J") Then
                If ThisAccntNdx > -1 Then
                    If QBOAPIV3DT.QBAPIV3Cl.AccountTypeAR(ThisAccntNdx) = CType(1, AccountTypeEnum) Then
                        aEntity = "C"
                    ElseIf QBOAPIV3DT.QBAPIV3Cl.AccountTypeAR(ThisAccntNdx) = CType(5, AccountTypeEnum) Then
                        aEntity = "V"
                    End If
                End If
            ElseIf pRecType.StartsWith(qbCommonQBOV3.Bill) OrElse pRecType.StartsWith("VENDOR") Then
                aEntity = "C"
            End If
            If aEntity = "C" Then
                'THIS IS a Customer do look up
                pOutType = "Customer"
                'LOOKUP BY Name for now
                ThisCustomerNdx = GetCustomerNdx(aName, True, False, "", True, "", "", Nothing, "", "", False, "", False, aCustLookUpReason)
                ' A non-negative index means the customer exists, and AllDone sets the True
                ' result.
                If ThisCustomerNdx >= 0 Then GoTo AllDone
                'ONLY, Do add if its the option, not for tests
                If pAddIfNotDefined = True AndAlso FormMain.lstOptSettings.GetItemChecked(19) = False Then
                    ' Reached only when pAddIfNotDefined is True and item 19 of lstOptSettings is
                    ' unchecked; otherwise nothing is added and the result stays False.
                    BR = FormMain.AddModTheCustomer(False, "", "", aName, aID, True, "", ThisCustomerNdx, pOutReason)
                    If BR = False Then
                        pOutReason = "Failed To add Customer " & aName & pOutReason
                        DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf & "Yes, To Continue AFTER you add the vendor To QuickBooks yourself, No To Terminate, Cancel To abort import" _
                                       , MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                        ' retB holds the prompt answer. A value of 2 jumps straight to BustOut,
                        ' and any other answer reaches BustOut through the GoTo after this block,
                        ' so a failed add always returns False.
                        If retB = 2 Then GoTo BustOut
                    Else
                        DoListLookUpEntityName = True
                    End If
                End If
                ' Every customer outcome except a found match exits here, skipping AllDone, so the
                ' result is True only when the add succeeded.
                GoTo BustOut
            ElseIf aEntity = "V" Then
                pOutType = "Vendor"
                'We are looking for a vendor, lets see if its defined
                QBOAPIV3DT.QBAPIV3Cl.ThisVendorNdx = GetVendorNdx(aName, False, True, "", "", Nothing, "", "", aVendLookUpReason)
                ' The index is left in the shared QBAPIV3Cl.ThisVendorNdx, and a negative value
                ' means no vendor matched the name.
                If QBOAPIV3DT.QBAPIV3Cl.ThisVendorNdx >= 0 Then
                    'FOUND, no need to add
                    DoListLookUpEntityName = True
                Else
                    ' Item 24 of lstOptSettings gates vendors as item 19 gates customers: when it
                    ' is checked, or when pAddIfNotDefined is False, a missing vendor is not added
                    ' and the result stays False.
                    If pAddIfNotDefined AndAlso FormMain.lstOptSettings.GetItemChecked(24) = False Then
                        'no match ThisVendorNdx
                        BR = aQBCom.VendorAddSub(aName, Nothing, Nothing, Nothing, "", "", "",
                                                 Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                 Nothing,
                                                 Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                 False,
                                                 Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                 "", Date.MinValue, "", "", "", Nothing, "", "", Nothing, "", "", "", Nothing, False, pOutReason)
                        If BR = False Then
                            pOutReason = "Failed To add Vendor " & aName & pOutReason
                            DoErrorsNoReturnStdCancel(pOutReason, "ERROR", vbCrLf & "Yes, To Continue AFTER you add the vendor To QuickBooks yourself, No To Terminate, Cancel To abort import" _
                                           , MsgBoxStyle.YesNoCancel, 7, False, False, True, 1, False, Nothing)
                            If retB = 2 Then GoTo BustOut   'they chose to terminate
                        Else
                            DoListLookUpEntityName = True
                        End If
                    End If
                End If
                ' As with customers, a failed vendor add leaves the result False whatever the
                ' prompt answer was.
                GoTo BustOut
            ElseIf aEntity = "E" Then
                pOutType = "Employee"
                'This Is an employee

            End If

' Reached by a found customer and by fall-through when no lookup applied.
AllDone:
            DoListLookUpEntityName = True

        Catch ex As Exception
            pOutReason = "Do List Look Up Entity Name Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If MyTesting Then Stop
            ' After the prompt, control leaves the Try and still reaches BustOut, so the exit is
            ' logged and the result stays False unless it was already set.
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, _
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End Try

BustOut:
        ' BustOut sits outside the Try so that every exit path, the exception path included,
        ' writes one debug line with the result, reason, name, record type and entity kind.
        fnDebug("Do List Look Up Entity Name Exit " & DoListLookUpEntityName & ", Reason=" & pOutReason & " Name=" & aName & " pRecType=" & pRecType & " OutType=" & pOutType, 5, False, True, True)

    End Function

    ''' <summary>
    ''' Creates a payee of the kind chosen by the optAddIfErr radio buttons on the settings form and
    ''' logs it through DoWriteLog. Returns False when the none option is chosen, when no option is
    ''' checked, or when the add fails.
    ''' </summary>
    Public Function AddThePayee(ByRef pName As String, Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo L1
        Dim aId As String
        Dim aRet As String = ""
        Dim TheSettings = FormSettings
        ' retB is reset so that no prompt answer from an earlier call is left in it.
        retB = 0
        fnDebug("Add The Payee Entered " & pName, 5, False, True, True)

        If FormSettings.optAddIfErrNone.Checked Then    'no
            'nothing to do
        ElseIf FormSettings.optAddIfErrVendor.Checked Then
            'will create a vendor to pay the bill
            aRet = "Vendor"
            ' With a check in CheckAdd, the vendor is built from its remit-to address. Otherwise
            ' VendorAddSub gets whatever the shared BAddrAR currently holds.
            If CheckAdd IsNot Nothing Then
                AddThePayee = VendorAddFromCheckSub(pName, , , , pOutReason)
            Else
                AddThePayee = aQBCom.VendorAddSub(pName, Nothing, Nothing, Nothing, "", "", "",
                                                  Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                  BAddrAR,
                                                  Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                  False,
                                                  Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                  "", Date.MinValue, "", "", "", VendorRet, "", "", Nothing, "", "", "", Nothing, False, pOutReason)
            End If
            If AddThePayee = False Then
                GoTo AllDone
            Else
                ' VendorRet.Id is read only after a successful add, and both vendor paths pass
                ' VendorRet to VendorAddSub.
                aId = VendorRet.Id
                FormMain.DoWriteLog(pName, "", "", "", "VENDOR", aId, VendorRet, "Added", "")
            End If

        ElseIf TheSettings.optAddIfErrEmployee.Checked Then
            'must create an employee To use this payee name
            aRet = "Employee"

            AddThePayee = EmployeeAddFromCheckSub(pName, "", "", "", Nothing, pOutReason)
            If AddThePayee = False Then
                GoTo AllDone
            Else
                aId = EmployeeRet.Id
                FormMain.DoWriteLog(pName, "", "", "", "Employee", aId, EmployeeRet, "Added", "")
            End If
        ElseIf TheSettings.optAddIfErrCustomer.Checked Then
            'customer as Payee, maybe to hold the expense they want to bill back to a customer
            aRet = "Customer"
            ' pOutReason is not passed to CustomerAddFromCheckSub, so on this path only the error
            ' handler can set it.
            AddThePayee = CustomerAddFromCheckSub(pName, "", Nothing, Nothing, "")
            If AddThePayee = False Then GoTo AllDone
            aId = CustomerRet.Id
            FormMain.DoWriteLog(pName, "", "", "", "Customer", aId, CustomerRet, "Added", "")
        Else
            ' No option checked leaves the result False.
            fnDebug("Add The payee unknown type " & pName, 5, False, True, True)
        End If


AllDone:

        fnDebug("Add The payee Exit " & AddThePayee & " " & pOutReason & " name=" & pName & " type=" & aRet, 5, False, True, True)
        Exit Function
L1:
        'Error Handler
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add The Payee Err=" & Ern & " " & Erd
        ' In testing mode the debugger stops and Resume retries the failing statement. Otherwise
        ' the error is shown and Resume AllDone logs and exits, and the result keeps whatever was
        ' assigned before the error.
        If MyTesting Then Stop : Resume
        Msg = "An internal problem As occurred " & vbCrLf & Msg

        pOutReason = Msg
        DoErrorsNoReturnCancel(Msg, "CRITICAL" & vbTab & Msg,
                               "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, Nothing)
        Resume AllDone
    End Function


    ''' <summary>
    ''' Creates a vendor from the check in CheckAdd, which must be set, taking its remit-to address
    ''' and a 1099 flag from the row. Returns False for an empty name or a failed add. pOutListId
    ''' and pOutEditSequence are cleared first and then passed on to VendorAddSub.
    ''' </summary>
    Public Function VendorAddFromCheckSub(ByRef pName As String, Optional ByRef pAddrAR() As String = Nothing, Optional ByRef pOutListId As String = "", Optional ByRef pOutEditSequence As String = "",
                                         Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo L1
        Dim aStr As String
        Dim Is1099 As Boolean
        pOutReason = ""
        pOutEditSequence = ""
        pOutListId = ""

        fnDebug("Vendor Add From Check Sub Entered " & pName, 5, False, True, True)

        ' QBOpen runs before the empty-name check, so it is called even when nothing is added.
        QBOpen("", "", True, False, "", False, True, "")
        If pName = "" Then
            GoTo AllDone
        End If

        ' ReDim without Preserve clears BAddrAR to 21 empty slots, so no address from an earlier
        ' vendor carries over. iAD counts the packed street lines.
        ReDim BAddrAR(20)
        iAD = 0
        SAddrAR = Nothing

        ' Non-empty Line1 to Line5 are packed into slots 0 to 4 without gaps, so a check with only
        ' Line1 and Line3 fills slots 0 and 1. City, region code, postal code and country go to
        ' the fixed slots 13 to 16, whatever the line count.
        If CheckAdd.RemitToAddr IsNot Nothing Then
            QBGetVal(CheckAdd.RemitToAddr.Line1, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(iAD) = aStr
                iAD = iAD + 1
            End If
            QBGetVal(CheckAdd.RemitToAddr.Line2, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(iAD) = aStr
                iAD = iAD + 1
            End If
            QBGetVal(CheckAdd.RemitToAddr.Line3, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(iAD) = aStr
                iAD = iAD + 1
            End If
            QBGetVal(CheckAdd.RemitToAddr.Line4, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(iAD) = aStr
                iAD = iAD + 1
            End If
            QBGetVal(CheckAdd.RemitToAddr.Line5, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(iAD) = aStr
                iAD = iAD + 1
            End If
            QBGetVal(CheckAdd.RemitToAddr.City, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(13) = aStr
            End If
            QBGetVal(CheckAdd.RemitToAddr.CountrySubDivisionCode, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(14) = aStr
            End If
            QBGetVal(CheckAdd.RemitToAddr.PostalCode, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(15) = aStr
            End If
            QBGetVal(CheckAdd.RemitToAddr.Country, aStr, False, False, False)
            If aStr <> "" Then
                BAddrAR(16) = aStr
            End If
        End If

        'VENDOR 1099
        GetIfThereEither(aStr, 5, True, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        ' Only the first character counts, and the test is case-sensitive: "Yes", "1" or "True"
        ' gives True, while "No" or "yes" gives False. An empty column falls back to the
        ' chkVendor1099 setting.
        aStr = Left(aStr, 1)
        Is1099 = (aStr = "Y" OrElse aStr = "1" OrElse aStr = "T")

        If aStr = "" Then Is1099 = My.Forms.frmSettings.chkVendor1099.Checked
        Dim aAcctNum As String = ""
        GetIfThereEither(aAcctNum, cboColsResaleNoEn, False, Nothing, Nothing, False, False, "", 0, True, -4, "", "")
        ' Is1099 goes in the position where the other VendorAddSub calls pass an empty string, and
        ' VendorRet receives the result object.
        VendorAddFromCheckSub = aQBCom.VendorAddSub(pName, Nothing, Nothing, Nothing, "", "", "",
                                                    Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                    BAddrAR,
                                                    Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                    False,
                                                    Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                    "", Date.MinValue, Is1099, "", "", VendorRet, pOutListId, pOutEditSequence, Nothing, "", "", "", Nothing, False, pOutReason)
        If VendorAddFromCheckSub Then
            ' Only a successful add increments counter slot 11 of TheCountsAR.
            TheCountsAR(11) = TheCountsAR(11) + 1
        Else
            pOutReason = "Failed To add Vendor from Check Vendor=" & pName & " " & pOutReason
            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
        End If


AllDone:

        fnDebug("Vendor Add From Check Sub Exit " & VendorAddFromCheckSub & " " & pOutReason & " Name=" & pName, 5, False, True, True)
        Exit Function
L1:
        'Error Handler
        Ern = Err.Number
        Erd = Err.Description
        ' WhereAT is appended so the reason shows the last position recorded in it.
        pOutReason = "Vendor Add From Check Sub Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing mode the debugger stops and the function exits with no prompt and no exit
        ' log.
        If MyTesting Then
            Stop
            Exit Function
            Resume
        End If
        DoErrorsNoReturn(pOutReason, "CRITICAL", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)

        ' Outside testing the error is shown, and Resume AllDone writes the exit log. The result
        ' is False unless VendorAddSub had already returned True.
        Resume AllDone
    End Function

End Module
