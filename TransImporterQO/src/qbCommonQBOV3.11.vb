' Defines the enums for transaction kinds, template kinds, name-match modes and active-status
' filters, and provides helpers that build QuickBooks Online budget data. BudgetUpdateLineSub
' appends one BudgetDetail to a list supplied by the caller. BudgetUpdateSub builds a Budget
' header and sends it through QBAPIV3Cl.TheDataService.Add. Both helpers log entry and exit
' through CommonM.fnDebug, and on an exception they fill pOutReason and pass it to
' ErrorHandling.DoErrorsNoReturn. RegistryClass keeps Win32-style registry signatures but forwards
' each call to managed RegistryStuff routines, passing handles as Int32.
Option Strict Off
Option Explicit On

Imports Intuit.Ipp.Data
Imports QBOAPIV3DT

Partial Module qbCommonQBOV3
    ''' <summary>
    ''' Members take values from 0 upward in declaration order, so inserting or reordering members
    ''' changes the number behind every later member.
    ''' </summary>
    Public Enum EnTxnType
    '~~> Txns
    tdtARREfundCreditCart = 0
    tdtBill
    tdtBillPaymentCheck
    tdtBillPaymentCreditCard
    tdtBuildAssembly
    tdtCharge
    tdtCheck
    tdtCrdditCardCharge
    tdtCreditCardCredit
    tdtCreditMemo
    tdtDeposit
    tdtEstimate
    tdtInventoryAdjustment
    tdtInvoice
    tdtItemReceipt
    tdtJournalEntry
    tdtPurchaseOrder
    tdtReceivePayment
    tdtSalesOrder
    tdtSalesReceipt
    tdtSalesTaxPaymentCheck
    tdtTImeTracking
    tdtTransferInventory
    tdtVehicleMilage
    tdtVendorCredit
  End Enum
  Public Enum EnTemplateType
    tttInvoice
    tttSalesReceipt
    tttSalesOrder
    tttEstimate
    tttCreditMemo
    tttPurchaseOrder
  End Enum
  Public Enum ENMatchCriterion
    mcStartsWith
    mcContains
    mcEndsWith
  End Enum

  Public Enum ENActiveStatus
    asActiveOnly
    asAll
    asInActiveOnly
  End Enum

  ''' <summary>
  ''' Returns True only when Add returns a non-Nothing Budget. On any failure the Boolean result
  ''' stays at its default of False, and pOutReason explains why.
  ''' </summary>
  Public Function BudgetUpdateSub(pID As String, pSequenceToken As String, pDateStart As Date, pDateEnd As Date, pEntryType As String, pType As String, Optional ByRef pOutBudget As Budget = Nothing,
                         Optional ByRef pOutReason As String = "") As Boolean

    pOutReason = ""
    pOutBudget = Nothing
    Dim objBudget As New Budget
    Try

      CommonM.fnDebug("Budget Update Sub Entered " & pID & "\" & pDateStart & "\" & pDateEnd & "\" & pEntryType & "\" & pType, 5, False, True, True)

      ' Exit Try jumps to the exit log and skips the service call, so the result stays False and
      ' the reason is the missing-field message.
      If pID = "" OrElse pSequenceToken = "" Then
        pOutReason = "ID (" & pID & ") or Sequence token (" & pSequenceToken & ") is missing "
        Exit Try
      End If

      ' An entry type or budget type is copied, with its Specified flag set, only when it is
      ' non-empty. Empty strings leave both the value and its flag unset.
      If pEntryType <> "" Then
        objBudget.BudgetEntryType = pEntryType
        objBudget.BudgetEntryTypeSpecified = True
      End If

      If pType <> "" Then
        objBudget.BudgetType = pType
        objBudget.BudgetTypeSpecified = True
      End If

      objBudget.StartDate = pDateStart
      objBudget.EndDate = pDateEnd

      ' Records the current step in CommonM.WhereAT before the service call.
      CommonM.WhereAT = "BAS, TRY ADD "
      pOutBudget = QBAPIV3Cl.TheDataService.Add(objBudget)

      BudgetUpdateSub = pOutBudget IsNot Nothing

    Catch ex As Exception
      ' The reason combines the error number, the message, any inner-exception message and, under
      ' MyTesting, the stack trace. It is then shown with a Yes/No continue prompt.
      Ern = Err.Number
      pOutReason = "Budget Update Sub Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
      If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString()
      If MyTesting Then Stop
      ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Try

    CommonM.fnDebug("Budget Update Sub Exit " & BudgetUpdateSub & " " & pOutReason, 5, False, True, True)

  End Function
  ''' <summary>
  ''' Builds one BudgetDetail from the arguments and appends it to plineAR, so lines build up in the
  ''' list the caller passes in.
  ''' </summary>
  Public Function BudgetUpdateLineSub(plineAR As List(Of BudgetDetail), pAccntID As String, pAccntName As String, pAmt As Decimal, Optional pDate As Date = Nothing,
                                   Optional pCustomerID As String = "", Optional pCustomerName As String = "", Optional pClassID As String = "", Optional pClassName As String = "",
                                   Optional pDepartmentID As String = "", Optional pDepartmentName As String = "", Optional ByRef pOutReason As String = "") As Boolean

    pOutReason = ""

    Dim objDetail As New BudgetDetail
    Try

      CommonM.fnDebug("Budget Update Line Sub Entered " & pAccntID & "\" & pAccntName & "\" & pAmt, 5, False, True, True)

      objDetail.Amount = pAmt
      objDetail.AmountSpecified = True
      objDetail.AccountRef = New ReferenceType With {.name = pAccntName, .Value = pAccntID}
      ' An omitted pDate equals Date's default (0001-01-01), so the BudgetDate stays unspecified.
      ' Any other date is set with its Specified flag.
      If pDate <> Nothing Then
        objDetail.BudgetDate = pDate
        objDetail.BudgetDateSpecified = True
      End If

      ' A reference is created when either the ID or the name is given. For example, pCustomerName
      ' "East" with no ID gives a CustomerRef with an empty Value. The same rule applies to class
      ' and department below.
      If pCustomerID <> "" OrElse pCustomerName <> "" Then
        objDetail.CustomerRef = New ReferenceType With {.name = pCustomerName, .Value = pCustomerID}
      End If

      If pClassID <> "" OrElse pClassName <> "" Then
        objDetail.ClassRef = New ReferenceType With {.name = pClassName, .Value = pClassID}
      End If

      If pDepartmentID <> "" OrElse pDepartmentName <> "" Then
        objDetail.DepartmentRef = New ReferenceType With {.name = pDepartmentName, .Value = pDepartmentID}
      End If

      If plineAR Is Nothing Then plineAR = New List(Of BudgetDetail)
      plineAR.Add(objDetail)
      BudgetUpdateLineSub = True

    Catch ex As Exception
      Ern = Err.Number
      pOutReason = "Budget Update Line Sub Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
      If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString()
      If MyTesting Then Stop
      ErrorHandling.DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Try

    CommonM.fnDebug("Budget Update Line Sub Exit " & BudgetUpdateLineSub & " " & pOutReason, 5, False, True, True)

  End Function
End Module

Module QBUnique

  ''' <summary>
  ''' The body is empty, so the function returns the Boolean default False and leaves every ByRef
  ''' argument unchanged.
  ''' </summary>
  Public Function TaxCodeQuerySub(Optional ByRef pName As String = "", Optional ByRef pListID As String = "", Optional ByRef pAR() As String = Nothing, Optional ByRef pCol As Object = Nothing,
                                  Optional ByRef pOutTaxable1AR() As String = Nothing, Optional ByRef pOutTaxable2AR() As String = Nothing, Optional ByRef pActiveAR() As String = Nothing,
                                  Optional ByRef pActive As ENActiveStatus = ENActiveStatus.asActiveOnly, Optional ByRef pActiveStr As String = "") As Boolean

  End Function
  ''' <summary>
  ''' Returns True without doing any work.
  ''' </summary>
  Public Function DoTaxCodeBuilds() As Boolean

    DoTaxCodeBuilds = True

  End Function

End Module

Public Class RegistryClass

  ''' <summary>
  ''' Returns any nonzero status from RegQueryManaged unchanged. When lpData is given but lpcbData
  ''' is smaller than the value size n, it writes n back and returns 234 (ERROR_MORE_DATA). For
  ''' example, lpcbData 10 and n 20 give lpcbData 20 and a result of 234. Byte arrays are decoded
  ''' with the system default encoding, and other values go through CStr. With a null lpData, only
  ''' the size is reported.
  ''' </summary>
  Friend Shared Function RegQueryValueEx(ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As System.Text.StringBuilder, ByRef lpcbData As Integer) As Integer
    Dim v As Object = Nothing, n As Integer
    RegQueryValueEx = RegistryStuff.RegQueryManaged(hKey.ToInt32, lpValueName, lpType, v, n)
    If RegQueryValueEx <> 0 Then Exit Function
    If lpData IsNot Nothing Then
      If lpcbData < n Then lpcbData = n : Return 234
      lpData.Length = 0
      lpData.Append(If(TypeOf v Is Byte(), System.Text.Encoding.Default.GetString(CType(v, Byte())), CStr(v)))
    End If
    lpcbData = n
  End Function

  ''' <summary>
  ''' lpReserved and lpcbData are ignored. Only the handle, name, type and string data are
  ''' forwarded.
  ''' </summary>
  Friend Shared Function RegSetValueEx(ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal lpReserved As Integer, ByVal lpType As Integer, ByVal lpData As String, ByVal lpcbData As Integer) As Integer
    Return RegistryStuff.RegSetManaged(hKey.ToInt32, lpValueName, lpType, lpData)
  End Function

  ''' <summary>
  ''' ulOptions and samDesired are ignored. phkResult is always assigned from h, including when the
  ''' open call fails.
  ''' </summary>
  Friend Shared Function RegOpenKeyEx(ByVal hKey As IntPtr, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As IntPtr) As Integer
    Dim h As Integer
    RegOpenKeyEx = RegistryStuff.RegOpenManaged(hKey.ToInt32, lpSubKey, h)
    phkResult = New IntPtr(h)
  End Function

  ''' <summary>
  ''' Closes the handle through the managed routine and returns its status.
  ''' </summary>
  Friend Shared Function RegCloseKey(ByVal hKey As IntPtr) As Integer
    Return RegistryStuff.RegCloseManaged(hKey.ToInt32)
  End Function

End Class
