' Imports one row of time-tracking input into QuickBooks Online as a time activity.
' DoTimeTrackingTrans reads the row's fields by column index through GetIfThereEither, applies
' trial limits and skip rules, and parses the quantity with DoTimeTrackingTransDuration. It then
' resolves the employee or vendor by account number or by name, can create a missing one, and
' submits the record through TimeTrackingAddSub. It shares form and module state with the rest of
' the importer, including TheName, ClassName, TheDepartment, the qbCommonQBOV3 fields, retB,
' bStop, FreeTransCnt and TheCountsAR.
Imports DevDefined.OAuth

Imports RestSharp

Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports QBOAPIV3DT

Imports QBOAPIV3DT.QBAPIV3Cl

Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Management
Imports AaaTeXFTPClient

Imports TransImporterQO.ImportTransactionQO
Imports TransImporterQO.aTransImporterM
Imports TransImporterQO.ErrorHandling

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the row was added, deliberately skipped, or failed to add but the user
    ''' chose to continue; otherwise returns False, with the reason left in pOutReason.
    ''' </summary>
    Public Function DoTimeTrackingTrans(Optional ByRef pOutReason As String = "") As Boolean

        Dim TID As String
        Dim TName As String

        Dim THours() As Short
        Dim TAmt As String
        Dim TQty As String
        Dim TClass As String

        Dim tClassLine As String
        Dim TCPrice As String
        Dim LogFileNumForm As String
        Dim TSJournEntryRet As Intuit.Ipp.Data.TimeActivity
        Dim DbgCnt As Integer

        ' pOutReason is ByRef, so it is cleared first to keep a previous row's message from being
        ' reported for this one.
        pOutReason = ""

        fnDebug("Do Time Tracking Trans Entered ", 5)

        ' Starting at False makes every GoTo TransAddExit return failure unless a later path sets
        ' True.
        DoTimeTrackingTrans = False

        Dim tLine As String = ""

        Dim tt As String
        Dim vv As String

        ' Pumping messages here lets a Stop click set bStop before any work on this row begins.
        Application.DoEvents()

        ' bStop is reset so the next run is not stopped at once; retB = 2 is the same value the
        ' later error paths test when deciding not to continue.
        If bStop Then
            bStop = False
            retB = 2
            Me.lblMsg.Text = "User Stopped"
            GoTo TransAddExit
        End If

        Try

            ' Employee or Vendor--------------------------

            GetIfThereEither(tLine, 18)
            ' Column 18 holds the account number, and the account lookup further down needs the
            ' employee arrays, so they are loaded once, only when this column is filled and
            ' EmployeeNameAR has not been built yet.
            If tLine <> "" Then

            If QBOAPIV3DT.QBAPIV3Cl.EmployeeNameAR Is Nothing Then
                    Dim EmplID = ""
                    Dim TypeOfEmpl = ""
                    Dim EmplName = ""

                    Dim theEmpl = QBOAPIV3DT.QBAPIV3Cl.QBAPIEmployeeQuerySub(EmplID, TypeOfEmpl, EmplName, _
                                                                      Nothing, "", pOutReason)

                    If theEmpl IsNot Nothing Then
                        If theEmpl.Count > 0 Then
                            QBOAPIV3DT.QBAPIV3Cl.EmployeesCopyAllToARfromList(theEmpl, pOutReason)
                        End If
                    End If

                End If

            End If

            ' For editions 1 and 2, pvTrialMaxAR(1) caps rows and pvTrialMaxAR(0) caps
            ' transactions, and a cap of 0 disables that check. For example, with RowStart 2, Row
            ' 13 and a cap of 10, 11 > 10 ends the import.
            If (thisPV = 2 OrElse thisPV = 1) Then

                If (ExcelStuffM.Row - ExcelStuffM.RowStart) > pvTrialMaxAR(1) AndAlso pvTrialMaxAR(1) > 0 Then
                    MsgBox("Max Free/Trial rows reached. If purchased please Activate from the Help menu  ")
                    GoTo TransAddExit
                Else
                    ' The counter is raised before the skip rules run, so rows that are later
                    ' skipped still count toward the transaction cap.
                    FreeTransCnt = FreeTransCnt + 1S
                    If FreeTransCnt > pvTrialMaxAR(0) AndAlso pvTrialMaxAR(0) > 0 Then
                        Me.lblMsg.Text = "Max Lite/Free/Trial Transactions reached. If purchased please Activate from the Help menu  "
                        MsgBox(Me.lblMsg.Text)
                        retB = 2
                        GoTo TransAddExit
                    End If
                End If
            End If

            tt = ""

            vv = ""

            GetIfThereEither(TheDepartment, 124)

            ' A department index of -1 leaves tt empty; otherwise tt carries the department ID
            ' passed to TimeTrackingAddSub.
            QBAPIV3Cl.ThisDepartmentNdx = QBAPIV3Cl.GetDepartmentNdx(TheDepartment, "", False,, pOutReason)
            If QBAPIV3Cl.ThisDepartmentNdx > -1 Then tt = QBAPIV3Cl.DepartmentIDAR(QBAPIV3Cl.ThisDepartmentNdx)


            GetIfThereEither(ClassName, cboColsClassEn, , , , , B)

            ' Checked item 0 maps class names through the replacement tables; item 1 below does
            ' the same for the line-class column.
            If FormSettings.lstOptLookupRep.GetItemChecked(0) Then ' Lookup for Replace Names
                ClassName = MakeReplace(ClassName, RepClassFndAR, RepClassAR, RepCLNdx)
            End If

            GetIfThereEither(tClassLine, 70)

            If FormSettings.lstOptLookupRep.GetItemChecked(1) Then ' Lookup for Replace Names
                tClassLine = MakeReplace(tClassLine, RepLineClassFndAR, RepLineClassAR, RepLCNdx)
            End If

            ' if class col is blank then try the class line col
            If ClassName = "" Then ClassName = tClassLine

            GetIfThereEither(qbCommonQBOV3.Item, 1)

            'Customer for Debug
            GetIfThereEither(qbCommonQBOV3.custNm, 98)

            ' A failed list lookup does not end the row; processing continues with whatever was
            ' resolved.
            If DoListLookups(Flds, "", pOutReason) = False Then
                DbgCnt = DbgCnt
            End If

            ' Customer -----------------------
            If qbCommonQBOV3.custNm <> "" Then
                QBAPIV3Cl.ThisCustomerNdx = QBAPIV3Cl.GetCustomerNdx(qbCommonQBOV3.custNm, False, False, "", , , , , , , , , , pOutReason)
            End If

            GetIfThereEither(TID, cboColsItemPayrollEn,,,,,,, , , , , pOutReason)

            GetIfThereEither(TQty, 4,,,,,,, , , , , pOutReason)

            GetIfThereEither(TAmt, 2)

            ' Each skip rule jumps to TransSkip, which returns True, so the caller treats the row
            ' as handled rather than failed.
            If lstOptSettings.GetItemChecked(OpTsIdx.SkipBlankAmt) Then
                If TAmt = "" Then
                    fnDebug("Do Time Tracking - Skipping blank amt " & InCntWorkingOn, 5)
                    GoTo TransSkip
                End If
            End If

            If lstOptSettings.GetItemChecked(OpTsIdx.SkipBlankQty) Then
                If TQty = "" Then
                    fnDebug("Do Time Tracking - Skipping blank Qty " & InCntWorkingOn & ", Item=" & qbCommonQBOV3.Item & " row=" & InCntWorkingOn, 5)
                    GoTo TransSkip
                End If
            End If

            ' The zero-amount rule applies only when the quantity is blank. For example, TQty ""
            ' and TAmt "0.00" gives Val 0 and the row is skipped, while TQty "2" never reaches the
            ' amount test.
            If TQty = "" Then
                If lstOptSettings.GetItemChecked(OpTsIdx.SkipZeroAmt) Then
                    If Val(TAmt) = 0 Then GoTo TransSkip
                End If
            End If
            If lstOptSettings.GetItemChecked(OpTsIdx.SkipBlankMemo) AndAlso MemoLO2String(cboColsMemoOnStatementEn, ",") = "" Then GoTo TransSkip

            THours = DoTimeTrackingTransDuration(TQty, pOutReason)

            ' A result that is Nothing or has fewer than three elements is treated as an
            ' unparseable quantity, and the row ends with False after the error dialog.
            If THours Is Nothing OrElse THours.Length < 3 Then
                pOutReason = "Invalid Time quantity (" & TQty & ") " & pOutReason & " Name=" & TheName & " Record#=" & InCntWorkingOn
                DoErrorsNoReturnCancelStop(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, _
                                           "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNo, 7, False, False, True, False)
                GoTo TransAddExit
            End If

            GetIfThereEither(TName, 35)

            ' Column 42 is the fallback when column 35 is empty.
            If TName = "" Then
                GetIfThereEither(TName, 42)
            End If

            GetIfThereEither(TClass, 59)

            ' Description falls back in order: GetDesc, then column 44, then the memo columns
            ' joined by commas.
            qbCommonQBOV3.Desc = GetDesc()
            If qbCommonQBOV3.Desc = "" Then GetIfThereEither(qbCommonQBOV3.Desc, 44)

            If qbCommonQBOV3.Desc = "" Then qbCommonQBOV3.Desc = MemoLO2String(cboColsMemoOnStatementEn, ",")

            GetIfThereEither(TheName, 17)
            ' In the prefix, "~" stands for a space. For example, prefix "EMP~" and name "Smith"
            ' give "EMP Smith".
            If txtPrefixNames.Text <> "" AndAlso TheName <> "" Then
                TheName = Replace(txtPrefixNames.Text, "~", " ") & TheName
            End If


            ' At least one of account number or name is needed to identify who the time belongs
            ' to.
            If tLine = "" AndAlso
                    TheName = "" Then
                pOutReason = "Name is blank for Time Tracking Record#=" & InCntWorkingOn
                DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, , , True, 1)
                GoTo TransAddExit
            End If

            ' are we using the line(acct#) or the col(name) to find the Employee?
            If tLine <> "" Then

                QBAPIV3Cl.ThisEmployeeNdx = QBAPIV3Cl.GetEmployeeNdx("", False, True, Nothing, , , "", , tLine)
                If QBAPIV3Cl.ThisEmployeeNdx < 0 Then
                    pOutReason = "Account Number (" & tLine & ") not found in QuickBooks Record#=" & InCntWorkingOn

                    DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, , , True, 1)
                    ' If the account is not found and the user did not terminate, a non-blank name
                    ' from the input lets the row continue with a lookup by name.
                    If retB <> 2 AndAlso TheName <> "" Then GoTo TrnAddCont
                    GoTo TransAddExit
                End If
                TheName = QBAPIV3Cl.EmployeeNameAR(ThisEmployeeNdx)
            End If

