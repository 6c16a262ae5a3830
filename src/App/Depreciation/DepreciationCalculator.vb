' Computes depreciation for one asset by straight-line (SLN), sum-of-years'-digits (SYD) or
' double-declining (DDB) rules, choosing the rule by matching type against string-table labels
' without regard to case under Option Compare Text. With calculateOdd set, CalculateDepreciation
' returns the amount for the single Period; otherwise it returns the total accumulated through
' Period. DoubleDeclining wraps DDB and switches to straight-line partway through the life.
Option Compare Text

Imports SolleVik
Namespace Global.App.Depreciation
Module DepreciationCalculator

    Public Function CalculateDepreciation(ByVal type As String, ByVal Cost As Double, ByVal SalvageValue As Double, ByVal Life As Long, ByVal Period As Long, ByVal calculateOdd As Boolean) As Double
        Dim Bh As Double = 0
        Try
            Dim i As Long
            If calculateOdd Then
                If Period < Life Then
                    Select Case type
                        Case StringTable.StringTable.GetTable(761708)
                            Bh = Math.Round(SLN(Cost, SalvageValue, Life), 2)
                        Case StringTable.StringTable.GetTable(761718)
                            Bh = Math.Round(SYD(Cost, SalvageValue, Life, Period), 2)
                        Case StringTable.StringTable.GetTable(761728)
                            Bh = Math.Round(DoubleDeclining(Cost, SalvageValue, Life, Period), 2)
                    End Select
                Else
                    ' From Period = Life onward, the period takes the remainder. With Cost 1000,
                    ' SalvageValue 100, Life 3 and straight-line, the recursive call (matched
                    ' against the cumulative labels) returns 600, so this period gets 1000 - 600 -
                    ' 100 = 300, and the total reaches Cost - SalvageValue exactly despite
                    ' rounding.
                    Bh = Cost - CalculateDepreciation(type, Cost, SalvageValue, Life, Life - 1, False) - SalvageValue
                    Bh = Math.Round(Bh, 2)
                End If
            Else
                Dim BhTmp As Double = 0
                If Period < Life Then
                    Select Case type
                        Case StringTable.StringTable.GetTable(761738)
                            For i = 1 To Period
                                ' Each period is rounded before it is summed, so the accumulated
                                ' figure equals the sum of the per-period amounts as rounded in
                                ' the calculateOdd branch.
                                BhTmp += Math.Round(SLN(Cost, SalvageValue, Life), 2)
                            Next
                            Bh = Math.Round(BhTmp, 2)

                        Case StringTable.StringTable.GetTable(761748)
                            For i = 1 To Period
                                BhTmp += Math.Round(SYD(Cost, SalvageValue, Life, i), 2)
                            Next
                            Bh = Math.Round(BhTmp, 2)
                        Case StringTable.StringTable.GetTable(761758)
                            For i = 1 To Period
                                BhTmp += Math.Round(DoubleDeclining(Cost, SalvageValue, Life, i), 2)
                            Next
                            Bh = Math.Round(BhTmp, 2)
                    End Select
                Else
                    ' Once Period reaches Life, the whole depreciable amount has been taken.
                    Bh = Cost - SalvageValue
                End If
            End If
            Return Bh
        Catch
            ' Any exception gives the sentinel 99999999 instead of propagating.
            Return 99999999
        End Try
    End Function

    Private Function DoubleDeclining(ByVal Cost As Double, ByVal SalvageValue As Double, ByVal Life As Long, ByVal Period As Long) As Double
        Dim AccumDep As Double
        Dim Balance As Double = Cost
        Dim PeriodChange As Long
        Dim i As Long
        ' Finds PeriodChange, the first period in which spreading the remaining book value evenly
        ' over the periods left is at least that period's DDB amount. For Cost 1000, SalvageValue
        ' 0, Life 5, DDB gives 400, 240 and 144, then 216/2 = 108 >= 86.4, so PeriodChange is 4
        ' and periods 4 and 5 each return 108.
        For i = 1 To Life - 1
            AccumDep += DDB(Cost, SalvageValue, Life, i)
            Balance = Cost - AccumDep
            If (Balance - SalvageValue) / (Life - i) >= DDB(Cost, SalvageValue, Life, i + 1) Then
                PeriodChange = i + 1
                Exit For
            End If
        Next i
        If Period < PeriodChange Then
            Return DDB(Cost, SalvageValue, Life, Period)
        Else
            Return (Balance - SalvageValue) / (Life - PeriodChange + 1)
        End If
    End Function
End Module
End Namespace
