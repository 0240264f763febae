' Keeps a set of replacement lookup tables in step with the checked items of lstOptLookupRep,
' where each item index stands for one table by a fixed position. Each Rep procedure reads its
' checkbox: when it is checked, it calls GetReplFile with the table name, that table's two arrays
' and its Ndx counter, plus the shared TabName. When it is unchecked and the counter is above
' zero, it resets the counter and shrinks both arrays. Each procedure touches only its own arrays
' and counter, so they can run in any order.
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form


    Private Sub RepCountries()

        ' Item 6 is the Countries table; these positions must match the order of the items in
        ' lstOptLookupRep.
        If lstOptLookupRep.GetItemChecked(6) = True Then

            ' The table is loaded only while RepCountriesNdx is zero, so calling this again with
            ' the box still checked does not reload it.
            If RepCountriesNdx = 0 Then

                ' retB is read after GetReplFile returns, so a False result with retB equal to 2
                ' is passed over silently, and any other False result shows the message.
                If GetReplFile("Countries", RepCountriesFndAR, RepCountriesAR, RepCountriesNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False AndAlso retB <> 2 Then
                    MsgBox("Failed to load table")

                End If
            End If
        ElseIf (lstOptLookupRep.GetItemChecked(6) = False AndAlso RepCountriesNdx > 0) Then
            ' Unchecking clears the table only if something is held; with the counter already zero
            ' this branch is skipped.
            RepCountriesNdx = 0
            ' ReDim with upper bound 0 leaves one empty element and drops the old contents, so a
            ' counter of 5 becomes 0 and both arrays shrink to length 1.
            ReDim RepCountriesFndAR(RepCountriesNdx)
            ReDim RepCountriesAR(RepCountriesNdx)
        End If
    End Sub


    Private Sub RepAccntIncome()

        If lstOptLookupRep.GetItemChecked(8) = True Then

            ' Unlike the Countries, LineClass and Class loads, there is no counter guard here and
            ' the result is ignored, so each call with item 8 checked runs GetReplFile again.
            GetReplFile("AccntIncome", RepAccntIncomeFndAR, RepAccntIncomeAR, RepAccntIncomeNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(8) = False AndAlso RepAccntIncomeNdx > 0) Then
            RepAccntIncomeNdx = 0
            ReDim RepAccntIncomeFndAR(RepAccntIncomeNdx)
            ReDim RepAccntIncomeAR(RepAccntIncomeNdx)

        End If

    End Sub

    Private Sub RepJobStatus()

        If lstOptLookupRep.GetItemChecked(24) = True Then

            ' Item 24 is JobStatus; items 25 to 28 below follow the same unguarded pattern for
            ' JobType, JobName, BState and SState.
            GetReplFile("JobStatus", RepJobStatusFndAR, RepJobStatusAR, RepJobStatusNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(24) = False AndAlso RepJobStatusNdx > 0) Then
            RepJobStatusNdx = 0
            ReDim RepJobStatusFndAR(RepJobStatusNdx)
            ReDim RepJobStatusAR(RepJobStatusNdx)

        End If

    End Sub


    Private Sub RepJobType()

        If lstOptLookupRep.GetItemChecked(25) = True Then

            GetReplFile("JobType", RepJobTypeFndAR, RepJobTypeAR, RepJobTypeNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(25) = False AndAlso RepJobTypeNdx > 0) Then
            RepJobTypeNdx = 0
            ReDim RepJobTypeFndAR(RepJobTypeNdx)
            ReDim RepJobTypeAR(RepJobTypeNdx)

        End If

    End Sub

    Private Sub RepJobName()

        If lstOptLookupRep.GetItemChecked(26) = True Then

            GetReplFile("JobName", RepJobNameFndAR, RepJobNameAR, RepJobNameNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(26) = False AndAlso RepJobNameNdx > 0) Then
            RepJobNameNdx = 0
            ReDim RepJobNameFndAR(RepJobNameNdx)
            ReDim RepJobNameAR(RepJobNameNdx)

        End If

    End Sub


    Private Sub RepBState()

        If lstOptLookupRep.GetItemChecked(27) = True Then

            GetReplFile("BState", RepBStateFndAR, RepBStateAR, RepBStateNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(27) = False AndAlso RepBStateNdx > 0) Then
            RepBStateNdx = 0
            ReDim RepBStateFndAR(RepBStateNdx)
            ReDim RepBStateAR(RepBStateNdx)

        End If

    End Sub


    Private Sub RepSState()

        If lstOptLookupRep.GetItemChecked(28) = True Then

            GetReplFile("SState", RepSStateFndAR, RepSStateAR, RepSStateNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "")
        ElseIf (lstOptLookupRep.GetItemChecked(28) = False AndAlso RepSStateNdx > 0) Then
            RepSStateNdx = 0
            ReDim RepSStateFndAR(RepSStateNdx)
            ReDim RepSStateAR(RepSStateNdx)

        End If

    End Sub
    Private Sub RepLineClasses()

        If lstOptLookupRep.GetItemChecked(1) = True Then

            ' RepLCNdx plays the same guard role for LineClass as RepCountriesNdx does for
            ' Countries.
            If RepLCNdx = 0 Then


                ' With And, both operands are evaluated, but GetReplFile still runs before retB is
                ' compared.
                If GetReplFile("LineClass", RepLineClassFndAR, RepLineClassAR, RepLCNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False And retB <> 2 Then
                    MsgBox("Failed to load table")

                End If
            End If
        ElseIf (lstOptLookupRep.GetItemChecked(1) = False AndAlso RepLCNdx > 0) Then
            RepLCNdx = 0
            ReDim RepLineClassFndAR(RepLCNdx)
            ReDim RepLineClassAR(RepLCNdx)
        End If

    End Sub


    Private Sub RepClasses()


        If lstOptLookupRep.GetItemChecked(0) = True Then

            ' Item 0 is the Class table; it loads once while RepCLNdx is zero and is cleared on
            ' uncheck like the others.
            If RepCLNdx = 0 Then


                If GetReplFile("Class", RepClassFndAR, RepClassAR, RepCLNdx, 0, Nothing, Nothing, TabName, Nothing, "", Nothing, Nothing, "") = False And retB <> 2 Then
                    MsgBox("Failed to load table")

                End If
            End If
        ElseIf (lstOptLookupRep.GetItemChecked(0) = False AndAlso RepCLNdx > 0) Then
            RepCLNdx = 0
            ReDim RepClassFndAR(RepCLNdx)
            ReDim RepClassAR(RepCLNdx)
        End If

    End Sub


End Class