TrnAddCont:

            Dim TypeOfEnt As String = ""
            ' tClassLine is reused to hold a copy of TheName for the query, so TheName itself is
            ' never the argument passed.
            tClassLine = TheName
            ' TypeOfEnt is passed both to this query and to TimeTrackingAddSub, so whatever the
            ' query leaves in it reaches the add call.
            If qbCommonQBOV3.aQBCom.EntityQuerySub(tClassLine, "", "", Nothing, Nothing, TypeOfEnt, "", "", False, True, , 0, , pOutReason) = False Then

                pOutReason = "Name (" & TheName & ") not found in QuickBooks name=" & TheName & " " & pOutReason
                fnDebug(pOutReason, 5)

                ' When the name is not found, the settings option decides the outcome: report an
                ' error and stop the row, create an employee, or otherwise create a vendor with
                ' the 1099 flag from settings.
                If FormSettings.optTimeTrackAddIfErrNone.Checked Then
                    DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, , , True, 1)
                    GoTo TransAddExit

                ElseIf FormSettings.optTimeTrackAddIfErrEmployee.Checked Then
                    If qbCommonQBOV3.aQBCom.EmployeeAddSub(qbCommonQBOV3.EmployeeRet, TheName, , , , "", "", "", , , , , , , , , , , , , , , , , False, False, , , , , , , , "", Nothing, "", , , pOutReason) = False Then
                        pOutReason = "Time Tracking Add Employee failed name=" & TheName & " " & pOutReason
                        GoTo TransAddExit
                    End If
                    ' TheCountsAR(14) counts added employees, TheCountsAR(11) added vendors and
                    ' TheCountsAR(4) added time records.
                    TheCountsAR(14) += 1
                    DoWriteLog(TheName, "", "", "", "EMPLOYEE", LogFileNumForm, qbCommonQBOV3.EmployeeRet, "Added", "")

                    If qbCommonQBOV3.EmployeeRet.BillRateSpecified Then
                        QBAPIV3Cl.QBGetVal(qbCommonQBOV3.EmployeeRet.BillRate, TCPrice)
                    End If
                Else ' assume VENDOR
                    If qbCommonQBOV3.aQBCom.VendorAddSub(TheName, , , , "", "", "", , , , , , , , , , , , , , , , , False, , , , , , , , "", Nothing, FormSettings.chkTimeTrackVendor1099.Checked, "", "", qbCommonQBOV3.VendorRet, _
                                       qbCommonQBOV3.ListID, qbCommonQBOV3.EditSequence, qbCommonQBOV3.VendorAdd, "", "", "", Nothing, False, pOutReason) = False Then
                        pOutReason = "Time Tracking Add Vendor failed name=" & TheName & " " & pOutReason
                        GoTo TransAddExit
                    End If
                    TheCountsAR(11) += 1
                    DoWriteLog(TheName, "", "", "", "VENDOR", LogFileNumForm, qbCommonQBOV3.VendorRet, "Added", "")
                    If qbCommonQBOV3.VendorRet.BillRateSpecified Then
                        QBAPIV3Cl.QBGetVal(qbCommonQBOV3.VendorRet.BillRate, TCPrice)
                    End If
                End If

            End If

            ' The Then branch is empty on purpose; only the failure branch needs handling here.
            If qbCommonQBOV3.aQBCom.TimeTrackingAddSub(TypeOfEnt, TheName, qbCommonQBOV3.Item, THours, TName, TAmt, _
                                         qbCommonQBOV3.custNm, qbCommonQBOV3.ClassName, vv, qbCommonQBOV3.Desc, TID, TClass, , , TSJournEntryRet, , qbCommonQBOV3.ListID, qbCommonQBOV3.EditSequence, _
                                         TheDepartment, tt, pOutReason) Then
            Else
                pOutReason = "Failure to add time tracking record to QuickBooks " & pOutReason & " Record#=" & InCntWorkingOn
                DoErrorsNoReturnStdCancel(pOutReason, "ERROR", "Hit YES to continue, NO to terminate, Cancel to cancel operation", MsgBoxStyle.YesNoCancel, 7, , , True, 1)
                ' When the user continues, the jump lands on TransSkip and returns True, but the
                ' record is neither counted nor logged.
                If retB <> 2 Then GoTo TrnTnfAdd2QB
                GoTo TransAddExit
            End If

            ' Counting and logging happen only after a successful add.
            TheCountsAR(4) += 1

            DoWriteLog("Time", TName, "", "", "TRNS", LogFileNumForm, TSJournEntryRet, "Added", "")

TrnTnfAdd2QB:

TransSkip:
            DoTimeTrackingTrans = True

        Catch ex As Exception
            ' No assignment to DoTimeTrackingTrans is made here, so an exception always returns
            ' False; the inner exception's message is appended when present.
            pOutReason = "Do Time Tracking Trans Entered Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            ' In testing mode, execution breaks into the debugger before the error dialog.
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, , , True)
        End Try

TransAddExit:

        ' All exits pass through this single trace, which records the result and reason.
        fnDebug("Do Time Tracking Trans Exit " & DoTimeTrackingTrans & " " & pOutReason, 5)

        Return DoTimeTrackingTrans

    End Function
End Class
