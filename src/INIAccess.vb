''' <summary>
''' Reads and writes INI files ([Section] lines, key=value lines) in managed code. Section and key
''' names match without regard to case.
''' </summary>
Public Module INIAccess

    ''' <summary>
    ''' The value of the key, or sDefault where the file, the section or the key is missing.
    ''' </summary>
    Public Function INIRead(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        Dim sLines As New List(Of String), iSection As Integer, iKey As Integer, iEnd As Integer
        INIRead = sDefault
        If IO.File.Exists(sFile) Then
            sLines.AddRange(IO.File.ReadAllLines(sFile))
            mFindKey(sLines, sSection, sKey, iSection, iKey, iEnd)
            If iKey >= 0 Then INIRead = Mid(sLines(iKey), InStr(sLines(iKey), "=") + 1)
        End If
    End Function

    ''' <summary>
    ''' Replaces the key's value in place, or adds the key, its section and the file.
    ''' </summary>
    Public Sub INIWrite(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
        Dim sLines As New List(Of String), iSection As Integer, iKey As Integer, iEnd As Integer
        If IO.File.Exists(sFile) Then sLines.AddRange(IO.File.ReadAllLines(sFile))
        mFindKey(sLines, sSection, sKey, iSection, iKey, iEnd)
        If iKey >= 0 Then
            sLines(iKey) = Strings.Left(sLines(iKey), InStr(sLines(iKey), "=")) & sValue
        ElseIf iSection >= 0 Then
            sLines.Insert(iEnd, sKey & "=" & sValue)
        Else
            sLines.Add("[" & sSection & "]")
            sLines.Add(sKey & "=" & sValue)
        End If
        IO.File.WriteAllLines(sFile, sLines)
    End Sub

    ''' <summary>
    ''' Line of the section header and of the key in it (-1 where missing), and iEnd, the line
    ''' after the section where a new key goes.
    ''' </summary>
    Private Sub mFindKey(ByVal sLines As List(Of String), ByVal sSection As String, ByVal sKey As String, ByRef iSection As Integer, ByRef iKey As Integer, ByRef iEnd As Integer)
        Dim I As Integer, sLine As String
        iSection = -1 : iKey = -1 : iEnd = sLines.Count
        For I = 0 To sLines.Count - 1
            sLine = Trim(sLines(I))
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                If iSection >= 0 Then
                    iEnd = I
                    Exit For
                End If
                If String.Compare(Trim(Mid(sLine, 2, Len(sLine) - 2)), sSection, True) = 0 Then iSection = I
            ElseIf iSection >= 0 And InStr(sLine, "=") > 0 Then
                If String.Compare(Trim(Strings.Left(sLine, InStr(sLine, "=") - 1)), sKey, True) = 0 Then
                    iKey = I
                    Exit For
                End If
            End If
        Next
    End Sub

End Module
