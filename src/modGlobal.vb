''' <summary>
''' What the forms share: settings, note types, error handling, positions, the notes file and the
''' window layout.
''' </summary>
Public Module modGlobal

    Public Structure TYP_FILTER
        Dim bT1 As Boolean
        Dim bT2 As Boolean
        Dim bT3 As Boolean
        Dim bT4 As Boolean
        Dim bT5 As Boolean
        Dim bT6 As Boolean
    End Structure

    Public Structure TYP_SETTINGS
        Dim dtRelease As Date
        Dim bBorder As Boolean
        Dim bLabel As Boolean
        Dim bLabelBack As Boolean
        Dim bAskBeforeSave As Boolean
        Dim bMakeBackup As Boolean
        Dim bBuffedPos As Boolean
        Dim tFilter As TYP_FILTER
        ''' <summary>
        ''' 0 outdoor, 1 indoor.
        ''' </summary>
        Dim iMapMode As Integer
        Dim xButSize As Integer
        Dim yButSize As Integer
        ''' <summary>
        ''' 0 normal, 1 compact.
        ''' </summary>
        Dim lDispMode As Long
    End Structure

    Public Structure TYP_MAPTYPE
        Dim lID As Long
        Dim sName As String
        Dim cColor As Color
    End Structure

    Public tSettings As TYP_SETTINGS
    ''' <summary>
    ''' Filled by frmMain.mInitMapTypes; index 0 is unused.
    ''' </summary>
    Public tMapTypes() As TYP_MAPTYPE

    Public Sub gErrorHandling(ByVal lNumber As Long, ByVal sDescription As String, ByVal sSource As String)
        MsgBox("Fehler in " & sSource & ":" & vbCrLf & lNumber & " - " & sDescription, MsgBoxStyle.Critical, "LOTRO Map")
    End Sub

    ''' <summary>
    ''' Colour and name of the type whose lID is lType. An unknown type leaves both as they are.
    ''' </summary>
    Public Sub GetTypeInfo(ByVal lType As Long, ByRef cColor As Color, ByRef sName As String)
        Dim I As Long
        Try
            For I = 1 To UBound(tMapTypes)
                If tMapTypes(I).lID = lType Then
                    cColor = tMapTypes(I).cColor
                    sName = tMapTypes(I).sName
                    Exit For
                End If
            Next
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "GetTypeInfo")
        End Try
    End Sub

    ''' <summary>
    ''' "dd.MM.yyyy" to a Date, whatever the locale.
    ''' </summary>
    Public Function Str2Date(ByVal sDate As String) As Date
        Str2Date = Date.ParseExact(sDate, "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Outdoor in the game's style, South first: "29.5S, 50.6W" (negative South is N, negative West
    ''' is O). Indoor as percentages of the picture, x first: "25.0% / 40.0%".
    ''' </summary>
    Public Function psLocToOutput(ByVal dSouth As Double, ByVal dWest As Double, ByVal iMapType As Integer) As String
        Dim oCulture As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        If iMapType = 1 Then
            psLocToOutput = dWest.ToString("0.0", oCulture) & "% / " & dSouth.ToString("0.0", oCulture) & "%"
        Else
            psLocToOutput = Math.Abs(dSouth).ToString("0.0", oCulture) & IIf(dSouth < 0, "N", "S") & ", " & _
                            Math.Abs(dWest).ToString("0.0", oCulture) & IIf(dWest < 0, "O", "W")
        End If
    End Function

    ''' <summary>
    ''' Whether the point lies in the current zone of oMaps, bounds included.
    ''' </summary>
    Public Function pbIsInZone(ByVal dSouth As Double, ByVal dWest As Double, ByVal oMaps As Maps) As Boolean
        pbIsInZone = dSouth >= oMaps.MinSouth And dSouth <= oMaps.MaxSouth And dWest >= oMaps.MinWest And dWest <= oMaps.MaxWest
    End Function

    ''' <summary>
    ''' Adds the notes of a file written by frmMain.SaveMapNotesData after those already there. One
    ''' note a line: South;West;Type;Label;LabelENG;Description;MapType;MapFile.
    ''' </summary>
    Public Sub ReadMapNotesData(ByVal sFile As String, ByVal oMapNotes As MapNotes)
        Dim MyFileReader As FileIO.TextFieldParser = Nothing
        Dim MyNote() As String
        Try
            MyFileReader = New FileIO.TextFieldParser(sFile)
            MyFileReader.SetDelimiters(";")
            MyFileReader.HasFieldsEnclosedInQuotes = False
            While Not MyFileReader.EndOfData
                MyNote = MyFileReader.ReadFields
                oMapNotes.Add(Val(MyNote(2)), MyNote(3), MyNote(4), MyNote(5), Val(MyNote(0)), Val(MyNote(1)), Val(MyNote(6)), MyNote(7))
            End While
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "ReadMapNotesData")
        Finally
            If MyFileReader IsNot Nothing Then MyFileReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Restores the form's bounds from the INI section named after it. Where nothing is stored
    ''' yet, the designer's layout stays.
    ''' </summary>
    Public Sub LoadWindow(ByVal frm As Form)
        Dim oIO As New clsIO
        Try
            If INIAccess.INIRead(oIO.psIniPath(), frm.Name, "Width", "") <> "" Then
                frm.StartPosition = FormStartPosition.Manual
                frm.Left = Val(INIAccess.INIRead(oIO.psIniPath(), frm.Name, "Left", frm.Left))
                frm.Top = Val(INIAccess.INIRead(oIO.psIniPath(), frm.Name, "Top", frm.Top))
                frm.Width = Val(INIAccess.INIRead(oIO.psIniPath(), frm.Name, "Width", frm.Width))
                frm.Height = Val(INIAccess.INIRead(oIO.psIniPath(), frm.Name, "Height", frm.Height))
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "LoadWindow")
        End Try
    End Sub

    Public Sub SaveWindow(ByVal frm As Form)
        Dim oIO As New clsIO
        Try
            INIAccess.INIWrite(oIO.psIniPath(), frm.Name, "Left", CStr(frm.Left))
            INIAccess.INIWrite(oIO.psIniPath(), frm.Name, "Top", CStr(frm.Top))
            INIAccess.INIWrite(oIO.psIniPath(), frm.Name, "Width", CStr(frm.Width))
            INIAccess.INIWrite(oIO.psIniPath(), frm.Name, "Height", CStr(frm.Height))
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "SaveWindow")
        End Try
    End Sub

End Module
