Option Compare Text
Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig.DatabaseModule
Imports Logging
Imports DataConversion
Imports Text2
Imports NumberSpelling
Imports Configuration
Imports Helpers
Namespace Global.Tracking
''' <summary>
''' Holds state shared with the rest of the program. CodeTable and LookupTable are cached query
''' results, and the four segment widths describe how a code splits into levels. The lookup helpers
''' read LookupTable rather than the database, so RefreshLookupTable or StartRefreshAsync must have
''' run first; the segment helpers read the cached widths, so LoadSegmentLengths must run first.
''' Under Option Compare Text, string =, &lt;&gt; and &lt; in this module ignore case.
''' </summary>
Module DatabaseHelper
    ''' <summary>
    ''' Kept at module level together with CodeTable, so a caller can edit CodeTable and push the
    ''' changes through CodeAdapter.Update. LoadCodeTable attaches a command builder to it for that
    ''' purpose.
    ''' </summary>
    Public CodeAdapter As OleDbDataAdapter
    Public CodeTable As DataTable
    Public LookupTable As DataTable
    ''' <summary>
    ''' Widths of the first to fourth code segments; they stay 0 until LoadSegmentLengths sets them.
    ''' The code length at each level is the running sum: with 2, 2, 3, 3 a level-3 code has 7
    ''' characters. BuildSegmentDescription and GetCodeAtLevel add these with CByte, so a total
    ''' above 255 overflows, and both of them catch that and return an empty string.
    ''' </summary>
    Public FirstSegmentLength As Byte
    Public SecondSegmentLength As Byte
    Public ThirdSegmentLength As Byte
    Public FourthSegmentLength As Byte
    ''' <summary>
    ''' Each call builds a new adapter and a new table and replaces both module fields. A failure is
    ''' written to AuditLog as an error and is not rethrown. Fields assigned before the failure keep
    ''' their new values, so CodeTable can be left as a new, empty table.
    ''' </summary>
    Public Sub LoadCodeTable()
        Try
            Dim dt As String = My.Resources.Resource23
            CodeAdapter = New OleDbDataAdapter(dt, OpenUseConn())
            ' The builder is not referenced again. Creating it ties it to CodeAdapter, which then
            ' derives its insert, update and delete commands from the select when
            ' CodeAdapter.Update is called.
            Dim builder As New OleDbCommandBuilder(CodeAdapter)
            CodeTable = New DataTable
            CodeAdapter.Fill(CodeTable)
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource54, MessageBoxIcon.Error, False)
        End Try
    End Sub
    ''' <summary>
    ''' Lets RefreshLookupTable be started through BeginInvoke on a thread-pool thread.
    ''' </summary>
    Private Delegate Sub RefreshCallback()
    Public Sub StartRefreshAsync()
        ' Returns at once; there is no EndInvoke, so the caller gets neither a completion signal
        ' nor any exception from the fill. While the refresh runs, lookups first see the old
        ' LookupTable. After that they see the newly assigned, still empty table until Fill
        ' finishes, and in that window they give their not-found results.
        Dim callback As New RefreshCallback(AddressOf RefreshLookupTable) : callback.BeginInvoke(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Synchronous refresh. It has no Try, so a query failure propagates to the caller. LookupTable
    ''' is replaced before Fill, so after a failure it stays the new, possibly incomplete table.
    ''' </summary>
    Public Sub RefreshLookupTable()
        Dim dt As String = My.Resources.Resource28
        Dim ad As New OleDbDataAdapter(dt, OpenUseConn())
        LookupTable = New DataTable
        ad.Fill(LookupTable)
    End Sub
    Public Function QueryLongValue() As Long
        Dim dt As String = My.Resources.Resource29
        Dim ad As New OleDbDataAdapter(dt, OpenUseConn())
        Dim tb As New DataTable
        ad.Fill(tb)
        If tb.Rows.Count > 0 Then Return ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource30)) Else Return 0
    End Function
    ''' <summary>
    ''' The number is appended to the query text in its decimal form, and the first row's column
    ''' comes back as text. There is no Try, so errors propagate.
    ''' </summary>
    Public Function GetValueByNumber(ByVal number As Integer) As String
        Dim dt As String = My.Resources.Resource31 & number, ad As New OleDbDataAdapter(dt, OpenUseConn())
        Dim tb As New DataTable : ad.Fill(tb)
        If tb.Rows.Count > 0 Then Return ImeHelper.ToStringOrEmpty(tb.Rows(0)(My.Resources.Resource32)) Else Return 0
    End Function
    ''' <summary>
    ''' The dialog receives the array rather than the string. Whatever the form leaves in element 0
    ''' once the modal ShowDialog returns becomes the result; if the form does not touch it, the
    ''' caller gets its own code back. Any exception, including one raised by the form, gives an
    ''' empty string.
    ''' </summary>
    Public Function PromptForGlCode(ByVal code As String, ByVal owner As Form) As String
        Try
            Dim w As SolleVik.frmSMInputGLCode, codes(0) As String : codes(0) = code
            w = New SolleVik.frmSMInputGLCode(codes) : w.ShowDialog(owner)
            Return codes(0)
        Catch : Return ""
        End Try
    End Function
    Public Sub LoadSegmentLengths()
        Try
            Dim tb As New DataTable, ad As New OleDbDataAdapter(My.Resources.Resource33, OpenUseConn())
            ad.Fill(tb)
            If tb.Rows.Count > 0 Then
                FirstSegmentLength = CByte(ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource34)))
                SecondSegmentLength = CByte(ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource35)))
                ThirdSegmentLength = CByte(ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource36)))
                FourthSegmentLength = CByte(ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource37)))
            Else : FirstSegmentLength = 0 : SecondSegmentLength = 0 : ThirdSegmentLength = 0 : FourthSegmentLength = 0
            End If
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource38, MessageBoxIcon.Warning, False)
        End Try
    End Sub
    ''' <summary>
    ''' Filters the cached LookupTable by wrapping code in two filter fragments, then reads the
    ''' first match. No match gives text from AuditLog.FormatRecordText built from 509 and two
    ''' resources. Any exception, such as LookupTable still being Nothing, gives a third resource
    ''' text, so no exception reaches the caller.
    ''' </summary>
    Public Function GetLookupDescription(ByVal code As String) As String
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource39 & code & My.Resources.Resource40)
            If dv.Length = 0 Then Return AuditLog.FormatRecordText(509, My.Resources.Resource41, My.Resources.Resource42) Else Return ImeHelper.ToStringOrEmpty(dv(0)(My.Resources.Resource43))
        Catch : Return My.Resources.Resource44
        End Try
    End Function
    ''' <summary>
    ''' Works like GetLookupDescription, but reads a different column and uses different fallback
    ''' texts.
    ''' </summary>
    Public Function GetLookupName(ByVal code As String) As String
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource45 & code & My.Resources.Resource46)
            If dv.Length = 0 Then Return AuditLog.FormatRecordText(509, My.Resources.Resource47, My.Resources.Resource48) Else Return ImeHelper.ToStringOrEmpty(dv(0)(My.Resources.Resource49))
        Catch : Return My.Resources.Resource50
        End Try
    End Function
    ''' <summary>
    ''' Joins the level texts along a code's path. With segments 2, 2, 3, 3, code 1001005 collects a
    ''' text from the rows 10, 1001 and 1001005, each followed by its level's separator resource. It
    ''' returns "" for an empty code, for a length that fits no level, when no part was collected,
    ''' or when no row equals the full code. Each call runs its own query.
    ''' </summary>
    Public Function BuildSegmentDescription(ByVal code As String) As String
        Try
            If code.Length = 0 Then Return ""
            ' Accepts only the running totals as lengths: with 2, 2, 3, 3 that is 2, 4, 7 and 10.
            ' A zero width repeats the previous total, and unlike CheckCodeItem this test does not
            ' stop at it, so with 2, 2, 0, 3 it also accepts 7.
            If Len(code) <> FirstSegmentLength And Len(code) <> CByte(FirstSegmentLength + SecondSegmentLength) And Len(code) <> CByte(CByte(FirstSegmentLength + SecondSegmentLength) + ThirdSegmentLength) And Len(code) <> CByte(CByte(CByte(FirstSegmentLength + SecondSegmentLength) + ThirdSegmentLength) + FourthSegmentLength) Then Return ""
            ' The query text uses only the first segment of code; the loop below decides which of
            ' the returned rows are prefixes of code.
            Dim description As String = "", rowCode As String = "", found As Boolean = False, dt As String = My.Resources.Resource51 & Left(code, FirstSegmentLength) _
                  & My.Resources.Resource52, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            For Each dr As DataRow In tb.Rows
                ' Assigning DBNull to a String throws, which ends in the Catch and returns "".
                rowCode = dr(My.Resources.Resource53)
                ' The ElseIf chain takes the first level whose prefix equals rowCode. When a zero
                ' width gives two levels the same prefix length, the lower level's column wins.
                ' Parts are appended in the order the rows come back, not in level order.
                If rowCode = Left(code, FirstSegmentLength) Then
                    description = description & ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource55)) & My.Resources.Resource56
                ElseIf rowCode = Left(code, CByte(FirstSegmentLength + SecondSegmentLength)) Then
                    description = description & ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource57)) & My.Resources.Resource58
                ElseIf rowCode = Left(code, CByte(CByte(FirstSegmentLength + SecondSegmentLength) + ThirdSegmentLength)) Then
                    description = description & ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource59)) & My.Resources.Resource60
                ElseIf rowCode = Left(code, CByte(CByte(CByte(FirstSegmentLength + SecondSegmentLength) + ThirdSegmentLength) + FourthSegmentLength)) Then
                    description = description & ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource61)) & My.Resources.Resource62
                End If
                ' found does not depend on the level branches. A row equal to the whole code is
                ' required, so 1001099 with no such row gives "" even when 10 and 1001 matched.
                If rowCode = code Then found = True
            Next
            If description = "" OrElse found = False Then description = "" : Return ""
            ' Drops the final character, which is the last character of the separator appended
            ' after the last part.
            description = TextHelper.Left(description, Len(description) - 1) : Return description
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Rewrites a description column for every row the query returns, calling
    ''' BuildSegmentDescription once per row. So n rows cost n further queries before the single
    ''' Update, and rows whose code fits no level get "" written. Zero rows still returns True; any
    ''' exception returns False.
    ''' </summary>
    Public Function UpdateDescriptions(ByVal code As String) As Boolean
        Try
            ' As in LoadCodeTable, the builder exists only so that ad.Update can derive its
            ' commands.
            Dim dt As String = My.Resources.Resource63 & code & My.Resources.Resource64, ad As New OleDbDataAdapter(dt, OpenUseConn()), w As New OleDbCommandBuilder(ad), tb As New DataTable
            ad.Fill(tb)
            For Each dr As DataRow In tb.Rows : dr(My.Resources.Resource65) = BuildSegmentDescription(dr(My.Resources.Resource66)) : Next
            ad.Update(tb) : Return True
        Catch : Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True as soon as the first tested column differs from NumberSpeller.LastStatus.
    ''' Otherwise the result is the Or of six further columns, all of which are evaluated. No
    ''' matching code gives False, and failures are logged as warnings and give False.
    ''' </summary>
    Public Function HasAnyFlag(ByVal code As String) As Boolean
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource67 & code & My.Resources.Resource68)
            If dv.Length = 0 Then Return False
            If dv(0)(My.Resources.Resource69) <> NumberSpeller.LastStatus Then Return True
            Return dv(0)(My.Resources.Resource70) Or dv(0)(My.Resources.Resource71) Or dv(0)(My.Resources.Resource72) Or dv(0)(My.Resources.Resource73) Or dv(0)(My.Resources.Resource74) Or dv(0)(My.Resources.Resource75)
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource76, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Converts the first match's column to Boolean. No match gives False, and a failure is logged
    ''' and gives False.
    ''' </summary>
    Public Function IsFlagSet(ByVal code As String) As Boolean
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource77 & code & My.Resources.Resource78)
            If dv.Length = 0 Then Return False Else Return dv(0)(My.Resources.Resource79)
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource80, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Applies only the first test of HasAnyFlag, the comparison with NumberSpeller.LastStatus,
    ''' without the six further columns.
    ''' </summary>
    Public Function HasValue(ByVal code As String) As Boolean
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource81 & code & My.Resources.Resource82)
            If dv.Length = 0 Then Return False
            If dv(0)(My.Resources.Resource83) <> NumberSpeller.LastStatus Then Return True
            Return False
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource84, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the whole result of one query. For each row in turn, it looks for code wrapped in a
    ''' prefix and suffix inside 27 columns, each column with its own pair, ignoring case. The first
    ''' hit returns True and no hit returns False. Any exception also returns True, so a caller
    ''' cannot tell a failure from a match.
    ''' </summary>
    Public Function ContainsInAnyColumn(ByVal code As String) As Boolean
        Try
            Dim dt As String = My.Resources.Resource85, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            For Each dr As DataRow In tb.Rows
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource86)), My.Resources.Resource87 & code & My.Resources.Resource88, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource89)), My.Resources.Resource90 & code & My.Resources.Resource91, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource92)), My.Resources.Resource93 & code & My.Resources.Resource94, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource95)), My.Resources.Resource96 & code & My.Resources.Resource97, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource98)), My.Resources.Resource99 & code & My.Resources.Resource100, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource101)), My.Resources.Resource102 & code & My.Resources.Resource103, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource104)), My.Resources.Resource105 & code & My.Resources.Resource106, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource107)), My.Resources.Resource108 & code & My.Resources.Resource109, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource110)), My.Resources.Resource111 & code & My.Resources.Resource112, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource113)), My.Resources.Resource114 & code & My.Resources.Resource115, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource116)), My.Resources.Resource117 & code & My.Resources.Resource118, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource119)), My.Resources.Resource120 & code & My.Resources.Resource121, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource122)), My.Resources.Resource123 & code & My.Resources.Resource124, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource125)), My.Resources.Resource126 & code & My.Resources.Resource127, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource128)), My.Resources.Resource129 & code & My.Resources.Resource130, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource131)), My.Resources.Resource132 & code & My.Resources.Resource133, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource134)), My.Resources.Resource135 & code & My.Resources.Resource136, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource137)), My.Resources.Resource138 & code & My.Resources.Resource139, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource140)), My.Resources.Resource141 & code & My.Resources.Resource142, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource143)), My.Resources.Resource144 & code & My.Resources.Resource145, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource146)), My.Resources.Resource147 & code & My.Resources.Resource148, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource149)), My.Resources.Resource150 & code & My.Resources.Resource151, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource152)), My.Resources.Resource153 & code & My.Resources.Resource154, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource155)), My.Resources.Resource156 & code & My.Resources.Resource157, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource158)), My.Resources.Resource159 & code & My.Resources.Resource160, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource161)), My.Resources.Resource162 & code & My.Resources.Resource163, CompareMethod.Text) > 0 Then Return True
                If InStr(ImeHelper.ToStringOrEmpty(dr(My.Resources.Resource164)), My.Resources.Resource165 & code & My.Resources.Resource166, CompareMethod.Text) > 0 Then Return True
            Next : Return False
        Catch : Return True
        End Try
    End Function
    ''' <summary>
    ''' Returns the first match's column as text. It returns "" both when nothing matches and on any
    ''' failure, so callers cannot tell the two apart.
    ''' </summary>
    Public Function GetTextValue(ByVal code As String) As String
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource185 & code & My.Resources.Resource186)
            If dv.Length = 0 Then Return ""
            Return ImeHelper.ToStringOrEmpty(dv(0)(My.Resources.Resource187))
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Works like GetTextValue, with its own filter fragments and column.
    ''' </summary>
    Public Function GetDisplayText(ByVal code As String) As String
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource188 & code & My.Resources.Resource189)
            If dv.Length = 0 Then Return ""
            Return ImeHelper.ToStringOrEmpty(dv(0)(My.Resources.Resource190))
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Unlike the cached fields, this reads the widths from the database on every call, so it
    ''' reflects changes made after LoadSegmentLengths. A level outside 1 to 4 returns 0 without a
    ''' query. No rows makes Rows(0) throw, which gives 0, and the Double becomes an Integer with
    ''' rounding to even.
    ''' </summary>
    Public Function GetSegmentLength(ByVal level As Integer) As Integer
        If level < 1 Or level > 4 Then Return 0
        Try
            Dim dt As String = My.Resources.Resource191, ad As New OleDbDataAdapter(dt, OpenUseConn()), lengths As New DataTable : ad.Fill(lengths)
            Select Case level
                Case 1
                    Return ImeHelper.ToDoubleOrZero(lengths.Rows(0)(My.Resources.Resource192))
                Case 2
                    Return ImeHelper.ToDoubleOrZero(lengths.Rows(0)(My.Resources.Resource193))
                Case 3
                    Return ImeHelper.ToDoubleOrZero(lengths.Rows(0)(My.Resources.Resource194))
                Case 4
                    Return ImeHelper.ToDoubleOrZero(lengths.Rows(0)(My.Resources.Resource195))
                Case Else
                    Return 0
            End Select
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Builds a level's pattern by repeating a resource string as many times as the cached width:
    ''' width 3 gives three copies. It depends on LoadSegmentLengths having run.
    ''' </summary>
    Public Function GetSegmentSeparator(ByVal level As Integer) As String
        If level < 1 Or level > 4 Then Return ""
        Select Case level
            Case 1
                Return TextHelper.RepeatString(My.Resources.Resource196, FirstSegmentLength)
            Case 2
                Return TextHelper.RepeatString(My.Resources.Resource197, SecondSegmentLength)
            Case 3
                Return TextHelper.RepeatString(My.Resources.Resource198, ThirdSegmentLength)
            Case 4
                Return TextHelper.RepeatString(My.Resources.Resource199, FourthSegmentLength)
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Returns the level column of the first match, or 0 when the code is missing or on failure.
    ''' GetCodeAtLevel turns 0 into an empty result. GetNextAvailableCode adds 1 to it, so an
    ''' unknown code is treated as the parent of first-level codes.
    ''' </summary>
    Public Function GetLookupLevel(ByVal code As String) As Integer
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource200 & code & My.Resources.Resource201)
            If dv.Length = 0 Then Return 0
            Return ImeHelper.ToDoubleOrZero(dv(0)(My.Resources.Resource202))
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Converts the first match's column to Boolean. It gives False when the code is missing or on
    ''' failure, with no log entry.
    ''' </summary>
    Public Function IsLookupEnabled(ByVal code As String) As Boolean
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource203 & code & My.Resources.Resource204)
            If dv.Length = 0 Then Return False Else Return dv(0)(My.Resources.Resource205)
        Catch : Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the numeric column as an Integer, rounding to even on ties, or 0 when the code is
    ''' missing or on failure.
    ''' </summary>
    Public Function GetLookupNumber(ByVal code As String) As Integer
        Try
            Dim dv() As DataRow = LookupTable.Select(My.Resources.Resource206 & code & My.Resources.Resource207)
            If dv.Length = 0 Then Return 0
            Return ImeHelper.ToDoubleOrZero(dv(0)(My.Resources.Resource208))
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the parent code, which is the prefix one level up. With segments 2, 2, 3, 3, a
    ''' level-3 code 1001005 steps to level 2 and prefix length 4, giving 1001; a level-4 code gives
    ''' its first 7 characters. Level 1 returns the code unchanged; level 0 and levels above 4
    ''' return "".
    ''' </summary>
    Public Function GetCodeAtLevel(ByVal code As String) As String
        Dim level As Integer = 0, prefixLength As Integer = 0
        Try
            level = GetLookupLevel(code)
            If level = 1 Then Return code
            If level = 0 Then Return ""
            level = level - 1
            Select Case level
                Case 1
                    prefixLength = FirstSegmentLength
                Case 2
                    prefixLength = CByte(FirstSegmentLength + SecondSegmentLength)
                Case 3
                    prefixLength = CByte(CByte(FirstSegmentLength + SecondSegmentLength) + ThirdSegmentLength)
                Case Else : Return ""
            End Select
            Return TextHelper.Left(code, prefixLength)
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Finds the lowest free number for a sibling of code. digits is the width of code's own level,
    ''' read from the database, and the query is built from the parent code and code's length. Rows
    ''' are scanned in the order returned, and the first position i whose row does not end in i is
    ''' returned, formatted with digits copies of a resource. Rows ending 01, 02, 04 give 3, and
    ''' rows 01, 02 also give 3 through the count check. Gaps are found only when rows come back in
    ''' ascending order of that suffix.
    ''' </summary>
    Public Function GetNextCodeNumber(ByVal code As String) As String
        Dim digits As Integer = 0
        Try
            digits = GetSegmentLength(GetLookupLevel(code))
            Dim maxNumber As Long = 1
            Dim i, j As Long, numberFormat As String = "" : i = 0
            ' maxNumber becomes 10^digits − 1, for example 999 for three digits. digits 0, as for
            ' an unknown level, gives 0, so the scan does not run and "" comes back.
            For j = 1 To digits : maxNumber = maxNumber * 10 : numberFormat = numberFormat & My.Resources.Resource209 : Next : maxNumber = maxNumber - 1
            Dim dt As String = My.Resources.Resource210 & GetCodeAtLevel(code) & My.Resources.Resource211 & code.Length & My.Resources.Resource212, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            For i = 1 To maxNumber
                If i > tb.Rows.Count Then Return Format(i, numberFormat)
                ' A suffix that is not numeric makes CLng throw, which returns "". When every
                ' number up to maxNumber is taken, the loop ends and "" comes back as well.
                If i <> CLng(TextHelper.Right(tb.Rows(i - 1)(My.Resources.Resource213), digits)) Then Return Format(i, numberFormat)
            Next : Return ""
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Runs the same scan as GetNextCodeNumber, but for children of code. digits is the next
    ''' level's width, and the query uses code itself and the child length code.Length + digits. For
    ''' 1001 at level 2 with segments 2, 2, 3, 3, that means width 3, numbers up to 999, among
    ''' 7-character codes. The result is only the formatted number, not the full child code.
    ''' </summary>
    Public Function GetNextAvailableCode(ByVal code As String) As String
        Dim digits As Integer = 0
        Try
            digits = GetSegmentLength(GetLookupLevel(code) + 1)
            Dim maxNumber As Long = 1
            Dim i, j As Long, numberFormat As String = "" : i = 0
            For j = 1 To digits : maxNumber = maxNumber * 10 : numberFormat = numberFormat & My.Resources.Resource214 : Next : maxNumber = maxNumber - 1
            Dim dt As String = My.Resources.Resource215 & code & My.Resources.Resource216 & (code.Length + digits) & My.Resources.Resource217, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            For i = 1 To maxNumber
                If i > tb.Rows.Count Then Return Format(i, numberFormat)
                If i <> CLng(TextHelper.Right(tb.Rows(i - 1)(My.Resources.Resource218), digits)) Then Return Format(i, numberFormat)
            Next : Return ""
        Catch : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Any returned row gives True. An empty result and any failure both give False, with no log
    ''' entry.
    ''' </summary>
    Public Function CodeExists(ByVal code As String) As Boolean
        Try
            Dim dt As String = My.Resources.Resource219 & code & My.Resources.Resource220, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            If tb.Rows.Count = 0 Then Return False
            Return True
        Catch : Return False
        End Try
    End Function
    ''' <summary>
    ''' Scans the cached LookupTable; InStr returning 1 means the column starts with prefix,
    ''' ignoring case. An empty prefix matches every row, because InStr returns the start position
    ''' for an empty search string. The maximum uses string &lt;, so "9" sorts after "10". There is
    ''' no Try, so a missing LookupTable throws to the caller.
    ''' </summary>
    Public Function GetMaxMatchingCode(ByVal prefix As String) As String
        Dim maxCode As String = ""
        For Each dr As DataRow In LookupTable.Rows
            If InStr(1, dr(My.Resources.Resource221), prefix, CompareMethod.Text) = 1 Then If maxCode < dr(My.Resources.Resource222) Then maxCode = dr(My.Resources.Resource223)
        Next
        If maxCode = "" Then Return "" Else Return maxCode
    End Function
    ''' <summary>
    ''' Counts the rows for code: 0 or 1 rows give True, and 2 or more give False. A failure is
    ''' logged and also gives False.
    ''' </summary>
    Public Function IsCodeUnique(ByVal code As String) As Boolean
        Try
            Dim dt As String = My.Resources.Resource224 & code & My.Resources.Resource225, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 1 Then Return False Else Return True
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource226, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs the same count inside the caller's transaction. The connection and transaction go to
    ''' ImeHelper.ConfigureAdapterCommands before Fill, since OleDb requires a command on a
    ''' connection with a pending local transaction to carry that transaction.
    ''' </summary>
    Public Function IsCodeUniqueInTransaction(ByVal code As String, ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As Boolean
        Try
            Dim dt As String = My.Resources.Resource227 & code & My.Resources.Resource228, ad As New OleDbDataAdapter(dt, connection) : ImeHelper.ConfigureAdapterCommands(ad, dt, connection, transaction)
            Dim tb As New DataTable : ad.Fill(tb) : If tb.Rows.Count > 1 Then Return False Else Return True
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource229, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes only when exactly one row matches. The value goes into one column, and False also
    ''' sets a second column to 0. No match, or several matches, writes nothing and still returns
    ''' True. Only an exception returns False, and committing or rolling back is left to the caller.
    ''' </summary>
    Public Function SetFlagInTransaction(ByVal code As String, ByVal value As Boolean, ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As Boolean
        Try
            Dim dt As String = My.Resources.Resource230 & code & My.Resources.Resource231, ad As New OleDbDataAdapter(dt, connection) : ImeHelper.ConfigureAdapterCommands(ad, dt, connection, transaction)
            Dim tb As New DataTable : ad.Fill(tb)
            If tb.Rows.Count = 1 Then
                tb.Rows(0)(My.Resources.Resource232) = value
                If value = False Then tb.Rows(0)(My.Resources.Resource233) = 0
                ad.Update(tb)
            End If : Return True
        Catch : Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs two queries in turn, the second only when the first finds nothing; a row in either
    ''' gives True. A failure is logged and gives False.
    ''' </summary>
    Public Function IsCodeInUse(ByVal code As String) As Boolean
        Try
            Dim dt As String = My.Resources.Resource234 & code & My.Resources.Resource235, ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 0 Then Return True
            dt = My.Resources.Resource236 & code & My.Resources.Resource237 : ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 0 Then Return True Else Return False
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource238, MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' The first query, built from DateRangeStore.StartDate in a resource format and from code,
    ''' gives a starting amount from its first row. With includeEntries, the second query's first
    ''' row adds one column and subtracts another, so 500 plus 200 minus 50 gives 650. Any failure
    ''' gives 0, and the result is returned as an Object.
    ''' </summary>
    Public Function GetNetBalance(ByVal code As String, ByVal includeEntries As Boolean) As Object
        Dim dt As String = "", ad As OleDbDataAdapter, balance As Double = 0, tb As DataTable
        Try
            dt = My.Resources.Resource239 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat1) & My.Resources.Resource240 & code & My.Resources.Resource241
            ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb) : If tb.Rows.Count = 0 Then balance = 0 Else balance = ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource242))
            If includeEntries = False Then Return balance
            dt = My.Resources.Resource243 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat2) & My.Resources.Resource244 & code & My.Resources.Resource245 : ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 0 Then balance = balance + ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource246)) - ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource247))
            Return balance
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Follows the same steps as GetNetBalance with its own queries and date formats, but is typed
    ''' as Double.
    ''' </summary>
    Public Function GetNetBalanceAmount(ByVal code As String, ByVal includeEntries As Boolean) As Double
        Dim dt As String = "", ad As OleDbDataAdapter, balance As Double = 0, tb As DataTable
        Try
            dt = My.Resources.Resource248 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat3) & My.Resources.Resource249 & code & My.Resources.Resource250
            ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb) : If tb.Rows.Count = 0 Then balance = 0 Else balance = ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource251))
            If includeEntries = False Then Return balance
            dt = My.Resources.Resource252 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat4) & My.Resources.Resource253 & code & My.Resources.Resource254 : ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 0 Then balance = balance + ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource255)) - ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource256))
            Return balance
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Starts from the same kind of opening amount, then walks every row of the second query. A row
    ''' whose first tested column exceeds ZERO_PRECISION in absolute value adds an amount.
    ''' Otherwise, a row whose second tested column does so subtracts one, so a row of 100 and a row
    ''' of 30 on the other side give +100 − 30. Rows with both columns within the tolerance add
    ''' nothing, and a row with both set takes only the first branch.
    ''' </summary>
    Public Function GetSignedBalance(ByVal code As String, ByVal includeEntries As Boolean) As Double
        Dim dt As String = "", ad As OleDbDataAdapter, balance As Double = 0, tb As DataTable
        Try
            Dim dr As DataRow
            dt = My.Resources.Resource257 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat5) & My.Resources.Resource258 & code & My.Resources.Resource259
            ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb) : If tb.Rows.Count = 0 Then balance = 0 Else balance = ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource260))
            If includeEntries = False Then Return balance
            dt = My.Resources.Resource261 & DateRangeStore.StartDate.ToString(My.Resources.DateFormat6) & My.Resources.Resource262 & code & My.Resources.Resource263 : ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            For Each dr In tb.Rows
                If Math.Abs(ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource264))) > ZERO_PRECISION Then
                    balance = balance + ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource265))
                ElseIf Math.Abs(ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource266))) > ZERO_PRECISION Then
                    balance = balance - ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource267))
                End If
            Next : Return balance
        Catch : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Any exception from the form call is swallowed without a log entry.
    ''' </summary>
    Public Sub ShowBalanceDialog(ByVal code As String)
        Try
            WorkspaceHelpers.GlShowCodeBalanceForm.ShowCodeBalance(code)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' isDebit picks one of two columns of the first row. No rows gives 0; a failure is logged and
    ''' gives 0.
    ''' </summary>
    Public Function GetBalanceOnDate(ByVal dateValue As DateTime, ByVal code As String, ByVal isDebit As Boolean) As Double
        Try
            Dim dt As String = My.Resources.Resource268 & dateValue.ToString(My.Resources.DateFormat7) & My.Resources.Resource269 & code & My.Resources.Resource270
            Dim ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable : ad.Fill(tb)
            If tb.Rows.Count > 0 Then
                If isDebit = True Then Return ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource271)) Else Return ImeHelper.ToDoubleOrZero(tb.Rows(0)(My.Resources.Resource272))
            Else
                Return 0
            End If
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource273, MessageBoxIcon.Warning, False) : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Sums one of two columns over every row. IIf is a function, so both conversions run on every
    ''' row even though only one value is kept.
    ''' </summary>
    Public Function GetPeriodSumBySide(ByVal code As String, ByVal dateValue As Date, ByVal isDebit As Boolean) As Double
        Try
            Dim ad As OleDbDataAdapter, total As Double = 0, tb As DataTable, dt As String
            dt = My.Resources.Resource274 & code & My.Resources.Resource275 & dateValue.ToString(My.Resources.DateFormat8) & My.Resources.Resource276
            ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            For Each dr As DataRow In tb.Rows
                total += (IIf(isDebit, ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource277)), ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource278))))
            Next : Return total
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource279, MessageBoxIcon.Warning, False) : Return 0
        End Try
    End Function
    ''' <summary>
    ''' Sums a single column over every returned row, giving 0 when there are no rows or after a
    ''' logged failure.
    ''' </summary>
    Public Function GetPeriodSum(ByVal code As String, ByVal dateValue As Date) As Double
        Try
            Dim ad As OleDbDataAdapter, total As Double = 0, tb As DataTable, dt As String
            dt = My.Resources.Resource280 & code & My.Resources.Resource281 & dateValue.ToString(My.Resources.DateFormat9) & My.Resources.Resource282
            ad = New OleDbDataAdapter(dt, OpenUseConn()) : tb = New DataTable : ad.Fill(tb)
            For Each dr As DataRow In tb.Rows
                total += ImeHelper.ToDoubleOrZero(dr(My.Resources.Resource283))
            Next : Return total
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, My.Resources.Resource284, MessageBoxIcon.Warning, False) : Return 0
        End Try
    End Function
    ''' <summary>
    ''' The balance of a code, with the codes under it, before dateValue: the debits less the
    ''' credits of the voucher lines (tblVouchersSub) of every voucher (tblVouchers) dated before
    ''' that day, so a credit balance comes back negative. useHomeCurrency takes the home-currency
    ''' amounts, otherwise the foreign-currency amounts.
    ''' </summary>
    Public Function GetOpeningBalance(ByVal code As String, ByVal dateValue As Date, ByVal useHomeCurrency As Boolean) As Double
        Try
            Dim dt As String
            ' Both branches use the same aliases, DebitTotal and CreditTotal, so the reading below
            ' does not depend on which currency was chosen.
            If useHomeCurrency Then
                dt = "SELECT SUM(s.dblDebitMoney) AS DebitTotal, SUM(s.dblCreditMoney) AS CreditTotal"
            Else
                dt = "SELECT SUM(s.dblDebitForeignMoney) AS DebitTotal, SUM(s.dblCreditForeignMoney) AS CreditTotal"
            End If
            ' LIKE with code followed by % takes the code and every longer code starting with it:
            ' 1001 takes both 1001 and 100101.
            dt = dt & " FROM tblVouchersSub AS s INNER JOIN tblVouchers AS v ON s.Journal = v.Journal" & _
                      " WHERE s.strAccountCode LIKE ? AND v.dtmDate < ?"
            Dim ad As New OleDbDataAdapter(dt, OpenUseConn()), tb As New DataTable
            ' OleDb binds parameters by position and ignores their names, so these two must stay
            ' in the order of the ? marks.
            ad.SelectCommand.Parameters.AddWithValue("?", code & "%")
            ' .Date drops the time part, and the strict < leaves out vouchers dated on dateValue
            ' itself.
            ad.SelectCommand.Parameters.AddWithValue("?", dateValue.Date)
            ad.Fill(tb)
            ' SUM returns one row even when nothing matches, so the empty case normally reaches
            ' the subtraction below rather than this return.
            If tb.Rows.Count = 0 Then Return 0
            ' Debits of 300 and credits of 120 give 180.
            Return ImeHelper.ToDoubleOrZero(tb.Rows(0)("DebitTotal")) - ImeHelper.ToDoubleOrZero(tb.Rows(0)("CreditTotal"))
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, "DatabaseHelper.GetOpeningBalance", MessageBoxIcon.Warning, False) : Return 0
        End Try
    End Function
    ''' <summary>
    ''' A detail code is one that no other code of the account table (會計科目設定) starts with:
    ''' 1001 stops being a detail code once 100101 is added under it.
    ''' </summary>
    Public Function IsDetailCode(ByVal code As String) As Boolean
        Try
            ' A code missing from the table also counts as a detail code and gives True, while a
            ' failure is logged and gives False. The parameters are positional, so their order
            ' must match the ? marks.
            Dim ad As New OleDbDataAdapter("SELECT [No] FROM 會計科目設定 WHERE [No] LIKE ? AND [No] <> ?", OpenUseConn()), tb As New DataTable
            ad.SelectCommand.Parameters.AddWithValue("?", code & "%")
            ad.SelectCommand.Parameters.AddWithValue("?", code)
            ad.Fill(tb)
            Return tb.Rows.Count = 0
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, "DatabaseHelper.IsDetailCode", MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' The value SetFlagInTransaction keeps for a code: True while the code is a detail code
    ''' (IsDetailCode), read inside the caller's transaction so that codes it has just deleted no
    ''' longer count.
    ''' </summary>
    Public Function GetFlagInTransaction(ByVal code As String, ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction) As Boolean
        Try
            ' Uses the same query as IsDetailCode, but the command is created directly with the
            ' caller's connection and transaction instead of going through
            ' ConfigureAdapterCommands. A failure is logged and gives False.
            Dim ad As New OleDbDataAdapter(New OleDbCommand("SELECT [No] FROM 會計科目設定 WHERE [No] LIKE ? AND [No] <> ?", connection, transaction)), tb As New DataTable
            ad.SelectCommand.Parameters.AddWithValue("?", code & "%")
            ad.SelectCommand.Parameters.AddWithValue("?", code)
            ad.Fill(tb)
            Return tb.Rows.Count = 0
        Catch : AuditLog.WriteAuditEntry(Err.Number, Err.Description, "DatabaseHelper.GetFlagInTransaction", MessageBoxIcon.Warning, False) : Return False
        End Try
    End Function
    ''' <summary>
    ''' The code as the account table keeps it: blanks and separators such as "." or "-" are
    ''' dropped, so "1001.01" becomes "100101".
    ''' </summary>
    Public Function FormatAccountCode(ByVal code As String) As String
        Dim formatted As String = ""
        ' Char.IsLetterOrDigit keeps any Unicode letter or digit, so letters in a code survive. An
        ' empty code gives "", and Nothing makes the For Each throw, since there is no Try.
        For Each c As Char In code
            If Char.IsLetterOrDigit(c) Then formatted = formatted & c
        Next
        Return formatted
    End Function
    ''' <summary>
    ''' The main (first-level) code a code belongs to: its first segment.
    ''' </summary>
    Public Function BuildMainCode(ByVal code As String) As String
        ' Left returns the whole code when it is shorter than the width. It returns "" while
        ' FirstSegmentLength is still 0, before LoadSegmentLengths has run.
        Return Left(code, FirstSegmentLength)
    End Function
    ''' <summary>
    ''' True when the code has the structure the segment lengths give: its length is that of a
    ''' first-, second-, third- or fourth-level code. With segments 2, 2, 3, 3 the lengths 2, 4, 7
    ''' and 10 pass.
    ''' </summary>
    Public Function CheckCodeItem(ByVal code As String) As Boolean
        Dim length As Integer = 0
        ' The running total is an Integer, so it cannot overflow as the CByte sums can. It stops
        ' at the first zero width: with 2, 2, 0, 3 only lengths 2 and 4 pass, and with all widths
        ' zero every code is rejected, "" included.
        For Each segment As Integer In New Integer() {FirstSegmentLength, SecondSegmentLength, ThirdSegmentLength, FourthSegmentLength}
            If segment = 0 Then Exit For
            length = length + segment
            If Len(code) = length Then Return True
        Next
        Return False
    End Function
End Module
End Namespace
