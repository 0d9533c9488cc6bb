''' <summary>
''' Maps in a 1-based Collection, stored without keys, so they are reached only by index through
''' Position.
''' </summary>
Public Class Maps

    ''' <summary>
    ''' Maps are kept in the order they were added, so the first Add is at index 1 and the most
    ''' recent one is at MaxCount.
    ''' </summary>
    Private myMaps As New Collection

    ''' <summary>
    ''' A value of 0 selects no map, so callers must set Position to a value from 1 to MaxCount
    ''' before using any per-map property.
    ''' </summary>
    Private mlPosition As Long = 0

    Public Sub Add(ByVal sMapName As String, ByVal sMapPicture As String, _
                    ByVal dMinWest As Double, ByVal dMaxWest As Double, _
                    ByVal dMinSouth As Double, ByVal dMaxSouth As Double)
        Dim objMap As New Map
        With objMap
            .MapName = sMapName
            ' Setting MapPicture loads the image. If that throws, the map is never added.
            .MapPicture = sMapPicture
            .MinWest = dMinWest
            .MaxWest = dMaxWest
            .MinSouth = dMinSouth
            .MaxSouth = dMaxSouth
        End With
        ' Add leaves Position unchanged, so to reach the new map afterwards, set Position to
        ' MaxCount.
        myMaps.Add(objMap)
    End Sub

    Public Sub Clear()
        ' Replacing the whole Collection drops every map at once. Resetting Position to 0 stops it
        ' from pointing at an index that no longer exists.
        myMaps = Nothing
        myMaps = New Collection
        mlPosition = 0
    End Sub

    Public Function MaxCount() As Long
        ' The count is also the highest valid Position. For example, after three Adds the valid
        ' positions are 1, 2 and 3.
        MaxCount = myMaps.Count
    End Function

    Public Property Position() As Long
        Get
            Position = mlPosition
        End Get
        Set(ByVal l As Long)
            ' The value is not range-checked here. A bad value only fails later, when a per-map
            ' property indexes the Collection.
            mlPosition = l
        End Set
    End Property

    ''' <summary>
    ''' Every accessor from here on throws when Position is 0 or above MaxCount.
    ''' </summary>
    Public Property MapName() As String
        Get
            ' Collection.Item returns Object, so MapName and the other members are resolved late,
            ' at run time.
            MapName = myMaps.Item(mlPosition).MapName
        End Get
        Set(ByVal s As String)
            myMaps.Item(mlPosition).MapName = s
        End Set
    End Property

    Public Property MapPicture() As String
        Get
            MapPicture = myMaps.Item(mlPosition).MapPicture
        End Get
        Set(ByVal s As String)
            ' Assigning reloads the map image from file.
            myMaps.Item(mlPosition).MapPicture = s
        End Set
    End Property

    Public Property MinWest() As Double
        Get
            MinWest = myMaps.Item(mlPosition).MinWest
        End Get
        Set(ByVal d As Double)
            myMaps.Item(mlPosition).MinWest = d
        End Set
    End Property

    Public Property MaxWest() As Double
        Get
            MaxWest = myMaps.Item(mlPosition).MaxWest
        End Get
        Set(ByVal d As Double)
            myMaps.Item(mlPosition).MaxWest = d
        End Set
    End Property

    Public Property MinSouth() As Double
        Get
            MinSouth = myMaps.Item(mlPosition).MinSouth
        End Get
        Set(ByVal d As Double)
            myMaps.Item(mlPosition).MinSouth = d
        End Set
    End Property

    Public Property MaxSouth() As Double
        Get
            MaxSouth = myMaps.Item(mlPosition).MaxSouth
        End Get
        Set(ByVal d As Double)
            myMaps.Item(mlPosition).MaxSouth = d
        End Set
    End Property

    Public ReadOnly Property MapImage() As System.Drawing.Image
        Get
            ' To change the image, assign MapPicture, which reloads it from file.
            MapImage = myMaps.Item(mlPosition).MapImage
        End Get

    End Property

End Class
