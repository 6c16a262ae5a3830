' Rewrites codes inside text columns of a database table, and handles this form's keys, closing
' and loading. TranslateTableRows loads rows with a string-table query, runs each listed column
' through ReplaceWholeWord, and writes the changed rows back in one Update. Loading registers the
' form in frmMDI.mFormList, and closing removes it again. Loading also sets default values and
' binds the business-type combo to a query on the system connection.
Option Compare Text
Imports SolleVik.MultiLanguage
Imports SolleVik.ERPNewMDI
Imports SolleVik.FinanceModule
Imports SolleVik.ProjectModule
Imports SolleVik.FinanceModuleCls

Partial Public Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the code ma with mu in every fetched row, in memory first. Nothing reaches the
    ''' database until the single Update after the loop.
    ''' </summary>
    Private Sub TranslateTableRows(ByVal ma As Object, ByVal mu As Object)
        Dim GLTransactionCommandBuilder As OleDb.OleDbCommandBuilder
        Dim GLTransactionAdapter As OleDb.OleDbDataAdapter
        Dim GLTransactionDataTable As DataTable
        Dim SQLStr As String = StringTable.StringTable.GetString(358612)
        GLTransactionAdapter = New OleDb.OleDbDataAdapter(SQLStr, AppConfig.DatabaseModule.OpenUseConn())
        ' The command builder derives the adapter's update command from the select text, which is
        ' what lets the Update call work.
        GLTransactionCommandBuilder = New OleDb.OleDbCommandBuilder(GLTransactionAdapter)
        GLTransactionDataTable = New DataTable
        GLTransactionAdapter.Fill(GLTransactionDataTable)

        Dim row As DataRow
        For Each row In GLTransactionDataTable.Rows
            ' Each assignment writes back either the rewritten text or the original object
            ' unchanged, so columns without a match keep their value.
            row("MainDescription") = ReplaceWholeWord(row("MainDescription"), CStr(ma), CStr(mu))
            row("SupDescription1") = ReplaceWholeWord(row("SupDescription1"), CStr(ma), CStr(mu))
            row("SupDescription2") = ReplaceWholeWord(row("SupDescription2"), CStr(ma), CStr(mu))
            row("SupDescription3") = ReplaceWholeWord(row("SupDescription3"), CStr(ma), CStr(mu))
            row("SupDescription4") = ReplaceWholeWord(row("SupDescription4"), CStr(ma), CStr(mu))
            row("CreditNoCode") = ReplaceWholeWord(row("CreditNoCode"), CStr(ma), CStr(mu))
            row("DebitNoCode") = ReplaceWholeWord(row("DebitNoCode"), CStr(ma), CStr(mu))
            row("CreditCurCode1") = ReplaceWholeWord(row("CreditCurCode1"), CStr(ma), CStr(mu))
            row("DebitCurCode1") = ReplaceWholeWord(row("DebitCurCode1"), CStr(ma), CStr(mu))
            row("CreditCurCode2") = ReplaceWholeWord(row("CreditCurCode2"), CStr(ma), CStr(mu))
            row("DebitCurCode2") = ReplaceWholeWord(row("DebitCurCode2"), CStr(ma), CStr(mu))
            row("Formula") = ReplaceWholeWord(row("Formula"), CStr(ma), CStr(mu))
            ' From here on, the column read and the column written each come from their own
            ' string-table entry.
            row(StringTable.StringTable.GetString(359072)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359088)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359104)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359120)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359136)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359152)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359168)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359184)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359200)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359216)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359232)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359248)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359264)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359280)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359296)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359312)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359328)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359344)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359360)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359376)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359392)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359408)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359424)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359440)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359456)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359472)), CStr(ma), CStr(mu))
            row(StringTable.StringTable.GetString(359488)) = ReplaceWholeWord(row(StringTable.StringTable.GetString(359504)), CStr(ma), CStr(mu))
        Next

        ' Fill and Update have no error handling, so a database failure propagates to the caller.
        GLTransactionAdapter.Update(GLTransactionDataTable)
    End Sub

    ''' <summary>
    ''' Returns str unchanged unless it starts with the two-character marker. Otherwise ma is
    ''' replaced only where it is preceded by a space, "+" or "=" and followed by a double quote.
    ''' </summary>
    Private Function ReplaceWholeWord(ByVal str As Object, ByVal ma As String, ByVal mu As String) As Object
        Try
            Dim i As Long
            'Kiểm tra biến có bằng rỗng hay không?
            Dim str1 As String = DataConversion.ImeHelper.ToStringOrEmpty(str)
            ' Empty or missing values are returned as the original object, not as an empty string.
            If str1.Length = 0 Then Return str
            ' Option Compare Text makes this comparison case-insensitive, so the marker matches in
            ' either case.
            If Microsoft.VisualBasic.Left(str1, 2) <> Chr(68) & Chr(124) Then Return str  'Không cần thay thế gì cả, là dạng định dạng mới

            Dim strTemp As String  'Chuỗi trả về
            ' Rewritten values are trimmed, while values returned early keep their surrounding
            ' spaces.
            Dim str2 As String = Trim(str1)
            strTemp = ""
            Do While Len(str2) > 0
                ' Each pass searches only the unconsumed tail str2, and strTemp holds everything
                ' already emitted.
                i = InStr(1, str2, ma, CompareMethod.Text)
                If i > 0 Then
                    ' At i = 1 the preceding character has already moved into strTemp, so its last
                    ' character is used instead.
                    Dim prevChar As String = If(i > 1, Mid(str2, CInt(i - 1), 1), Microsoft.VisualBasic.Right(strTemp, 1))
                    If (prevChar = " " And Mid(str2, CInt(i + Len(ma)), 1) = Chr(34)) _
                        Or (prevChar = Chr(43) And Mid(str2, CInt(i + Len(ma)), 1) = Chr(34)) _
                        Or (prevChar = Chr(61) And Mid(str2, CInt(i + Len(ma)), 1) = Chr(34)) Then
                        ' Example: with ma "A1", mu "B2" and str2 D|=A1"x, i = 4. The previous
                        ' character is "=" and Mid(str2, 6, 1) is a quote, so strTemp becomes
                        ' D|=B2. The tail keeps Len 7 - 4 - 2 + 1 = 2 characters, "x preceded by
                        ' the quote.
                        strTemp = strTemp & Microsoft.VisualBasic.Left(str2, CInt(i - 1)) & mu
                        str2 = Microsoft.VisualBasic.Right(str2, CInt(Len(str2) - i - Len(ma) + 1))
                    Else
                        ' On a non-match, the text through the occurrence plus one more character
                        ' is copied, so the search resumes after that character.
                        strTemp &= Microsoft.VisualBasic.Left(str2, CInt(i + Len(ma)))
                        str2 = Microsoft.VisualBasic.Right(str2, CInt(Len(str2) - i - Len(ma)))
                    End If
                Else
                    ' When no further occurrence exists, the remaining tail is appended and the
                    ' result is complete.
                    strTemp &= str2
                    str1 = strTemp
                    Exit Do
                End If
            Loop

            Return strTemp
        Catch
            ' Any error, such as a failed conversion, yields the original value so that one bad
            ' cell does not stop the row loop.
            Return str
        End Try
    End Function

    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the help file, and F2 switches the report type through the shared helper.
        If e.KeyCode = Keys.F1 Then
            Helpers.WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            Helpers.WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the registration made during Load, so the MDI list does not keep a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmGLInitiateCompanyAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim busiTypeAdap As OleDb.OleDbDataAdapter
        Dim busiTypeDataTable As DataTable
        Dim busiTypeStr As String
        Try
            ' Image loads share one Try with an empty Catch. If a file is missing, the later
            ' images and the button centering are skipped silently.
            imageWindow.Image = Image.FromFile(Application.StartupPath & "\Resources\ProjectImage\ImageWindow.jpg")
            labelTip.Image = Image.FromFile(Application.StartupPath & "\Resources\ProjectImage\tipinsert.png")
            'button and label
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Resources\ProjectImage\cancel.png")
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Resources\ProjectImage\save.png")
            btnBrowseFile.Image = Image.FromFile(Application.StartupPath & "\Resources\ProjectImage\BrowseGreen.png")

            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            Helpers.WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
        Catch
        End Try

        'Interface
        ChangeInterfaceLanguage()

        'Add tung form trong list Closing
        My.Forms.frmMDI.mFormList.Add(Me)

        ' Setting False and then True makes CheckedChanged fire even when the box already starts
        ' checked, so its handler always runs on load.
        checkImportBusinessTemplat.Checked = False
        checkImportBusinessTemplat.Checked = True
        txtDefaultCurrencyCode.Text = "VND"
        txtDefaultCurrencyName.Text = "Viet Nam Dong"

        'Bind combo business type
        busiTypeStr = "Select *,(Case when @Language = 0 then BusinessTypeCode +' - '  +BusinessTypeNameVN else BusinessTypeCode +' - '  +BusinessTypeNameEN end) as DisplayText from tblMNCBusinessType "
        ' This query uses the system connection, while TranslateTableRows uses the one from
        ' OpenUseConn.
        busiTypeAdap = New OleDb.OleDbDataAdapter(busiTypeStr, AppConfig.DatabaseModule.OpenSysConn())
        ' @Language picks the name shown: 0 the Vietnamese one, else the English one. The program's
        ' languages (WorkspaceHelpers.ReportType "zh", "zt") are neither, so the English name.
        busiTypeAdap.SelectCommand.Parameters.AddWithValue("@Language", 1)
        busiTypeDataTable = New DataTable
        busiTypeAdap.Fill(busiTypeDataTable)

        ' The combo shows the computed DisplayText column and returns BusinessTypeCode as its
        ' value.
        comboBusinessType.DataSource = busiTypeDataTable
        comboBusinessType.DisplayMember = "DisplayText"
        comboBusinessType.ValueMember = "BusinessTypeCode"
        ' Clears the first row that binding selects automatically, so no business type starts
        ' chosen.
        comboBusinessType.SelectedItem = Nothing

    End Sub

End Class
