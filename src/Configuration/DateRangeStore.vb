' Holds the data period as StartDate and EndDate, taken from A0001 and A0004 of the first TB10001
' row. 1/1/1900 marks a period that is not loaded. LoadDateRange must run before
' BuildDateRangeText or TryAddNextPeriod, because both read these fields.
Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig
Imports Logging

Namespace Global.Configuration
Module DateRangeStore
    Public StartDate As Date
    Public EndDate As Date
    Public Function TryAddNextPeriod() As Boolean
        Try
            Dim strSQL As String = "select * from TB10001"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            ' The command builder derives the INSERT from the SELECT, which lets Update write the
            ' added row. The Fill reads the whole table only to get its schema.
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim dr As DataRow = dt.NewRow
            ' The new row starts one day after the current EndDate, and A0002 stores its long-date
            ' text.
            dr("A0001") = DateAdd(DateInterval.Day, 1, EndDate)
            dr("A0002") = Calendar.DateFormatter.ConvertToLongDate(CDate(dr("A0001")))
            dt.Rows.Add(dr)
            da.Update(dt)
            TryAddNextPeriod = True
        Catch
            ' Any failure returns False without an audit entry.
            TryAddNextPeriod = False
        End Try
    End Function
    Public Function GetLastDate(ByVal D0001 As Date) As Date
        Try
            Dim strSQL As String = "select A0004 from TB10001 where A0004 > ? order by A0004"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("@A0004", D0001)
            Dim dt As New DataTable
            da.Fill(dt)
            ' The query gives the earliest A0004 strictly after D0001. With no such row, Rows(0)
            ' throws and 1/1/1900 is returned.
            GetLastDate = dt.Rows(0).Item("A0004")
        Catch
            GetLastDate = "1/1/1900"
        End Try
    End Function
    Public Sub LoadDateRange()
        Try
            Dim strSQL As String = "select * from TB10001"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                ' Only the first row is read, even when the table holds several.
                StartDate = dt.Rows(0).Item("A0001")
                EndDate = dt.Rows(0).Item("A0004")
            Else
                StartDate = "1/1/1900"
                EndDate = "1/1/1900"
            End If
        Catch
            StartDate = "1/1/1900"
            EndDate = "1/1/1900"
            AuditLog.WriteAuditEntry(Err.Number, Err.Description, "TB10001", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Public Function BuildDateRangeText() As String
        ' The 1/1/1900 sentinel here means neither loaded nor existing data.
        If StartDate = "1/1/1900" Then
            BuildDateRangeText = AuditLog.FormatRecordText(165, "Chưa khởi tạo dữ liệu", "")
        Else
            BuildDateRangeText = AuditLog.FormatRecordText(219, "Khoảng thời gian dữ liệu: ", "") & StartDate.ToString & " --> " & EndDate.ToString
        End If
    End Function
End Module
End Namespace
