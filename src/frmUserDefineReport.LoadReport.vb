' Loads a stored user-defined report by its ID and shows it in Grid1, then copies edits from the
' grid back into a table. LoadReport reads the report record, keeps the cell limit at 10 or more,
' sets the form title and logs usage. It then writes the stored bytes to a file under the startup
' folder and opens that file in Grid1. Next it loads a second table of per-row cell values,
' rewrites twenty-six columns of each row with LookupHelpers.ExtractKeywords, and passes that
' table to PopulateGrid. CopyGridToTable writes grid text back into the same _formulaTable, so
' LoadReport must have filled that table before it runs.
Option Compare Text

Imports System.Data.OleDb
Imports Helpers
Imports OleDbLookups
Imports AppConfig
Imports DataConversion
Imports Status
Imports Logging
Imports FileTextHelpers

Partial Public Class frmUserDefineReport
    Inherits System.Windows.Forms.Form

    '读取数据
    Public Sub LoadReport(ByVal intReportID As Integer)
        Try
            ' The wait indicator is hidden both at the end of the Try block and in the Catch
            ' block, so any new exit path must also call HideWaiting.
            WorkspaceHelpers.ShowWaiting(StringTable.StringTable.GetString(680574))

            LookupHelpers.LoadLookupTable()

            ' The ID is kept in a field because both queries and the file name below are built
            ' from it.
            mintReportID = intReportID

            ' The ID is an Integer, so only digits and perhaps a minus sign are added to the query
            ' text.
            Dim strSQL As String = StringTable.StringTable.GetString(680596) & CStr(mintReportID)

            Dim mdaAES As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())

            Dim dtbAES As New DataTable

            mdaAES.Fill(dtbAES)

            ' If the query returns no row, Rows(0) throws and the Catch block ends the load, with
            ' the grid left as it was. CLng rounds half to even, so 12.5 becomes 12. Any value
            ' below 10, such as 4, is raised to 10.
            CellLimit = CLng(ImeHelper.ToDoubleOrZero(dtbAES.Rows(0)(StringTable.StringTable.GetString(680704))))
            If CellLimit < 10 Then CellLimit = 10

            Text = CStr(dtbAES.Rows(0)(StringTable.StringTable.GetString(680740)))

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(351, CStr(dtbAES.Rows(0)(StringTable.StringTable.GetString(680770))), StringTable.StringTable.GetString(680800)))

            ' The file name depends only on the ID, so loading the same report again overwrites
            ' the same file.
            _filePath = Application.StartupPath & StringTable.StringTable.GetString(680810) & CStr(mintReportID) & StringTable.StringTable.GetString(680834)

            ' The bytes must be on disk before OpenFile, which reads the grid from this path.
            FileHelper.WriteAllBytesToFile(_filePath, CType(dtbAES.Rows(0)(StringTable.StringTable.GetString(680846)), Byte()))

            Grid1.OpenFile(_filePath)

            Grid1.Range(1, 1, 1, 1).SelectCells()

            ' The second query is filtered by the same ID as the first.
            strSQL = StringTable.StringTable.GetString(680864) & CStr(mintReportID) & StringTable.StringTable.GetString(681378)

            Dim mdaSEC As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())

            _formulaTable = New DataTable

            mdaSEC.Fill(_formulaTable)

            ' Each of the twenty-six assignments reads one source column, turns a null into an
            ' empty string, and stores the extracted keywords in another column of the same row.
            For Each mdr As DataRow In _formulaTable.Rows

                mdr(StringTable.StringTable.GetString(681414)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681430))))
                mdr(StringTable.StringTable.GetString(681446)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681462))))
                mdr(StringTable.StringTable.GetString(681478)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681494))))
                mdr(StringTable.StringTable.GetString(681510)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681526))))
                mdr(StringTable.StringTable.GetString(681542)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681558))))
                mdr(StringTable.StringTable.GetString(681574)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681590))))
                mdr(StringTable.StringTable.GetString(681606)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681622))))
                mdr(StringTable.StringTable.GetString(681638)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681654))))
                mdr(StringTable.StringTable.GetString(681670)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681686))))
                mdr(StringTable.StringTable.GetString(681702)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681718))))
                mdr(StringTable.StringTable.GetString(681734)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681750))))
                mdr(StringTable.StringTable.GetString(681766)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681782))))
                mdr(StringTable.StringTable.GetString(681798)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681814))))
                mdr(StringTable.StringTable.GetString(681830)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681846))))
                mdr(StringTable.StringTable.GetString(681862)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681878))))
                mdr(StringTable.StringTable.GetString(681894)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681910))))
                mdr(StringTable.StringTable.GetString(681926)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681942))))
                mdr(StringTable.StringTable.GetString(681958)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(681974))))
                mdr(StringTable.StringTable.GetString(681990)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682006))))
                mdr(StringTable.StringTable.GetString(682022)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682038))))
                mdr(StringTable.StringTable.GetString(682054)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682070))))
                mdr(StringTable.StringTable.GetString(682086)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682102))))
                mdr(StringTable.StringTable.GetString(682118)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682134))))
                mdr(StringTable.StringTable.GetString(682150)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682166))))
                mdr(StringTable.StringTable.GetString(682182)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682198))))
                mdr(StringTable.StringTable.GetString(682214)) = LookupHelpers.ExtractKeywords(ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682230))))

            Next

            ' AcceptChanges marks the rewritten values as unchanged, so they are not treated as
            ' pending row edits.
            _formulaTable.AcceptChanges()

            ' PopulateGrid does nothing unless the table has exactly 99 rows.
            PopulateGrid(_formulaTable)

            FillColumnHeaders()

            Grid1.Locked = False

            ' The modified flag is cleared only after the grid has been filled and unlocked.
            mfModified = False

            WorkspaceHelpers.HideWaiting()

        Catch ex As Exception

            WorkspaceHelpers.HideWaiting()

            ' The error is logged and not rethrown, so the caller is not told that the load
            ' failed.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & StringTable.StringTable.GetString(682246), MessageBoxIcon.Exclamation, False)

        End Try

    End Sub

    '显示数字
    Private Sub PopulateGrid(ByVal mdt As DataTable)

        Dim i, j As Int16
        Dim l_CellText As String = ""

        If mdt Is Nothing Then Exit Sub

        ' 99 rows matches CopyGridToTable, which writes table rows up to index 98.
        If mdt.Rows.Count <> 99 Then Exit Sub

        ' Any error stops the fill and is passed on to the caller, so the grid can be left partly filled.
        Try

            ' The grid row for each record comes from a column in that record, not from the
            ' record's position in the table.
            For Each mdr As DataRow In mdt.Rows

                For i = 1 To Grid1.Rows - 1

                    For j = 1 To Grid1.Cols - 1

                        ' The column name is a prefix plus a letter: j = 1 gives "A" and j = 3
                        ' gives "C".
                        l_CellText = ImeHelper.ToStringOrEmpty(mdr(StringTable.StringTable.GetString(682272) & Chr(64 + j)))

                        If l_CellText.Length > 0 Then
                            Grid1.Cell(CInt(mdr(StringTable.StringTable.GetString(682286))), j).Text = l_CellText
                        Else
                            ' An empty value clears the cell, so text left over from an earlier
                            ' load does not remain.
                            Grid1.Cell(CInt(mdr(StringTable.StringTable.GetString(682300))), j).Text = ""
                        End If

                    Next

                Next

            Next

        Catch
            Throw
        End Try

    End Sub

    '保存数字
    Private Sub CopyGridToTable()

        Dim i, j As Int16
        Dim l_CellText As String = ""

        ' While rbResult is checked, nothing is copied and _formulaTable keeps its earlier values.
        If rbResult.Checked Then Exit Sub

        ' Here grid row i maps to table row i - 1 by position, unlike PopulateGrid, which takes
        ' the row number from a column.
        For i = 1 To Grid1.Rows - 1

            For j = 1 To Grid1.Cols - 1

                l_CellText = Grid1.Cell(i, j).Text

                _formulaTable.Rows(i - 1)(StringTable.StringTable.GetString(682314) & Chr(64 + j)) = l_CellText

            Next

            ' Letters past the last grid column are blanked. For example, with Grid1.Cols = 6,
            ' columns A to E are copied and F to Z are cleared.
            For k As Int16 = Grid1.Cols To 26

                _formulaTable.Rows(i - 1)(StringTable.StringTable.GetString(682328) & Chr(64 + k)) = ""

            Next

        Next

        ' Table rows below the grid are cleared. For example, with Grid1.Rows = 21, grid rows 1 to
        ' 20 fill table indexes 0 to 19, and indexes 20 to 98 are blanked in all 26 columns.
        For m As Int16 = Grid1.Rows To 99

            For n As Int16 = 1 To 26

                _formulaTable.Rows(m - 1)(StringTable.StringTable.GetString(682342) & Chr(64 + n)) = ""

            Next

        Next

    End Sub

End Class
