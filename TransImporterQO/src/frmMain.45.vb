' GetLists loads QuickBooks lists into the main form's combo boxes and shared collections,
' updating the splash label before each stage. It opens QuickBooks, then fills accounts, customer
' messages, customers, vendors, template and class combos, items, sales tax codes, terms and the
' extra shipping and discount item lists, in that order. A query that returns False does not stop
' the sequence; only a raised error jumps to ERH. GetItems is the item path used when the full
' item query is skipped. The menu handler opens the operations PDF.
Imports QBOAPIV3DT
Imports TransImporterQO.ExcelStuffM
Imports TransImporterQO.ErrorHandling
Imports TransImporterQO.aTransImporterM
Imports TransImporterQO.CommonM
Imports TransImporterQO.qbCommonQBOV3


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	
	''' <summary>
	''' Returns True only if every stage runs without raising an error. pOutReason is cleared first,
	''' and the query calls may then fill it. After the handler runs, the result stays at the
	''' Boolean default of False.
	''' </summary>
	Public Function GetLists(Optional ByRef pOutReason As String = "") As Boolean
		Dim Ndx As Integer
		Dim s As String
		Dim slRet As Boolean
		
		Dim mq As Integer

		On Error GoTo ERH
		retB = 0
		pOutReason = ""
		
		fnDebug("Get Lists Entered ", 5, False, True, True)
		WhereAT = "Get Lists Init"
		
		' Resume Next is used only around splash label updates, so a problem with the splash form
		' does not abort list loading. ERH is re-armed straight after.
		On Error Resume Next
		FormSplash.lblMsg.Text = "Opening QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		
		On Error GoTo ERH
		' A failed open is passed to CloseWmsg with the message. The list loading below assumes
		' the connection is open.
		If QBOpen("", "", True, False, "", False, True, "") = False Then
			Msg = "Cannot open QuickBooks"
			CloseWmsg(Msg)
		End If
		
		CollectionClear(QBAPIV3Cl.AccountCollection, "")
		
		' Each account combo is reset to one blank entry, so index 0 always means no selection.
		For Each CBO In cboAccnt
			CBO.Items.Clear()
			CBO.Items.Add("")
		Next 
		
		' The account query runs only when thisPV is at least 3 and the bypass box is unchecked.
		' PopulateAccountARs runs only after a successful query.
		If thisPV >= 3 Then
			If FormSettingsBase.chkBypassIAccntQuery.Checked Then
				'bypass
			Else
			
				If aQBCom.AccountQuerySub(Nothing, "", "", "", "FullyQualifiedName,Name,Desc,AccountType,IsActive,ParentRef,ListID", True, True, "", False, "", "", "true", pOutReason) = False Then
					Ndx = Ndx
				Else
					aQBRelated.PopulateAccountARs(pOutReason)
				End If
				
			End If
		End If
		
		cboCustMsg.Items.Add("")
		ReDim CustomerMsgAR(0)
		If qbCommonQBOV3.DoingQBOE Then
		Else
		End If
		
		
		Ndx = UBound(CustomerMsgAR)
		' After the ReDim to (0), the upper bound is 0, so entries are added only if the array
		' holds more than one slot. Adding stops at the first empty string.
		If Ndx > 0 Then
			mq = UBound(CustomerMsgAR)
			For Ndx = 0 To mq
				If Len(CustomerMsgAR(Ndx)) = 0 Then Exit For
				cboCustMsg.Items.Add(CustomerMsgAR(Ndx))
			Next 
		End If
		fnDebug("GL after customer msg", 5, False, True, True)

		cboCustomer(0).Items.Clear()
		cboCustomer(0).Items.Add("")
		cboCustomer(1).Items.Clear()
		cboCustomer(1).Items.Add("")
		
		
		Ndx = 100
		slRet = True
		QBAPIV3Cl.CheckCustomerBounds(slRet, Ndx, 100, -33, False, False, "")
		
		CollectionClear(CustomerCollection, "")
		
		fnDebug("GL before Customer Query ", 5, False, True, True)
		' When caching is enabled, neither the query nor the bypass message runs. Otherwise the
		' inner test reduces to Not chkBypassCustomerQueryLogcal, because chkCacheEnabled is False
		' and the Or is therefore True.
		If FormSettingsBase.chkCacheEnabled.Checked Then
		Else
			If Not chkBypassCustomerQueryLogcal And (FormSettingsBase.chkCacheEnabled.Checked = False Or FormSettingsBase.chkCacheCustomers.Checked = False) Then 
				On Error Resume Next
				FormSplash.lblMsg.Text = "Getting Customers from QuickBooks " & QBCompanyName
				FormSplash.lblMsg.Refresh()
				On Error GoTo ERH
				
				If GetCustomersPopulateCBOs("") = False Then
					Ndx = Ndx
				Else
				End If
			Else
				On Error Resume Next
				FormSplash.lblMsg.Text = "Customer Query Bypassed "
				FormSplash.lblMsg.Refresh()
				On Error GoTo ERH
				fnDebug("GL, Bypass Get Customers", 5, False, True, True)
			End If
		End If
		fnDebug("GL after customer", 5, False, True, True)
		
		WhereAT = "GL, B4 VendQ"
		On Error Resume Next
		FormSplash.lblMsg.Text = "Getting Vendors from QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		On Error GoTo ERH
		' The splash text says vendors are being fetched even when the vendor bypass flag skips
		' the query.
		If chkBypassVendorQueryLogical = True Then
		Else
			If GetVendorsPopulateCBOs(cboVendors, Nothing, pOutReason) = False Then
				Ndx = Ndx
			Else
			End If
		End If
		fnDebug("GL after Vendors", 5, False, True, True)

		On Error Resume Next
		FormSplash.lblMsg.Text = "Getting Templates from QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		On Error GoTo ERH
		
		WhereAT = "GL, B4 Template1Q"
		
		' The template combos receive only their leading blank entry. No template query runs here.
		cboTemplateSales.Items.Add("")
		cboTemplatePurchase.Items.Add("")
		
		For Each CBO In cboDynaTemplate
			CBO.Items.Clear()
			CBO.Items.Add("")
		Next 
		
		fnDebug("GL B4 Class", 5, False, True, True)
		'class
		
		WhereAT = "GL, B4 ClassQ"
		cboClassSales.Items.Add("")
		cboClassPurchase.Items.Add("")
		For Each CBO In cboDynaTrnsClass
			CBO.Items.Clear()
			CBO.Items.Add("")
		Next 
		
		On Error Resume Next
		FormSplash.lblMsg.Text = "Getting Classes from QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		On Error GoTo ERH
		
		' ClassQuerySub fills ClassFNAR. Nothing entries are skipped, and the loop stops at the
		' first empty string. Each name goes to the sales, purchase and every dynamic class combo.
		If aQBCom.ClassQuerySub(ClassCollection, "", "", "", "", Nothing, Nothing, Nothing, "", Nothing, QBAPIV3Cl.ClassFNAR, QBAPIV3Cl.ClassNameAR, "") = False Then
		Else
			For Ndx = 0 To UBound(QBAPIV3Cl.ClassFNAR)
				If QBAPIV3Cl.ClassFNAR(Ndx) Is Nothing Then Continue For
				s = QBAPIV3Cl.ClassFNAR(Ndx)
				If Len(s) = 0 Then Exit For
				cboClassSales.Items.Add(s)
				cboClassPurchase.Items.Add(s)
				
				For Each CBO In cboDynaTrnsClass
					CBO.Items.Add(s)
				Next 
			Next 
			' With no classes found, only the blank entry exists, so it is selected.
			If cboClassSales.Items.Count = 1 Then cboClassSales.SelectedIndex = 0
			If cboClassPurchase.Items.Count = 1 Then cboClassPurchase.SelectedIndex = 0
		End If
		
		'items
		On Error Resume Next
		FormSplash.lblMsg.Text = "Getting Items from QuickBooks " & QBCompanyName
		FormSplash.lblMsg.Refresh()
		On Error GoTo ERH
		WhereAT = "GL, B4 Get Items"
		fnDebug("GL B4 Get Items", 5, False, True, True)
		
		' All item collections and ItemXndx are reset before items are queried, so that results
		' from an earlier call are not mixed in.
		CollectionClear(QBAPIV3Cl.ItemCollection, "")
		
		CollectionClear(ItemSalesTaxCollection, "")
		CollectionClear(ItemSalesTaxGroupCollection, "")
		
		CollectionClear(ItemInventoryAssemblyCollection, "")
		CollectionClear(ItemInventoryCollection, "")
		CollectionClear(ItemNonInventoryCollection, "")
		CollectionClear(ItemServiceCollection, "")
		CollectionClear(ItemOtherChargeCollection, "")
		
		CollectionClear(ItemGroupCollection, "")
		CollectionClear(ItemDiscountCollection, "")
		CollectionClear(ItemSubTotalCollection, "")
		CollectionClear(ItemPaymentCollection, "")
		
		QBAPIV3Cl.ItemXndx = 0
		QBAPIV3Cl.CheckItemXBounds(True, 0, 100, -33, False, False, "")
		
		' The full query runs unless all three hold: the bypass flag is True, the cache is
		' disabled and item caching is checked. Example: bypass True, cache off, items cached on
		' gives False Or False Or False, so GetItems runs instead.
		If chkBypassItemQueryLogical = False OrElse FormSettingsBase.chkCacheEnabled.Checked = True OrElse FormSettingsBase.chkCacheItems.Checked = False Then
			On Error Resume Next
			FormSplash.lblMsg.Text = "Getting Items from QuickBooks " & QBCompanyName
			FormSplash.lblMsg.Refresh()
			On Error GoTo ERH
			' SetCtls(False) and SetCtls(True) bracket the item query.
			Call SetCtls(False)
			
			If GetItemsAndPopulateCBO(cboItem, True, Nothing, pOutReason) = False Then
				Ndx = Ndx
			Else
			End If
			Call SetCtls(True)
			On Error Resume Next
			FormSplash.lblMsg.Text = "Back from Items from QuickBooks " & QBCompanyName
			FormSplash.lblMsg.Refresh()
			On Error GoTo ERH
		Else
			If qbCommonQBOV3.DoingQBOE Then
			Else
			End If
			If GetItems(pOutReason) = False Then
				Ndx = Ndx
			Else
			End If
		End If
		
		Row = 2
		iNdx = 0
		
		' The sales tax rate table is resized to 3 by 1 before the sales tax code query.
		ReDim SalesTaxCodesRateDblAR(2, 0)
		If aQBCom.SalesTaxCodeQuerySub("", "", Nothing, Nothing, Nothing, Nothing, "", "", pOutReason) = False Then
			Ndx = Ndx
		Else
		End If
		
		'Terms
		If aQBCom.TermsQuerySub(TermsCollection, "", "", "", Nothing, "", "", pOutReason) = False Then
		Else
			' The terms combo is filled only if the terms query succeeds.
			If PopulateCBOTerms(cboTerms, Nothing, "") = False Then
				Ndx = Ndx
			Else
			End If
		End If
		
		' Only the discount combo is cleared here. Shipping entries are added after whatever
		' cboItemExtraShipping already holds.
		cboItemExtraDiscount.Items.Clear()
		cboItemExtraDiscount.Items.Add("")
		' From version level 7, service items feed the shipping combo. When not using QBOE,
		' other-charge items also feed the shipping combo and discount items feed the discount
		' combo. The loops use the module-level Ret variables as loop variables.
		If thisPV >= 7 Then
			For Each qbCommonQBOV3.ItemServiceRet In qbCommonQBOV3.ItemServiceCollection
				cboItemExtraShipping.Items.Add(qbCommonQBOV3.ItemServiceRet.FullyQualifiedName)
			Next 
			If qbCommonQBOV3.DoingQBOE Then
			Else
				For Each qbCommonQBOV3.ItemOtherChargeRet In qbCommonQBOV3.ItemOtherChargeCollection
					cboItemExtraShipping.Items.Add(qbCommonQBOV3.ItemOtherChargeRet.FullyQualifiedName)
				Next 
				
				For Each qbCommonQBOV3.ItemDiscountRet In qbCommonQBOV3.ItemDiscountCollection
					cboItemExtraDiscount.Items.Add(qbCommonQBOV3.ItemDiscountRet.FullyQualifiedName)
				Next 
			End If
		End If
		
		WhereAT = "GL, Complete"
		GetLists = True
		
		fnDebug("Get Lists Exit " & CStr(GetLists) & " " & pOutReason, 5, False, True, True)
		Exit Function
' Records the error number, the description and the WhereAT stage. Under MyTesting it breaks and
' then retries the failing line. Otherwise it reports through a Yes/No prompt.
ERH: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Get Lists " & CStr(Ern) & " " & Erd & " " & WhereAT
		If MyTesting Then
			Debugger.Break()
			Resume 
		End If
		retB = 0 'clear any errors as we display this error here
		
		Msg = "The program had an error get the lists from QuickBooks " & vbCrLf & Msg
		ErrorHandling.DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
	End Function
	
	
	''' <summary>
	''' Logs its entry and returns True without querying anything. Its handler reports errors at
	''' INFO level.
	''' </summary>
	Public Function GetItems(Optional ByRef pOutReason As String = "") As Boolean
		On Error GoTo ERH
		retB = 0
		pOutReason = ""
		
		fnDebug("Get Items Entered ", 5, False, True, True)
		Return True
		
ERH: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Get Items err=" & CStr(Ern) & " " & Erd
		If MyTesting Then
			Debugger.Break()
			Resume 
		End If
		
		Msg = "Error occurred trying to get items" & vbCrLf & Msg
		ErrorHandling.DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
	End Function
	
	
	''' <summary>
	''' Launches Operations.pdf from ProdPath through ShellExecute, with AaaTeXEXEPath as the
	''' working directory, and stores the result in retB. If the file is absent, a message box names
	''' the missing path.
	''' </summary>
	Public Overloads Sub mnuSeeDoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeeDoc.Click
		If My.Computer.FileSystem.FileExists(OSCommon.ProdPath & "Operations.pdf") Then
			retB = CInt(ShellExecute(0, vbNullString, OSCommon.ProdPath & "Operations.pdf", vbNullString, OSCommon.AaaTeXEXEPath, SW_SHOWNORMAL))
		Else
			MsgBox(OSCommon.ProdPath & "Operations.pdf not available.")
		End If
	End Sub
	
End Class
