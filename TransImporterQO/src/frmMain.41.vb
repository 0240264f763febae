' Fills the main form's list controls when it loads. Outside testing it drops placeholder tabs,
' then fills each sort-column combo from the column-name table. When the QuickBooks connection is
' open, it fills the income, cost-of-goods and asset account combos from the cached account
' collection, querying that collection first if it is empty. Any error jumps to one handler that
' writes the reason into pOutReason, and every exit path ends at ExitHere, which logs that reason.
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT
Imports TransImporterQO.ExcelStuffM

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pOutReason comes back empty on success and holds the error number, its hex form and the
    ''' description after a failure.
    ''' </summary>
    Private Sub loadStuff(Optional ByRef pOutReason As String = "")
        Dim i As Int32 = 0
        Dim Accnt As String
        Dim isQBAccntOpen As Int32 = 0
        Dim isQBOAccntOpen As String = ""
        Dim acntType As String = ""
        Dim elemX As String
        Dim elemNamex As String = ""
        Dim boolX As Boolean
        Dim acntE As AccountTypeEnum

        pOutReason = ""
        On Error GoTo ErrorHandler

        SSTab1.SelectedIndex = 0
        If MyTesting = False Then
            ' Walks backward so RemoveAt does not shift the indexes still to be visited; index 0
            ' is never checked, so the first tab always stays.
            For i = SSTab1.TabPages.Count - 1 To 1 Step -1
                If Strings.Left(SSTab1.TabPages(i).Text, 4) = "Tab " Then
                    SSTab1.TabPages.RemoveAt(i)
                End If
            Next i
        End If

        cboAccntAsset.Items.Clear()
        cboAccntAsset.Items.Add("")
        SetPVEnables(Me, "for testing", True, False, False, "internal use", ToolTip1)


        For Each CBO In cboColSort
            CBO.Items.Clear()
            CBO.Items.Add("")
            ' Index 0 holds the blank entry, so combo index n maps to ColNames(n).
            For i = 1 To ColsAZMax
                CBO.Items.Add(ColNames(i))
            Next i
            CBO.SelectedIndex = 0
        Next

        ' When not opened, the asset combo keeps only the single blank entry added above.
        If QBOpened = True Then

            'get the Acct list
            If QBAPIV3Cl.AccountCollection Is Nothing Then
                aQBCom.AccountQuerySub(Nothing, "", "", "", "FullyQualifiedName,Name,Desc,AccountType,IsActive,ParentRef,ListID", Not IncludeRetElNOTSupported, True, "", False, "", "", "true", "")
            ElseIf QBAPIV3Cl.AccountCollection.Count = 0 Then
                aQBCom.AccountQuerySub(Nothing, "", "", "", "FullyQualifiedName,Name,Desc,AccountType,IsActive,ParentRef,ListID", Not IncludeRetElNOTSupported, True, "", False, "", "", "true", "")
            End If
            cboAccntAsset.Items.Clear()
            cboAccntAsset.Items.Add("")
            cboAccntCOGS.Items.Clear()
            cboAccntCOGS.Items.Add("")
            cboAccntIncome.Items.Clear()
            cboAccntIncome.Items.Add("")
            For Each AccountRet In QBAPIV3Cl.AccountCollection
                QBAPIV3Cl.QBGetVal(AccountRet.Active, isQBOAccntOpen, False, False, False)
                isQBAccntOpen = CInt(AccountRet.AccountType)
                Accnt = AccountRet.Name
                elemX = AccountRet.FullyQualifiedName
                If elemX = "" Then elemX = Accnt
                boolX = True
                B = False
                If isQBOAccntOpen = "" Then B = True
                If B = False Then
                    boolX = False
                End If
                acntE = AccountRet.AccountType
                acntType = AccountRet.AccountType.ToString
                elemNamex = AccountRet.FullyQualifiedName
                ' Pads short names so the tilde and type name line up, e.g. a 5-character name
                ' gets 20 spaces, while a 30-character name gives -5, which is clamped to 0.
                isQBAccntOpen = 25 - Len(elemX)
                If isQBAccntOpen < 0 Then isQBAccntOpen = 0

                elemNamex = Space(isQBAccntOpen) & "       ~"
                acntType = elemNamex & acntType

                ' Accounts whose type value is 0 are left out of all three lists.
                Select Case acntE
                    Case 0
                    'do nothing
                    Case Else

                        If acntE = 10 Then
                            cboAccntIncome.Items.Add(elemX & acntType)
                            ' Only the first matching account becomes the default, since later
                            ' ones find SelectedIndex already set.
                            If cboAccntIncome.SelectedIndex < 0 Then cboAccntIncome.SelectedIndex = cboAccntIncome.Items.Count - 1
                        End If
                        If acntE = 11 Or acntE = 12 Or acntE = 14 Then
                            cboAccntCOGS.Items.Add(elemX & acntType)
                            If cboAccntCOGS.SelectedIndex < 0 Then cboAccntCOGS.SelectedIndex = cboAccntCOGS.Items.Count - 1
                        End If

                        ' Every nonzero account goes into the asset list, but only a type 2
                        ' account can become its default selection.
                        cboAccntAsset.Items.Add(elemX & acntType)
                        If acntE = 2 Then
                            If cboAccntAsset.SelectedIndex < 0 Then cboAccntAsset.SelectedIndex = cboAccntAsset.Items.Count - 1
                        End If
                End Select

            Next
            lblMsg.Text = ""

        Else
            lblMsg.Text = "QuickBooks Not Opened "
        End If

ExitHere:
        fnDebug("Load Stuff exit , Reason=" & pOutReason, 5, False, True, True)
        Exit Sub

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Load Stuff Err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd
        ' In testing, execution breaks into the debugger, then Retry reruns the failing line,
        ' Ignore skips it and Abort leaves through ExitHere.
        If MyTesting = True Then
            Stop
            Select Case MsgBox(pOutReason & vbCrLf & vbCrLf & "Retry=Resume, Ignore=next Line, Go to Exit", vbAbortRetryIgnore)
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
                Case MsgBoxResult.Abort
                    Resume ExitHere
                Case Else
                    Exit Sub
            End Select
        End If
        DoErrorsNoReturn(pOutReason, "CRITICAL" & vbTab & vbTab & vbTab & pOutReason,
                  "Hit YES to continue, NO to terminate",
                  MsgBoxStyle.YesNo, vbNo, False, False, True, False, Nothing)
        ' Resuming at ExitHere clears the error state and still logs the reason before leaving.
        Resume ExitHere


    End Sub


End Class
