' Helpers that cut a string at the last occurrence of marker strings from StringTable after one
' substitution, check text against a table string of characters, and test, read, write and size
' files. The string cutters rely on 1-based InStrRev positions fed into 0-based Substring. The
' file helpers catch every exception and return a fallback value (False, 0 or a small byte array)
' instead.
Option Compare Text

Imports SolleVik
Namespace Global.FileTextHelpers
Module FileHelper
    Function GetTextBeforeLastSeparator(ByVal e As String) As String
        Dim resp As String
        resp = e.Replace(StringTable.StringTable.GetString(773694), StringTable.StringTable.GetString(773700))
        ' InStrRev returns a 1-based position p, so Substring(0, p - 1) keeps the text before the
        ' marker. For example, a marker at position 5 keeps 4 characters. A missing marker gives p
        ' = 0 and a length of -1, which throws.
        resp = resp.Substring(0, InStrRev(resp, StringTable.StringTable.GetString(773706), -1, CompareMethod.Text) - 1)
        Return (resp)
    End Function
    Function ExtractBetweenLastMarkers(ByVal e As String) As String
        Dim resp As String
        resp = e.Replace(StringTable.StringTable.GetString(773712), StringTable.StringTable.GetString(773718))
        ' The 1-based position p, used as a 0-based start, skips p characters. With length 10 and
        ' p = 4 this takes Substring(4, 6), which is everything after the fourth character. When
        ' the marker is missing, p is 0 and the whole string comes back.
        resp = resp.Substring(InStrRev(resp, StringTable.StringTable.GetString(773724), -1, CompareMethod.Text), resp.Length - (InStrRev(resp, StringTable.StringTable.GetString(773730), -1, CompareMethod.Text)))
        Return (resp)
    End Function
    Function ExtractBetweenLastMarkersUnlessMarked(ByVal e As String) As String
        Dim resp As String
        resp = e.Replace(StringTable.StringTable.GetString(773736), StringTable.StringTable.GetString(773742))
        resp = resp.Substring(InStrRev(resp, StringTable.StringTable.GetString(773748), -1, CompareMethod.Text), resp.Length - (InStrRev(resp, StringTable.StringTable.GetString(773754), -1, CompareMethod.Text)))
        ' A result that contains the extra table string is discarded as empty.
        If InStr(resp, StringTable.StringTable.GetString(773760), CompareMethod.Text) > 0 Then resp = ""
        Return (resp)
    End Function
    Function ContainsNoInvalidCharacters(ByVal e As String) As Boolean
        Dim qtde, j As Long
        qtde = e.Length
        ' Empty input counts as invalid.
        If (qtde <= 0) Then ContainsNoInvalidCharacters = False : Exit Function
        For j = 1 To qtde
            ' Mid is 1-based; the first character found in the table string returns False.
            If InStr(StringTable.StringTable.GetString(773766), Mid(e, j, 1), CompareMethod.Text) > 0 Then ContainsNoInvalidCharacters = False : Exit Function
        Next
        ContainsNoInvalidCharacters = True
    End Function
    Function FileExists(ByVal e As String) As Boolean
        'verifica se arquivo existe
        Dim rArq As System.IO.FileInfo
        Try
            ' A Nothing path throws on Length and is caught as False.
            If (e.Length <= 0) Then
                FileExists = False
            Else
                rArq = New System.IO.FileInfo(e)
                FileExists = rArq.Exists
            End If
        Catch
            FileExists = False
        End Try
    End Function
    Function DirectoryExists(ByVal e As String) As Boolean
        'verifica se diretori existe
        Dim rDir As System.IO.DirectoryInfo
        Try
            If (e.Length <= 0) Then
                DirectoryExists = False
            Else
                rDir = New System.IO.DirectoryInfo(e)
                DirectoryExists = rDir.Exists
            End If
        Catch
            DirectoryExists = False
        End Try
    End Function
    Function ReadAllBytesFromFile(ByVal e As String) As Byte()
        'carrega um arquivo  e o retorna em bytes
        Dim FileStreami As System.IO.FileStream
        Try
            FileStreami = New System.IO.FileStream(e, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The upper bound is Length - 1, so the array holds exactly Length bytes.
            Dim OFile(FileStreami.Length - 1) As Byte
            FileStreami.Read(OFile, 0, FileStreami.Length)
            FileStreami.Close()
            Return (OFile)
        Catch
            ' On failure the result is a two-element zero array, not Nothing.
            Dim by(1) As Byte
            by(0) = 0
            Return (by)
        End Try
    End Function
    Function WriteAllBytesToFile(ByVal e As String, ByVal m As Byte()) As Boolean
        'grava bytes em um arquivo
        Dim FileStreami As System.IO.FileStream
        Try
            ' File.Create rejects a buffer size of 0, hence the minimum of 1.
            FileStreami = IO.File.Create(e, Math.Max(m.Length, 1))
            FileStreami.Write(m, 0, m.Length)
            FileStreami.Close()
            Return (True)
        Catch
            Return (False)
        End Try
    End Function
    Function GetFileSize(ByVal e As String) As Integer
        'obtem o tamanho de um arquivo
        Dim fi As System.IO.FileInfo
        Try
            fi = New System.IO.FileInfo(e)
            ' A missing file, or a length too large for Integer, throws and yields 0.
            Return (fi.Length)
        Catch
            Return (0)
        End Try
    End Function
End Module
End Namespace
