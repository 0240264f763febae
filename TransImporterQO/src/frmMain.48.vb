' Builds the customer name for an imported record from the mapped columns of a split row,
' following whichever naming option is checked for the current store. MakeCustNm reads the fields
' through GetIfThereEither, picks a layout, attaches or looks up a job, and then applies the
' fallback, prefix and replacement steps. CustNmAdjust and CustNmRemoveFrom then cut the name at
' configured marker strings. A static cache in MakeCustNm keeps the last job lookup between calls.
' The shared flags retB and bStop report the outcome to the caller.
Imports System.Data.OleDb
Imports Intuit.Ipp.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Web.HttpUtility
Imports DevDefined.OAuth
Imports DevDefined.OAuth.Framework
Imports DevDefined.OAuth.Consumer
Imports QBOAPIV3DT.QBAPIV3Cl

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Defined Form Variables "

#End Region

#Region " Make Cust Nm (pFlds, pAddr1) - Makes the Cust Name with possible job name "
    ''' <summary>
    ''' Returns the customer name, or "" with retB = 2 when bStop was set. pAddr1 is rewritten only
    ''' when passed non-empty, and pOutRawName gets the unadjusted name.
    ''' </summary>
    Public Function MakeCustNm(ByRef pFlds() As String, Optional ByRef pAddr1 As String = "",
                                                        Optional ByRef pOutRawName As String = "",
                                                        Optional ByRef pDoJobLookup As Boolean = False,
                                                        Optional ByRef pOutReason As String = "") As String
        ' These statics persist across calls, so a run of rows with the same job name reuses one
        ' lookup result.
        Static LastCustJobSearch As String
        Static LastCustName As String
        Static LastCustNdx As Integer
        Dim RetStr As String = ""
        Dim i As Integer = 0
        Dim NamPhoneDigits As Short
        Dim LastName As String
        Dim FirstName As String
        Dim Company As String
        Dim City As String
        Dim State As String
        On Error GoTo ErrorHandler

        retB = 0
        pOutReason = ""
        Dim li As Integer = FormSettings.CustNameMaxLen
        pOutRawName = ""
        Dim RetName As String
        Dim RawName As String = ""
        Dim CoAddr1 As String
        Dim CustNameFld As String
        Dim JobName As String
        Dim CoAddr2 As String
        Dim CoAddr3 As String

        ' Each field is read from the column chosen in its combo box. Note that CoAddr3 comes from
        ' the last-name column, CustNameFld from phone 1, City from email, State from account
        ' number and CoAddr1 from the name column.
        GetIfThereEither(FirstName, cboColsFNameEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(CoAddr3, cboColsLNameEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(CoAddr2, cboColsMNameEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(CustNameFld, cboColsPhone1En, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(Company, cboColsCompanyEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(JobName, cboColsJobEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        ' Phone 2 is used only when phone 1 gives nothing.
        If CustNameFld = "" Then
            GetIfThereEither(CustNameFld, cboColsPhone2En, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        End If
        GetIfThereEither(City, cboColsEmailEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(State, cboColsAcctNoEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")
        GetIfThereEither(CoAddr1, cboColsNameEn, False, Nothing, pFlds, False, False, "", 0, True, -4, "", "")

        ' The raw name prefers the name column and otherwise joins first and last name.
        RawName = CoAddr1
        If RawName = "" Then RawName = Trim(FirstName & " " & CoAddr3)
        If pAddr1 <> "" Then
            pAddr1 = CoAddr1
            If CoAddr1 = "" Then pAddr1 = FirstName & " " & CoAddr3
        End If

        FirstName = Trim(FirstName)
        CoAddr3 = Trim(CoAddr3)
        CustNameFld = Trim(CustNameFld)
        City = Trim(City)
        Dim AllJobCust As String = Trim(FirstName & CoAddr3 & CoAddr1)

        ' A blank or non-numeric digit count for this store falls back to 20 characters.
        If FormSettings.txtNamePhoneDigits(ThisStoreNdx).Text = "" Or Not IsNumeric(FormSettings.txtNamePhoneDigits(ThisStoreNdx).Text) Then
            Msg = "txtNamePhoneDigits is invalid using 20"
            NamPhoneDigits = 20
        Else
            NamPhoneDigits = Val(FormSettings.txtNamePhoneDigits(ThisStoreNdx).Text)
        End If
        '-------------------------------
        'Remove any strings from Cust Name
        '-------------------------------
        For i = 0 To rmNdx - 1
            ' Each of the first rmNdx strings in RemoveAR is stripped from the phone text before
            ' its trailing digits are taken.
            CustNameFld = Replace(CustNameFld, RemoveAR(i), "")
        Next
        ' LastName holds the trailing phone digits, not a surname. For example, "555-123-4567"
        ' with 4 digits gives "4567".
        LastName = Trim(Strings.Right(CustNameFld, NamPhoneDigits))

        '-----------------------------------
        'Check & put Cust Name from Dropdown box - if option set
        '--------------------------------------
        If FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(13) Then
            ' Option 13 takes the selected customer dropdown text and skips the job, prefix,
            ' replacement and adjustment steps below.
            RetName = Trim(cboCustomer(chkCustomerSorted.CheckState).Text)
            RetStr = RetName


        Else
            ' Option 8 uses the company. When the company is blank, it falls back to the name
            ' column and then to "Last, First" plus digits, and logs the substitution.
            If FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(8) Then
                RetName = Company
                If Company = "" Then
                    If RetName = "" Then RetName = CoAddr1
                    If RetName = "" Then RetName = CoAddr3 & ", " & FirstName & LastName
                    Msg = "Company Name specified but it is blank - using name " & RetName
                    WriteLogFormated(TheName, TheRefNo, InCntWorkingOn, Msg, DoingTrns, "INFO", "", "", "", False)
                    If RetName = "" Then RetName = CoAddr1
                End If
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(1) Or
                FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(2) Then
                ' Options 1 and 2 use the name column plus digits when only that column is filled.
                ' Otherwise they use first and last name plus digits, and option 2 adds a space
                ' before the digits. "Ann", "Lee", "4567" gives "Ann Lee 4567" under option 2 and
                ' "Ann Lee4567" under option 1.
                If Len(CoAddr1) > 0 And FirstName = "" And CoAddr3 = "" Then
                    RetName = Trim(CoAddr1 & LastName)
                Else
                    If FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(2) Then
                        RetName = Trim(FirstName & " " & CoAddr3 & " " & LastName)
                    Else
                        RetName = Trim(FirstName & " " & CoAddr3 & LastName)
                    End If
                End If
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(3) Then
                ' Option 3 gives the "Lee, Ann 4567" form.
                If Len(CoAddr1) > 0 And FirstName = "" And CoAddr3 = "" Then
                    RetName = Trim(CoAddr1 & LastName)
                Else
                    RetName = Trim(CoAddr3 & ", " & FirstName & " " & LastName)
                End If
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(0) Then
                RetName = Trim(CoAddr1)
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(7) Then
                RetName = Trim(CoAddr1 & LastName)
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(4) And Len(CoAddr1) = 0 Then
                ' Options 4 and 5 apply only when the name column is empty.
                RetName = Trim(FirstName & " " & CoAddr3)
                If RetName = "" Then RetName = CoAddr1
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(5) And Len(CoAddr1) = 0 Then
                RetName = Trim(CoAddr3 & ", " & FirstName)
                ' When both names are blank, "Lee, Ann" reduces to ", ", so the comma test catches
                ' the empty case.
                If Trim(Replace(RetName, ",", "")) = "" Then RetName = CoAddr1
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(6) And Len(CoAddr1) = 0 Then
                ' Option 6 uses the email-column value whether or not the name column is filled.
                RetName = City
                If RetName = "" Then RetName = CoAddr1
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(6) Then
                RetName = City
                If RetName = "" Then RetName = CoAddr1
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(9) Then
                ' Options 9 to 11 mirror the name-column, 1 and 3 layouts but append the
                ' account-number value instead of phone digits.
                RetName = CoAddr1 & State
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(10) Then
                If Len(CoAddr1) > 0 And FirstName = "" And CoAddr3 = "" Then
                    RetName = Trim(CoAddr1 & State)
                Else
                    RetName = Trim(FirstName & " " & CoAddr3 & State)
                End If
            ElseIf FormSettings.lstOptsName(ThisStoreNdx).GetItemChecked(11) Then
                If Len(CoAddr1) > 0 And FirstName = "" And CoAddr3 = "" Then
                    RetName = Trim(CoAddr1 & State)
                Else
                    RetName = Trim(CoAddr3 & ", " & FirstName & " " & State)
                End If
            ElseIf CoAddr1 <> "" Then
                ' With no option checked, the name column wins.
                RetName = CoAddr1
                RawName = CoAddr1
                RetName = CoAddr1

            Else
                ' Otherwise first, last and the (empty) name column are joined.
                RetName = Trim(FirstName & " " & CoAddr3 & " " & CoAddr1)
            End If
            ' A filled name column replaces whatever the options produced, with ":" and the job
            ' appended. For example, "Acme" and job "Roof" give "Acme:Roof".
            If CoAddr1 <> "" Then
                If JobName <> "" Then CoAddr1 = CoAddr1 & ":" & JobName
                RawName = CoAddr1
                RetName = CoAddr1
            ElseIf JobName <> "" Then
                ' With no name column, a job triggers a lookup only when the caller requests it.
                If pDoJobLookup Then
                    If lstOptSettingsPremier.GetItemChecked(0) Or True Then
                        ' The cache is reused only for the same non-empty job name with a stored
                        ' index above -1.
                        If JobName = LastCustJobSearch AndAlso LastCustJobSearch <> "" AndAlso LastCustNdx > -1 Then
                            CoAddr1 = LastCustName
                            ThisCustomerNdx = LastCustNdx
                        Else
                            'Go Check Jobs file for correct customer name to assign this job to
                            Dim FndCustKey As String = ""
                            ' On a successful query, the customer name is read from CustomerFNAR
                            ' at ThisCustomerNdx.
                            If aQBRelated.CustomerQueryFromTabOrQB(JobName, FndCustKey, JobName, pDoJobLookup, True, Nothing, True, False, False, "") Then
                                CoAddr1 = CustomerFNAR(ThisCustomerNdx)
                            Else
                                ' When the query fails, the job name itself becomes the customer
                                ' name.
                                CoAddr1 = JobName
                            End If
                        End If
                        RetName = CoAddr1
                        ' The cache is updated only here, with the looked-up name before any
                        ' prefix or adjustment.
                        LastCustJobSearch = JobName
                        LastCustName = CoAddr1
                        LastCustNdx = ThisCustomerNdx
                    End If
                End If
            End If

            RetName = Trim(RetName)
            ' A lone comma left by the "Last, First" layouts counts as empty.
            If RetName = "," Then RetName = ""
            ' An empty name falls back to the customer dropdown text.
            If RetName = "" Then
                RetName = Trim(cboCustomer(chkCustomerSorted.CheckState).Text)
            End If

            pOutRawName = RawName
            If Trim(txtPrefixNames.Text) <> "" Then
                ' In the prefix text, "~" stands for a space, so "W~" prefixes "W ".
                RetName = Replace(txtPrefixNames.Text, "~", " ") & RetName
            End If
            If FormSettings.lstOptLookupRep.GetItemChecked(5) Then
                ' Replacement-table substitution runs only when item 5 of the lookup options is
                ' checked.
                RetName = MakeReplace(RetName, RepCustomerNameFndAR, RepCustomerNameAR, RepCustomerNameNdx, Nothing, "", False, Nothing, False, "", -4, False, "")
            End If
            ' If the replacement emptied the name, it is rebuilt from first and last name plus any
            ' job.
            If RetName = "" Then
                RetName = Trim(FirstName & " " & CoAddr3)
                If JobName <> "" Then RetName = RetName & ":" & JobName
            End If

            RetName = CustNmAdjust(RetName)
            RetStr = RetName
        End If

        ' A pending stop request is consumed here. It blanks the result and sets retB to 2 for the
        ' caller.
        If bStop Then
            bStop = False
            retB = 2
            RetStr = ""
        End If
        fnDebug("Make Cust Nm Exit " & RetStr & " " & pOutReason & " Last Job=" & LastCustJobSearch & " last name=" & LastCustName & " last ndx=" & LastCustNdx & " ret b " & retB, 5, False, True, True)
        Return RetStr
ErrorHandler:
        ' Errors record their number and text in Ern, Erd and Msg. Only in testing mode does
        ' execution halt and retry the failing line.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Cust Nm Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
    End Function

    ''' <summary>
    ''' Cuts the name just before the first occurrence of the cboCustRemoveAfter text, where "~"
    ''' means space. The cut applies only when thisPV is at least 7 and both strings are non-empty.
    ''' </summary>
    Private Function CustNmRemoveFrom(ByRef pName As String) As String

        Dim locLoc As Short
        Dim locRemFrom As String = ""
        Dim locNewName As String = ""
        Dim locName As String = Trim(pName)
        locRemFrom = Replace(Trim(FormSettings.cboCustRemoveAfter.Text), "~", " ")

        If thisPV < 7 Then Return locName
        If locName = "" Then
        ElseIf locRemFrom = "" Then
        Else
            ' A marker at position 1 leaves nothing before it, so the result is "".
            locLoc = InStr(locName, locRemFrom)
            If locLoc > 0 Then
                locNewName = Trim(Strings.Left(locName, locLoc - 1))
                fnDebug("CustNmRemove " & locName & " with " & locNewName, 5, False, True, True)
                Return Trim(locNewName)
            End If
        End If
        Return locName
    End Function

    ''' <summary>
    ''' Truncates the trimmed name at the first occurrence of the truncation characters, where "~"
    ''' means space, then passes it to CustNmRemoveFrom. For example, "Acme Co - Main" with "~-"
    ''' finds " -" at 8 and keeps "Acme Co".
    ''' </summary>
    Public Function CustNmAdjust(ByRef pName As String) As String

        Dim locTemp As String = ""
        Dim locLoc As Short
        Dim locVal1 As String = ""
        Dim locName As String = ""
        locName = Trim(pName)
        ' An empty name returns at once without running the removal step.
        If locName = "" Then Return locName
        If FormSettings.txtCustNameTrancChars.Text = "" Then
        ElseIf FormSettings.txtCustNameTrancChars.Text = "" Then
        Else
            locTemp = Replace(FormSettings.txtCustNameTrancChars.Text, "~", " ")
            locLoc = InStr(locName, locTemp)
            If locLoc > 0 Then
                locVal1 = Trim(Strings.Left(locName, locLoc - 1))
                fnDebug("Make CustNm Truncated from " & locName & " to " & locVal1, 5, False, True, True)
                locName = locVal1
            End If
        End If
        ' Removal runs after truncation, so it sees the already shortened name.
        locName = CustNmRemoveFrom(locName)
        Return locName
    End Function

#End Region

End Class
