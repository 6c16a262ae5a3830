' Recalculates the user-defined report by copying the form's formula table into the shared
' LookupHelpers.ReferenceTable and evaluating every grid cell there, leaving _formulaTable
' unchanged. Pre-processing runs ExtractMatchingTerms over a fixed set of column pairs, formula
' cells are evaluated in repeated passes, and numeric results of formula cells are rounded.
' Post-processing then runs ExtractKeywords over another set of column pairs. LoadLookupTable and
' ReferenceDate must be set before any evaluation, because EvaluateFormula works against that
' shared state. The method finally switches the view to results and raises a warning if a specific
' cell value was seen.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports OleDbLookups
Imports DataConversion
Imports Helpers
Imports Logging
Imports AppConfig
Imports Text2


Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid1's row and column counts drive every loop, so the grid must match _formulaTable's
    ''' shape. Grid row r maps to table row r-1, and grid column c maps to the column named by the
    ''' string-table prefix plus ColumnNumberToLetters(c).
    ''' </summary>
    Private Sub RecalculateReportFormulas()
        Dim bExitLoop As Boolean, nLoop, Row, Col As Integer
        Dim s As String, sCalculate As String = "", nCount, nCompletePercent As Long, dbStartTime, dbCurTime As Double
        Dim rowFill, rowFill1 As DataRow
        Try
            ' The lookup data and the reference date are loaded first so that every formula
            ' evaluated below sees the selected report period.
            LookupHelpers.LoadLookupTable()
            LookupHelpers.ReferenceDate = CDate(comboReportPeriod.SelectedValue)

            'Copy report table to a new table
            LookupHelpers.ReferenceTable = New DataTable
            ' Evaluation writes results into this copy, so the original formulas stay available
            ' for the rounding step further down.
            LookupHelpers.ReferenceTable = _formulaTable.Copy

            ' The flag is reset for every recalculation and only set again when a cell holds the
            ' specific string checked in the calculation loop.
            _isBusy = False
            For Each rowFill In LookupHelpers.ReferenceTable.Rows
                ' Each line writes ExtractMatchingTerms of one source column's text into a target
                ' column of the same row. ToStringOrEmpty is used here so that a DBNull cell is
                ' passed on as text.
                rowFill(StringTable.GetString(684048)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684064))))
                rowFill(StringTable.GetString(684080)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684096))))
                rowFill(StringTable.GetString(684112)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684128))))
                rowFill(StringTable.GetString(684144)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684160))))
                rowFill(StringTable.GetString(684176)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684192))))
                rowFill(StringTable.GetString(684208)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684224))))
                rowFill(StringTable.GetString(684240)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684256))))
                rowFill(StringTable.GetString(684272)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684288))))
                rowFill(StringTable.GetString(684304)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684320))))
                rowFill(StringTable.GetString(684336)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684352))))
                rowFill(StringTable.GetString(684368)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684384))))
                rowFill(StringTable.GetString(684400)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684416))))
                rowFill(StringTable.GetString(684432)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684448))))
                rowFill(StringTable.GetString(684464)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684480))))
                rowFill(StringTable.GetString(684496)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684512))))
                rowFill(StringTable.GetString(684528)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684544))))
                rowFill(StringTable.GetString(684560)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684576))))
                rowFill(StringTable.GetString(684592)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684608))))
                rowFill(StringTable.GetString(684624)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684640))))
                rowFill(StringTable.GetString(684656)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684672))))
                rowFill(StringTable.GetString(684688)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684704))))
                rowFill(StringTable.GetString(684720)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684736))))
                rowFill(StringTable.GetString(684752)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684768))))
                rowFill(StringTable.GetString(684784)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684800))))
                rowFill(StringTable.GetString(684816)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684832))))
                rowFill(StringTable.GetString(684848)) = LookupHelpers.ExtractMatchingTerms(ImeHelper.ToStringOrEmpty(rowFill(StringTable.GetString(684864))))
            Next
            ' Committing here resets the row states, so the edits made above are not tracked as
            ' pending changes.
            LookupHelpers.ReferenceTable.AcceptChanges()
            ' Now.ToOADate counts in days, so differences are multiplied by 24*3600*1000 to get
            ' milliseconds.
            dbStartTime = Now.ToOADate

            pbProgress.Visible = True
            pbProgress.Value = 0
            ' CellLimit holds the duration of the previous run in milliseconds and serves as the
            ' 100% mark. A floor of 10 keeps the divisor in the percent formula above zero, so a
            ' previous run measured at 0 ms cannot divide by zero.
            If CellLimit < 10 Then CellLimit = 10      'Maximum context calculateTime

            ' A formula result can depend on cells evaluated later in the same pass, so the sweep
            ' is repeated. The loop stops after a pass that evaluated no formula, or after 20
            ' passes at most.
            For nLoop = 1 To 20
                ' Any formula evaluated in this pass sets the flag, so a grid that contains
                ' formulas always gets at least one more pass to confirm that nothing is left.
                bExitLoop = False                         'Iterace value

                'Calculate formula
                For Col = 1 To Grid1.Cols - 1
                    For Row = 1 To Grid1.Rows - 1
                        'Update percent Complete ProgressBar
                        dbCurTime = Now.ToOADate
                        ' For example, with a previous run of 2000 ms and 500 ms elapsed, the
                        ' percent is 500*100/2000 = 25. Because the estimate rests on the last
                        ' run's time, it can exceed 100, and the lines below cap it.
                        nCompletePercent = CLng((((dbCurTime - dbStartTime) * 24 * 3600 * 1000 * 100) / CellLimit))
                        ' The bar is updated only when the percent rises, which keeps repaints and
                        ' DoEvents calls to at most about 100 per run.
                        If nCompletePercent > nCount Then
                            nCount = nCompletePercent
                            If nCount > 100 Then nCount = 100
                            pbProgress.Value = CInt(nCount)

                            ' DoEvents lets the progress bar repaint and keeps the window
                            ' responsive during a long calculation.
                            Application.DoEvents()
                        End If

                        ' Reading from ReferenceTable means later passes see the values that
                        ' earlier passes wrote, not the original formulas.
                        s = ImeHelper.ToStringOrEmpty(LookupHelpers.ReferenceTable.Rows(Row - 1).Item(StringTable.GetString(684880) & ImeHelper.ColumnNumberToLetters(Col)))              'Return value of Column

                        ' The match is exact; with Option Compare Text in effect, the comparison
                        ' ignores case.
                        If s = StringTable.GetString(684894) Then _isBusy = True
                        If Len(s) > 0 Then

                            ' A cell is treated as a formula when its first non-blank character
                            ' matches the marker string. The evaluated result overwrites the cell,
                            ' so the next pass formats that result unless it is still a formula.
                            If TextHelper.Left(VB.Trim(s), 1) = StringTable.GetString(684910) Then        'Check whether column cell is formula
                                sCalculate = LookupHelpers.EvaluateFormula(s)                 'calculate column formula
                                LookupHelpers.ReferenceTable.Rows(Row - 1).Item(StringTable.GetString(684916) & ImeHelper.ColumnNumberToLetters(Col)) = sCalculate
                                bExitLoop = True            'not yet finished if still calculating formula
                            Else
                                'Format numeric string
                                LookupHelpers.ReferenceTable.Rows(Row - 1).Item(StringTable.GetString(684930) & ImeHelper.ColumnNumberToLetters(Col)) = LookupHelpers.FormatNumericValue(s)
                            End If
                        End If
                    Next Row
                Next Col

                'Loop until all formulas are calculated
                If bExitLoop = False Then Exit For
            Next nLoop
            dbCurTime = Now.ToOADate
            ' The real elapsed time becomes the next run's 100% mark. For example, 0.00001 days
            ' gives 864 ms.
            CellLimit = CLng((dbCurTime - dbStartTime) * 24 * 3600 * 1000) 'real calculateTime
            pbProgress.Visible = False

            Dim sVal As String = "", sFormula As String = ""

            'Format value base on formula
            For Row = 0 To Grid1.Rows - 2
                ' The loop counter runs over character codes, starting at 65, so VB.Chr(Col)
                ' yields the letters A onward for Cols-1 columns. Row 0 here matches grid row 1
                ' above.
                For Col = 65 To (65 + Grid1.Cols - 2)
                    ' The original formula table is checked here, because the cells in
                    ' ReferenceTable now hold results rather than formulas.
                    sVal = ImeHelper.ToStringOrEmpty(_formulaTable.Rows(Row)(StringTable.GetString(684944) & VB.Chr(Col)))
                    If sVal.Length > 1 Then
                        ' Only cells whose original text is longer than one character and starts
                        ' with the marker are rounded. Literal values already went through
                        ' FormatNumericValue during the passes.
                        If sVal.Substring(0, 1) = StringTable.GetString(684958) Then                          'If value is a formula
                            sFormula = ImeHelper.ToStringOrEmpty(LookupHelpers.ReferenceTable.Rows(Row)(StringTable.GetString(684964) & VB.Chr(Col)))
                            ' A non-numeric result is left as produced. A numeric result is
                            ' re-rendered with the string-table format prefix followed by
                            ' CInt(RoundMode); for example, a RoundMode of 2 appends "2".
                            If IsNumeric(sFormula) Then
                                LookupHelpers.ReferenceTable.Rows(Row)(StringTable.GetString(684978) & VB.Chr(Col)) = CDbl(sFormula).ToString(StringTable.GetString(684992) & CStr(CInt(RoundMode)))
                            End If
                        End If
                    End If
                Next
            Next
            ' This commit fixes the rounded values before the keyword extraction reads the same
            ' rows.
            LookupHelpers.ReferenceTable.AcceptChanges()

            ' Keyword extraction runs after calculation, so it works on evaluated and rounded
            ' values and not on formula text.
            For Each rowFill1 In LookupHelpers.ReferenceTable.Rows
                rowFill1(StringTable.GetString(684998)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685014))))
                rowFill1(StringTable.GetString(685030)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685046))))
                rowFill1(StringTable.GetString(685062)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685078))))
                rowFill1(StringTable.GetString(685094)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685110))))
                rowFill1(StringTable.GetString(685126)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685142))))
                rowFill1(StringTable.GetString(685158)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685174))))
                rowFill1(StringTable.GetString(685190)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685206))))
                rowFill1(StringTable.GetString(685222)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685238))))
                rowFill1(StringTable.GetString(685254)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685270))))
                rowFill1(StringTable.GetString(685286)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685302))))
                rowFill1(StringTable.GetString(685318)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685334))))
                rowFill1(StringTable.GetString(685350)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685366))))
                rowFill1(StringTable.GetString(685382)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685398))))
                rowFill1(StringTable.GetString(685414)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685430))))
                rowFill1(StringTable.GetString(685446)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685462))))
                rowFill1(StringTable.GetString(685478)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685494))))
                rowFill1(StringTable.GetString(685510)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685526))))
                rowFill1(StringTable.GetString(685542)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685558))))
                rowFill1(StringTable.GetString(685574)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685590))))
                rowFill1(StringTable.GetString(685606)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685622))))
                rowFill1(StringTable.GetString(685638)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685654))))
                rowFill1(StringTable.GetString(685670)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685686))))
                rowFill1(StringTable.GetString(685702)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685718))))
                rowFill1(StringTable.GetString(685734)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685750))))
                rowFill1(StringTable.GetString(685766)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685782))))
                rowFill1(StringTable.GetString(685798)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(rowFill1(StringTable.GetString(685814))))
            Next

            LookupHelpers.ReferenceTable.AcceptChanges()

            rbResult.Enabled = True
            ' Checking rbFormula first means the next assignment changes rbResult's state when
            ' both buttons share a group, so any handler for that change runs.
            rbFormula.Checked = True
            rbResult.Checked = True

            ' The waiting indicator is hidden first so that it does not stay over the modal
            ' warning.
            If _isBusy Then
                WorkspaceHelpers.HideWaiting()
                MessageBox.Show(AuditLog.FormatRecordText(609, StringTable.GetString(685830), StringTable.GetString(685840)), DatabaseModule.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch
            ' Any exception ends the recalculation here and is only logged with the form name. The
            ' steps already done stay in ReferenceTable, and the steps after the failing line do
            ' not run.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(685850), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
End Class
