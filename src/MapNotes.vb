''' <summary>
''' Stores map notes in a Collection keyed "id1", "id2" and so on, and exposes them through a
''' cursor. Position picks the 1-based item that Note and every field property read or write, so set
''' Position first; 0 or a value past the count makes Collection.Item throw. Add appends under the
''' next key from a counter that Clear never resets, so keys stay unique across clears, and Add
''' leaves Position unchanged. Remove deletes the note at Position by its InternalKey and clamps
''' Position to the new count; with 3 notes at Position 3, removal leaves 2 notes and Position 2.
''' </summary>
Public Class MapNotes

    Private myMapNotes As New Collection

    Private mlPosition As Long = 0

    Private mlNextKey As Long = 0

    Public Sub Add(ByVal lType As Long, ByVal sLabel As String, ByVal sLabelENG As String, ByVal sDescription As String, ByVal dSouth As Double, ByVal dWest As Double, ByVal iMapType As Integer, ByVal sMapFile As String)
        Dim objMapNote As New MapNote

        mlNextKey += 1

        With objMapNote
            .Type = lType
            .Label = sLabel
            .LabelENG = sLabelENG
            .Description = sDescription
            .South = dSouth
            .West = dWest
            .InternalKey = "id" & mlNextKey
            .MapType = iMapType
            .MapFile = sMapFile
        End With

        myMapNotes.Add(objMapNote, "id" & mlNextKey)

    End Sub

    Public Sub Remove()
        If mlPosition > 0 And mlPosition <= myMapNotes.Count Then
            myMapNotes.Remove(myMapNotes.Item(mlPosition).InternalKey)
            If mlPosition > myMapNotes.Count Then
                mlPosition = myMapNotes.Count
            End If
        End If
    End Sub


    Public Sub Clear()
        myMapNotes = Nothing
        myMapNotes = New Collection
        mlPosition = 0
    End Sub

    Public Function MaxCount() As Long
        MaxCount = myMapNotes.Count
    End Function

    Public Property Position() As Long
        Get
            Position = mlPosition
        End Get
        Set(ByVal l As Long)
            mlPosition = l
        End Set
    End Property

    Public Property Type() As Long
        Get
            Type = myMapNotes.Item(mlPosition).Type
        End Get
        Set(ByVal l As Long)
            myMapNotes.Item(mlPosition).Type = l
        End Set
    End Property

    Public Property Label() As String
        Get
            Label = myMapNotes.Item(mlPosition).Label
        End Get
        Set(ByVal s As String)
            myMapNotes.Item(mlPosition).Label = s
        End Set
    End Property

    Public Property LabelENG() As String
        Get
            LabelENG = myMapNotes.Item(mlPosition).LabelENG
        End Get
        Set(ByVal s As String)
            myMapNotes.Item(mlPosition).LabelENG = s
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = myMapNotes.Item(mlPosition).Description
        End Get
        Set(ByVal s As String)
            myMapNotes.Item(mlPosition).Description = s
        End Set
    End Property

    Public Property South() As Double
        Get
            South = myMapNotes.Item(mlPosition).South
        End Get
        Set(ByVal d As Double)
            myMapNotes.Item(mlPosition).South = d
        End Set
    End Property

    Public Property West() As Double
        Get
            West = myMapNotes.Item(mlPosition).West
        End Get
        Set(ByVal d As Double)
            myMapNotes.Item(mlPosition).West = d
        End Set
    End Property

    Public ReadOnly Property Note() As MapNote
        Get
            Note = myMapNotes.Item(mlPosition)

        End Get
    End Property

    Public Property MapType() As Integer
        Get
            MapType = myMapNotes.Item(mlPosition).MapType
        End Get
        Set(ByVal x As Integer)
            myMapNotes.Item(mlPosition).MapType = x
        End Set
    End Property

    Public Property MapFile() As String
        Get
            MapFile = myMapNotes.Item(mlPosition).MapFile
        End Get
        Set(ByVal s As String)
            myMapNotes.Item(mlPosition).MapFile = s
        End Set
    End Property

End Class
