' Edits the company record kept in the PrintCheckSetup table. Load registers the form in
' frmMDI.mFormList, applies the interface language and copies the first row's columns into the
' text boxes, and FormClosing removes the form from that list again. Save checks the company name,
' writes the boxes back into the first row or a new one, and pushes it through an adapter with
' generated commands. After that it runs the startup checks and refreshes the navigation title,
' then closes.
Option Compare Text

Imports System.Data.OleDb
Imports AppConfig
Imports AppData2
Imports DataConversion
Imports Helpers
Imports Logging
Imports Status

Public Class frmSMCompanySetup

    ''' <summary>
    ''' The button and its label share this handler, and closing raises FormClosing, which removes
    ''' the form from the MDI list.
    ''' </summary>
    Private Sub toolbuttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmCompanySetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Pairs with the Add in Load, so frmMDI's list does not keep a closed form.
        My.Forms.frmMDI.mFormList.Remove(Me)
    End Sub

    Private Sub frmCompanySetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The empty Catch means a missing image file skips only the images and centering, and the
        ' rest of Load still runs.
        Try
            pbWindow.Image = Image.FromFile(Application.StartupPath & "\images\window\companyicon.jpg")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\images\window\Cancel.jpg")
            btnSave.Image = Image.FromFile(Application.StartupPath & "\images\window\Save.jpg")
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {btnSave, btnCancel})
            WorkspaceHelpers.CenterControlsHorizontally(New Control() {labelSave, labelCancel})
        Catch
        End Try


        ChangeInterfaceLanguage()


        My.Forms.frmMDI.mFormList.Add(Me)


        Try

            Dim sql As String

            sql = "SELECT * FROM PrintCheckSetup"

            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            da = New OleDbDataAdapter(sql, DatabaseModule.OpenSysConn())
            dt = New DataTable
            da.Fill(dt)

            ' Only row 0 is read. An empty table leaves every box blank, and Save then inserts a
            ' new row instead of updating one.
            If dt.Rows.Count > 0 Then

                strCompanyName.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("CompanyName"))
                strCountry.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Country"))
                strState.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("State"))
                strCity.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("City"))
                strCounty.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("County"))
                strAddress.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Address"))
                strZip.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Zip"))
                strContactName.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("ContactName"))
                strPhone.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Phone"))
                strFax.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Fax"))
                strWebSite.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("WebSite"))
                strEmail.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("Email"))
                strFederalTaxID.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("FederalTaxID"))
                strStateTaxID.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("StateTaxID"))
                strBusinessType.Text = ImeHelper.ToStringOrEmpty(dt.Rows(0).Item("BusinessType"))


            End If

        Catch ex As Exception
            ' Str puts a leading space before a positive number, so the source reads as the form
            ' name plus " 207". Save uses 208, which keeps load and save failures apart.
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & _
          Str(207), MessageBoxIcon.Exclamation, False)
        End Try

        ' Runs whether loading succeeded or failed.
        WorkspaceHelpers.HideWaiting()

    End Sub


    Private Sub frmCompanySetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            WorkspaceHelpers.OpenHelpHTMLFile()
        ElseIf e.KeyCode = Keys.F2 Then
            WorkspaceHelpers.ToggleReportTypeAndCloseForms()
        End If
    End Sub


    ''' <summary>
    ''' Public so other code can reapply the language. Errors are swallowed, so a failure leaves the
    ''' form usable with its current captions.
    ''' </summary>
    Public Sub ChangeInterfaceLanguage()
        Try
            WorkspaceHelpers.ApplyFormLanguage(Me)
        Catch

        End Try
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelSave.Click, btnSave.Click
        Try
            ' Every early exit below calls HideWaiting before its MsgBox, so the waiting indicator
            ' does not stay up behind the message.
            WorkspaceHelpers.ShowWaiting("Setup company")

            ' Trim makes a name of only spaces count as empty, so "   " gives a length of 0 and is
            ' rejected.
            If Trim(strCompanyName.Text).Length = 0 Then
                WorkspaceHelpers.HideWaiting()
                MsgBox(AuditLog.FormatRecordText(543, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                strCompanyName.Focus()
                Exit Sub
            End If

            ' InStr returns a 1-based position, or 0 when the text is absent. A backslash anywhere
            ' rejects the name, so "A\B" gives 2.
            If InStr(1, strCompanyName.Text, "\") > 0 Then
                WorkspaceHelpers.HideWaiting()
                MsgBox(AuditLog.FormatRecordText(127, "", ""), MsgBoxStyle.Exclamation, DatabaseModule.Title)
                strCompanyName.Focus()
                Exit Sub
            End If


            Dim sql As String

            sql = "SELECT * FROM PrintCheckSetup"

            Dim da As OleDbDataAdapter
            Dim cb As OleDbCommandBuilder
            Dim dt As DataTable
            Dim dr As DataRow

            da = New OleDbDataAdapter(sql, DatabaseModule.OpenSysConn())
            ' The builder derives the INSERT and UPDATE commands that da.Update runs from the
            ' SELECT. Generating the UPDATE needs key or unique column information from the table.
            cb = New OleDbCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)


            ' Follows the same first-row rule as Load. An existing row is overwritten in place, so
            ' repeated saves keep writing the same row.
            If dt.Rows.Count > 0 Then

                dr = dt.Rows(0)
                dr.Item("CompanyName") = strCompanyName.Text
                dr.Item("Country") = strCountry.Text
                dr.Item("State") = strState.Text
                dr.Item("City") = strCity.Text
                dr.Item("County") = strCounty.Text
                dr.Item("Address") = strAddress.Text
                dr.Item("Zip") = strZip.Text
                dr.Item("ContactName") = strContactName.Text
                dr.Item("Phone") = strPhone.Text
                dr.Item("Fax") = strFax.Text
                ' Only WebSite and Email turn empty text into DBNull. The other columns store
                ' empty strings.
                dr.Item("WebSite") = ImeHelper.EmptyStringToDbNull(strWebSite.Text)
                dr.Item("Email") = ImeHelper.EmptyStringToDbNull(strEmail.Text)
                dr.Item("FederalTaxID") = strFederalTaxID.Text
                dr.Item("StateTaxID") = strStateTaxID.Text
                dr.Item("BusinessType") = strBusinessType.Text

            Else
                dr = dt.NewRow
                dr.Item("CompanyName") = strCompanyName.Text
                dr.Item("Country") = strCountry.Text
                dr.Item("State") = strState.Text
                dr.Item("City") = strCity.Text
                dr.Item("County") = strCounty.Text
                dr.Item("Address") = strAddress.Text
                dr.Item("Zip") = strZip.Text
                dr.Item("ContactName") = strContactName.Text
                dr.Item("Phone") = strPhone.Text
                dr.Item("Fax") = strFax.Text
                dr.Item("WebSite") = ImeHelper.EmptyStringToDbNull(strWebSite.Text)
                dr.Item("Email") = ImeHelper.EmptyStringToDbNull(strEmail.Text)
                dr.Item("FederalTaxID") = strFederalTaxID.Text
                dr.Item("StateTaxID") = strStateTaxID.Text
                dr.Item("BusinessType") = strBusinessType.Text

                ' NewRow gives a detached row. Adding it marks it Added, so Update sends an
                ' INSERT.
                dt.Rows.Add(dr)

            End If
            da.Update(dt)

            UsageTelemetry.LogUsage(AuditLog.FormatRecordText(331, "", ""))

            ' Runs after the write, so the checks see the saved company data.
            DatabaseService.RunStartupChecks()

            ' A failure to refresh the title is ignored, so the form still closes after a
            ' successful save.
            Try
                WorkspaceHelpers.NavigationForm.SetCompanyNamePeriodOnTitle()
            Catch

            End Try
            WorkspaceHelpers.HideWaiting()
            ' Reached only on success. On an exception the form stays open with the entered
            ' values.
            Me.Close()
        Catch
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, Me.Name & _
          Str(208), MessageBoxIcon.Exclamation, False)
        End Try

        ' Covers the exception path. On success HideWaiting has already run once.
        WorkspaceHelpers.HideWaiting()
    End Sub

    Private Sub Event_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strAddress.KeyPress, strCity.KeyPress, strCompanyName.KeyPress, strContactName.KeyPress, strCountry.KeyPress, strCounty.KeyPress, strEmail.KeyPress, strFax.KeyPress, strFederalTaxID.KeyPress, strPhone.KeyPress, strState.KeyPress, strStateTaxID.KeyPress, strBusinessType.KeyPress, strWebSite.KeyPress, strZip.KeyPress
        ' All fifteen text boxes named in Handles share this handler, so the same key conversion
        ' applies to every field.
        WorkspaceHelpers.ConvertEqualsKeyToShiftTab(e)
    End Sub

End Class
