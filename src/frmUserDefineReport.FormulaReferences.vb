' Rewrites cell references inside Grid1 formulas when rows or columns move, and saves the report.
' Each shift routine reads references such as "B3" and builds the moved reference with a marker
' string between column and row. It hands the old and new text to ReplaceCellInFormula for every
' cell, then strips the marker in a second pass. The marker stops a reference that was already
' rewritten from matching a later entry in the same list. Option Compare Text makes InStr ignore
' case, so "b3" matches "B3".
Option Compare Text

Imports FlexCell

Partial Public Class frmUserDefineReport
    Inherits Form

    ''' <summary>
    ''' Each entry is one column letter followed by a row number. "C7" becomes "C" plus marker plus
    ''' "6", and becomes "C6" once the marker is stripped. Row 1 references are left alone.
    ''' </summary>
    Private Sub DecrementRowReferences(ByVal e As List(Of String))

        Dim Symbol As String = "腤,""摧"
        Dim Cell As String = ""
        Dim asc As Short
        Dim fromCol As Char

        For Each Cell In e
            asc = CInt(Microsoft.VisualBasic.Right(Cell, Cell.Length - 1))
            fromCol = CChar(Microsoft.VisualBasic.Left(Cell, 1))
            ' Loops start at 1, so row 0 and column 0 of the grid are never rewritten.
            For r As Short = 1 To Grid1.Rows - 1
                For c As Short = 1 To Grid1.Cols - 1
                    If asc > 1 Then
                        Grid1.Cell(r, c).Text = ReplaceCellInFormula(Grid1.Cell(r, c).Text, Cell, fromCol & Symbol & asc - 1)
                    End If
                Next
            Next
        Next
        ' The marker is stripped only after all entries are applied. If it were removed earlier, a
        ' later entry could shift the same reference twice.
        For r As Short = 1 To Grid1.Rows - 1
            For c As Short = 1 To Grid1.Cols - 1
                Grid1.Cell(r, c).Text = Replace(Grid1.Cell(r, c).Text, Symbol, "")
            Next
        Next
    End Sub

    Private Sub ShiftColumnReferencesRight(ByVal e As List(Of String))

        Dim Symbol As String = "腤,""摡"
        Dim Cell As String = ""
        Dim rowNum As Short
        Dim fromCol As Char

        For Each Cell In e
            rowNum = CInt(Microsoft.VisualBasic.Right(Cell, Cell.Length - 1))
            fromCol = CChar(Microsoft.VisualBasic.Left(Cell, 1))
            For r As Short = 1 To Grid1.Rows - 1
                For c As Short = 1 To Grid1.Cols - 1
                    ' The letter's column index is its code minus 64, so A is 1. A reference is
                    ' moved only while it is left of the last grid column. With Cols = 6, "B3"
                    ' becomes "C3" but "E3" stays.
                    If Asc(fromCol) - 64 < Grid1.Cols - 1 Then
                        Grid1.Cell(r, c).Text = ReplaceCellInFormula(Grid1.Cell(r, c).Text, Cell, Chr(Asc(fromCol) + 1) & Symbol & rowNum)
                    End If
                Next
            Next
        Next
        For r As Short = 1 To Grid1.Rows - 1
            For c As Short = 1 To Grid1.Cols - 1
                Grid1.Cell(r, c).Text = Replace(Grid1.Cell(r, c).Text, Symbol, "")
            Next
        Next
    End Sub

    Private Sub ShiftColumnReferencesLeft(ByVal e As List(Of String))

        Dim Symbol As String = "腤,\摡"
        Dim Cell As String = ""
        Dim rowNum As Short
        Dim fromCol As Char

        For Each Cell In e
            rowNum = CInt(Microsoft.VisualBasic.Right(Cell, Cell.Length - 1))
            fromCol = CChar(Microsoft.VisualBasic.Left(Cell, 1))
            For r As Short = 1 To Grid1.Rows - 1
                For c As Short = 1 To Grid1.Cols - 1
                    ' Only references right of column A move. "B3" becomes "A3".
                    If Asc(fromCol) - 64 > 1 Then
                        Grid1.Cell(r, c).Text = ReplaceCellInFormula(Grid1.Cell(r, c).Text, Cell, Chr(Asc(fromCol) - 1) & Symbol & rowNum)
                    End If
                Next
            Next
        Next
        For r As Short = 1 To Grid1.Rows - 1
            For c As Short = 1 To Grid1.Cols - 1
                Grid1.Cell(r, c).Text = Replace(Grid1.Cell(r, c).Text, Symbol, "")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Non-formulas and any exception return the input unchanged. All "$" signs are dropped from
    ''' the result.
    ''' </summary>
    Public Function ReplaceCellInFormula(ByVal strFormula As String, ByVal strOldCell As String, ByVal strNewCell As String) As String

        Try
            If Microsoft.VisualBasic.Left(strFormula, 1) <> "=" Then Return strFormula

            ' Wrapping the body in parentheses gives a reference at either end a delimiter
            ' neighbour. The last lines of the function remove them again.
            Dim newFormula As String = "(" & Microsoft.VisualBasic.Right(strFormula, strFormula.Length - 1) & ")"
            newFormula = Replace(newFormula, "$", "")
            Dim strResult As String = ""
            Dim intPos As Short
            intPos = 0
            Dim sChar, eChar As Char
            sChar = Chr(0)
            eChar = Chr(0)

            ' Each pass finds the first match and then cuts it and everything before it from
            ' newFormula. Replacing A1 with B1 in "=A1+A10" gives "(B1" and then "+A1", which is
            ' kept because "0" follows it, and then "0)". The result is "=B1+A10".
            For intIndex As Short = 1 To newFormula.Length
                intPos = InStr(newFormula, strOldCell)
                If intPos > 0 Then
                    sChar = Mid(newFormula, intPos - 1, 1)
                    eChar = Mid(newFormula, intPos + strOldCell.Length, 1)
                    ' A match counts as a reference only when both neighbours are operators,
                    ' brackets, commas or spaces. This stops A1 from matching inside A10 or BA1.
                    If (InStr("()+-*/:,<>= ", sChar) > 0 And InStr("()+-*/:,<>= ", eChar) > 0) Then
                        strResult += Microsoft.VisualBasic.Left(newFormula, intPos - 1) & strNewCell
                        newFormula = Microsoft.VisualBasic.Right(newFormula, newFormula.Length - intPos - strOldCell.Length + 1)
                    Else
                        strResult += Microsoft.VisualBasic.Left(newFormula, intPos - 1) & strOldCell
                        newFormula = Microsoft.VisualBasic.Right(newFormula, newFormula.Length - intPos - strOldCell.Length + 1)
                    End If

                Else
                    strResult += newFormula
                    newFormula = ""
                End If
            Next
            strResult = Microsoft.VisualBasic.Left(strResult, strResult.Length - 1)
            strResult = Microsoft.VisualBasic.Right(strResult, strResult.Length - 1)
            strResult = "=" & strResult
            Return strResult
        Catch
            Return strFormula
        End Try

    End Function

    Private Sub HandleSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnbtnSave.Click
        Try
            SaveReport()
            ' The modified flag is cleared only if SaveReport finishes without an exception.
            mfModified = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

End Class
