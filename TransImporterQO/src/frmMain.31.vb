' Works out the inventory item name for the current import row and ties it to an index in the
' loaded item arrays (ThisItemNdx). The name comes from the header fields, a mapped column, pItem
' or the description. It is cleaned, trimmed, replaced and split as the settings ask, then matched
' against ItemXFNAR, then looked up, then queried in QuickBooks Online. An unfound item may be
' added, or the user is asked to retry, skip or cancel. The retB, ThisItemNdx, split arrays and
' WhereAt values are shared with callers and the error handler.
Imports System.Exception
Imports System.Runtime.InteropServices
Imports TransImporterQO.frmMain
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT
Imports QBOAPIV3DT.QBAPIV3Cl
Imports TransImporterQO.CommonM
Imports DevDefined.OAuth.Framework

Partial Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the item name and leaves ThisItemNdx at the matching index or -1. retB reports the
    ''' outcome: 7 for a total line and 2 for cancel. pOutReason collects the reasons from lookups.
    ''' </summary>
    Function GetInvItem(Optional pItem As String = "", Optional pOffSet As Int16 = 0,
                        Optional pNdx As Int16 = 0, Optional ByRef pOutReason As String = "") As String
        GetInvItem = ""
        ' Errors go to eDoError, which reads WhereAt to report and sometimes ignore them, so
        ' WhereAt is updated as the steps run.
        On Error GoTo eDoError
        Dim I As Int32
        Dim tAR() As String
        Dim j1 As Int16
        Dim TempItemAlis As String
        Dim q1 As String
        Dim sCol As String
        Dim ItemRet
        Dim ItemFound As Intuit.Ipp.Data.Item


        fnDebug("Get Inv Item Entered item=" & pItem & " ndx=" & ThisItemNdx)

        ' The loop runs again only when the user answers Yes to retry a missing item. Every other
        ' path leaves by Exit Do or GoTo EndItm.
        Do
            pOutReason = ""
            retB = 0

            ' TheSKU is refilled from column 126 on each pass, whichever way the name is found.
            GetIfThereEither(TheSKU, 126)

            ' In header-names mode the name comes from HdrFlds with the offset. It then skips all
            ' cleanup, lookup and querying.
            If chkItemNamesInHeader.Checked Then
                GetIfThereEither(GetInvItem, 1, False, Nothing, HdrFlds,,,, pOffSet,, ,, pOutReason)
                I = I
                GoTo EndItm
            End If

            If pItem = "" Then
                ' When column 1 holds more than two characters or starts with a quote, the value
                ' is read without pOffSet.
                If Len(cboCol(1).Text) > 2 OrElse cboCol(1).Text.StartsWith("""") Then
                    GetIfThereEither(GetInvItem, 1)
                Else
                    GetIfThereEither(GetInvItem, 1, False, Nothing,,,,, pOffSet)
                    I = I
                End If

                If GetInvItem <> "" Then
                    ' " - Other" is 8 characters, so "Widget - Other" becomes "Widget".
                    If GetInvItem.EndsWith(" - Other") Then
                        GetInvItem = Trim(Strings.Left(GetInvItem, Len(GetInvItem) - 8))
                    End If
                End If
                If GetInvItem <> "" Then
                    ' Total rows return an empty name with retB 7, so the caller can tell a
                    ' skipped total from a missing item.
                    If GetInvItem.StartsWith("Total ") OrElse GetInvItem.Contains(":Total ") Then
                        'dont add total as a sku or description
                        fnDebug("Get Inv Item Total line - skipping " & qbCommonQBOV3.Item & " row=" & Row)
                        GetInvItem = ""
                        retB = 7
                        GoTo EndItm
                    End If
                End If

                fnDebug("Get Inv Item was blank item=" & pItem & " ndx=" & ThisItemNdx)

                ' ReDim clears sAR to five empty slots. Joining pads "Widget" to "Widget::::". The
                ' three "::" passes shrink that to "Widget:", and the trailing colon is cut.
                ' Spaces around colons are also dropped, so "A : B" becomes "A:B".
                ReDim sAR(4)
                sAR(0) = GetInvItem
                GetInvItem = Join(sAR, ":")
                GetInvItem = Replace(Replace(Replace(Replace(Replace(Replace(GetInvItem, "::", ":"), "::", ":"), "::", ":"), " : ", ":"), " :", ":"), ": ", ":")
                If Strings.Right(GetInvItem, 1) = ":" Then
                    GetInvItem = Strings.Left(GetInvItem, Len(GetInvItem) - 1)
                End If
            Else
                GetInvItem = pItem
            End If

            ' With option 13, a blank item name falls back to the row's description.
            If GetInvItem = "" AndAlso lstOptSettings.GetItemChecked(13) Then
                GetInvItem = GetDesc(pOffSet)
            End If

            If Trim(FormSettings.cboItemRemoveAfter.Text) <> "" Then
                ' Text after the remove-after marker is stripped only when thisPV is 7 or more.
                If thisPV >= 7 Then 'V72A changed from 8 to 7
                    GetInvItem = RemoveFrom4ItemName(GetInvItem)
                End If
            End If

            If FormSettings.lstOptLookupRep.GetItemChecked(2) Then
                q1 = GetInvItem
                GetInvItem = MakeReplace(GetInvItem, RepItemFndAR, RepItemAR, RepItemNdx,, ,, RepItemListIDAR)
                ' A replaced name is looked up again: the index found for the file's own name does not fit it.
                If GetInvItem <> q1 Then ThisItemNdx = -1
            End If

            If GetInvItem <> "" Then
                ItemSplitAR = New String() {GetInvItem}
                ' A "~" in the split setting stands for a space. ItemSplitDLM is read from the
                ' setting only while it is empty. ItemSplitNdx is the last part's index, so a name
                ' that splits into two or more parts skips the index search below.
                If FormSettings.txtItemsSplit(ThisStoreNdx).Text <> "" Then
                    If ItemSplitDLM = "" Then
                        ItemSplitDLM = Replace(FormSettings.txtItemsSplit(ThisStoreNdx).Text, "~", " ")
                    End If
                    ItemSplitAR = Split(GetInvItem, ItemSplitDLM)
                    ItemSplitNdx = UBound(ItemSplitAR)
                    fnDebug("Get Inv Item - Split ndx=" & ItemSplitNdx & " Item=" & GetInvItem)
                End If
            End If

            ' SizesAR is reset to nine empty slots on every pass.
            SizesAR = New Object(8) {}
            WhereAt = "GI, Entry "

            WhereAt = "GI, aqb.ThisItemNdx=" & ThisItemNdx & " " & GetInvItem
            If ThisItemNdx < 0 AndAlso ItemSplitNdx <= 0 Then
                ThisItemNdx = -1
                q1 = UCase(GetInvItem)

                ' The scan starts where the cleaned name sits in ItemXFNAR, or at 0. Matching ignores case
                ' and, with option 15, also accepts the alias.
                I = Array.IndexOf(ItemXFNAR, GetInvItem)
                ' IndexOf is an exact, case-sensitive match. When it hits, the scan matches at
                ' once; otherwise the scan starts at 0 and compares in upper case.
                If I < 0 Then I = 0
                For I = I To ItemXNDX - 1
                    sCol = UCase(ItemXFNAR(I))
                    TempItemAlis = ""
                    If lstOptSettings.GetItemChecked(15) Then
                        TempItemAlis = UCase(ItemXNameAR(I))
                    End If
                    ' Or evaluates both sides. An empty alias is excluded, so a blank name cannot
                    ' match every blank alias.
                    If q1 = sCol Or (q1 = TempItemAlis And TempItemAlis <> "") Then
                        ThisItemNdx = I
                        GetInvItem = ItemXFNAR(I)

                        Exit For
                    End If

                    If I = 11 Then
                        I = I
                    End If
                Next

                ' When the arrays give no match, ItemLookupBy is tried with -4 and may change the
                ' name.
                If GetInvItem <> "" AndAlso ThisItemNdx < 0 Then
                    GetInvItem = ItemLookupBy(GetInvItem, -4)
                End If

                WhereAt = "GI, B4  SettingsDontCheckItemInQBEn " & ThisItemNdx
                ' QuickBooks is queried only if query-each-time is on or option 5 is off, and no
                ' index is known yet.
                If (FormSettingsBase.ckkQBOEQueryEachTime.Checked OrElse Not lstOptSettings.GetItemChecked(5)) AndAlso ThisItemNdx < 0 Then
                    WhereAt = "GI, lst Opt Settings DontCheckItemInQBE  " & GetInvItem
                    If ThisItemNdx < 0 AndAlso GetInvItem <> "" Then
                        ThisItemNdx = GetThisItemNdx(GetInvItem)
                    End If

                    If ThisItemNdx < 0 AndAlso GetInvItem <> "" Then
                        ' On success the found item joins ItemCollection. AddItemToAR stores it
                        ' when slot ItemXNDX is empty; otherwise ThisItemNdx points at that slot.
                        ' Both cases leave the loop.
                        If aQBCom.ItemQuerySub(GetInvItem, QBCommonCL.ENActiveStatus.AllQB, , , , , , , , , , , , , ItemRet, ItemFound, , , , , , , , , , , , , , , , , , , , , , , , , , , , , , pOutReason) Then
                            WhereAt = "GI, after aqbcom.ItemQuerySub"

                            If ItemRet Is Nothing Then
                                pOutReason &= "My ItemRet is noting "

                                GoTo EndItm
                            End If

                            Dim xTyp As ItemTypeEnum = ItemFound.Type

                            ItemCollection.Add(ItemFound, Nothing, Nothing, Nothing)
                            If ItemXFNAR(ItemXNDX) = "" Then
                                If AddItemToAR(GetInvItem, ItemFound, ItemRet, xTyp, , , , pOutReason) Then
                                Else
                                    ' item may be here no need to say it not
                                    I = I
                                End If
                            Else
                                ThisItemNdx = ItemXNDX
                            End If

                            I = I
                            Exit Do
                        End If

                        WhereAt = "GI, after aqbcom.ItemQuerySub bad " & StatusCode & " " & StatusMessage
                        ' retB 2 after the failed query means cancel, so the name is blanked.
                        If retB = 2 Then
                            GetInvItem = ""
                            GoTo EndItm
                        End If
                        Dim DefName As String = ""
                        ' DefName is read from the taxable-item column and passed to
                        ' PreAddTheItem.
                        GetIfThereEither(DefName, cboColsTaxableItemEn, False, Nothing, Nothing, False, False, "", 0, True)

                        ' With add or ask on, a successful add exits the loop with the name kept.
                        ' A cancel blanks the name. Any other failure jumps to the end with the
                        ' name kept.
                        If FormMain.chkAddItem.Checked OrElse FormMain.chkItemNotFoundAsk.Checked Then
                            If ThisItemNdx < 0 Then
                                If PreAddTheItem(GetInvItem, DefName, , pOutReason) Then
                                    Exit Do
                                ElseIf retB = 2 Then
                                    GetInvItem = ""
                                    GoTo EndItm
                                Else
                                    GoTo EndItm
                                End If

                            End If
                        End If

                        Msg = "Item (" & GetInvItem & ") was not found in QuickBooks. Fix in QuickBooks and " &
                                  "retry this item or Skip it?  Enter Yes to fix in QuickBooks and retry, no to skip transaction, cancel to cancel import"

                        WhereAt = "GI, B4 Clipbard "

                        ' The name goes to the clipboard so it can be pasted while fixing
                        ' QuickBooks. A clipboard error 5 sets bClipBoardDisabled in the handler
                        ' and resumes.
                        If Not bClipBoardDisabled Then
                            My.Computer.Clipboard.Clear()
                            My.Computer.Clipboard.SetText(GetInvItem)
                        End If

                        DoErrorsNoReturnStdCancel(Msg, "ERROR")

                        GetInvItem = ""
                        ' The code treats retB 2 from the prompt as cancel, 6 as retry, and
                        ' anything else as skip.
                        If retB = 2 Then
                            lblMsg.Text = "Canceled (GI0003081)"
                            GetInvItem = ""
                            GoTo EndItm
                        End If
                        If retB = 6 Then 'yes do the retry
                            retB = 0
                        Else 'skip
                            GoTo EndItm
                        End If
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        WhereAt = "GI, Done " & GetInvItem
        ' This point is reached only by Exit Do. Here a blank name falls back to cboItem.Text;
        ' GoTo EndItm paths keep their blank.
        If GetInvItem = "" Then GetInvItem = cboItem.Text

EndItm:
        Dim o1 As String
        o1 = ""
        ' Type details are logged only when an index was found.
        If ThisItemNdx > -1 Then
            o1 = " Type=" & ItemXTypeStrAR(ThisItemNdx) & " " & CInt(ItemXTypeAR(ThisItemNdx))
        End If
        fnDebug("Get Inv Item Exit " & GetInvItem & " " & pOutReason & o1 & " ndx=" & ThisItemNdx)

        Exit Function
eDoError:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Item Err=" & Ern & " " & Erd & " " & WhereAt
        ' A WhereAt ending in "Ignore 9" makes error 9 resume at the next line.
        tAR = Split(WhereAt, " ")

        j1 = UBound(tAR)
        If j1 > 0 Then
            If tAR(j1 - 1) = "Ignore" And Val(tAR(j1)) = Ern Then
                Resume Next
            End If
        End If

        ' In testing, execution stops in the debugger and then retries the failing line.
        If MyTesting Then
            Stop
            Resume
        End If

        If Ern = 5 AndAlso InStr(UCase(Erd), "CLIPBOARD") <> 0 Then
            fnDebug(Msg)
            bClipBoardDisabled = True
            Resume Next
        End If

        ' Other errors clear retB and report the row. The function returns whatever name it held.
        retB = 0
        Msg = "The program had an error trying to do a trans " & Chr(13) & Chr(10) & Msg
        Msg &= Chr(13) & Chr(10) & "row=" & InCntWorkingOn
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
    End Function

End Class
