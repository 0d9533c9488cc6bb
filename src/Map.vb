' Holds one map's name, the picture file name, the image loaded from that file, and four numeric
' bounds named for west and south. Setting MapPicture is the only thing that loads MapImage, so
' MapImage stays Nothing until a picture name is set. The other properties just store and return
' values.
Option Strict Off
Option Explicit On

Public Class Map

    Private msMapName As String = ""
    Private msMapPicture As String = ""
    Private mdMinWest As Double = 0
    Private mdMaxWest As Double = 0
    Private mdMinSouth As Double = 0
    Private mdMaxSouth As Double = 0
    ''' <summary>
    ''' Assigned only by the MapPicture setter.
    ''' </summary>
    Private miImage As Image

    Public Property MapName() As String
        Get
            MapName = msMapName
        End Get
        Set(ByVal s As String)
            msMapName = s
        End Set
    End Property

    Public Property MapPicture() As String
        Get
            MapPicture = msMapPicture
        End Get
        Set(ByVal s As String)
            Dim mIO As New clsIO
            ' The name is stored before the load, so if Image.FromFile throws for a missing or
            ' unreadable file, the new name is kept while MapImage still returns the previous
            ' image.
            msMapPicture = s
            ' The full path comes from clsIO.psPathmaker joining psImagePath and the file name. An
            ' image from Image.FromFile keeps its file locked while the image lives.
            miImage = Image.FromFile(mIO.psPathmaker(mIO.psImagePath, msMapPicture))
            mIO = Nothing
        End Set
    End Property

    Public ReadOnly Property MapImage() As System.Drawing.Image
        Get
            Return miImage
        End Get
    End Property

    ''' <summary>
    ''' The four bounds are plain stored values, with no checks or links between them.
    ''' </summary>
    Public Property MinWest() As Double
        Get
            MinWest = mdMinWest
        End Get
        Set(ByVal d As Double)
            mdMinWest = d
        End Set
    End Property

    Public Property MaxWest() As Double
        Get
            MaxWest = mdMaxWest
        End Get
        Set(ByVal d As Double)
            mdMaxWest = d
        End Set
    End Property

    Public Property MinSouth() As Double
        Get
            MinSouth = mdMinSouth
        End Get
        Set(ByVal d As Double)
            mdMinSouth = d
        End Set
    End Property

    Public Property MaxSouth() As Double
        Get
            MaxSouth = mdMaxSouth
        End Get
        Set(ByVal d As Double)
            mdMaxSouth = d
        End Set
    End Property

End Class
