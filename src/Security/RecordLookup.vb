' Loads the TB10004 rows for FilterValue, then answers whether an item ID is flagged. Set
' FilterValue, call LoadRows, then ContainsValue. Option Compare Text makes the ID comparison
' case-insensitive.
Option Compare Text

Imports SolleVik
Imports System.Data.OleDb
Imports AppConfig

Namespace Global.Security
Module RecordLookup
	Public FilterValue As String = ""
    Dim dt As DataTable

    Public Function LoadRows() As Boolean
		Try
            Dim strSQL As String = "select * From TB10004 where A0001 = ? Order By A0001"
            Dim da As New OleDbDataAdapter(strSQL, DatabaseModule.OpenUseConn())
            da.SelectCommand.Parameters.AddWithValue("@A0001", FilterValue)
            dt = New DataTable
            da.Fill(dt)
            ' On any failure the Catch leaves the default, so the result is False.
            LoadRows = True
        Catch
        End Try
	End Function
	Public Function ContainsValue(ByVal itemID As String) As Boolean
		Try
            For Each dr As DataRow In dt.Rows
                ' The first matching A0002 returns that row's A0003 converted to Boolean. No match
                ' gives False, and a table that was never loaded throws into the Catch, which also
                ' gives False.
                If dr("A0002") = itemID Then
                    ContainsValue = dr("A0003")
                    Exit For
                End If
            Next
		Catch
			ContainsValue = False
		End Try
	End Function
End Module
End Namespace
