' Holds the data of one map note: position values West and South, two labels, a description, a
' numeric type, a map type and a map file name, plus the key MapNotes files it under. Every
' property only stores and returns its private field, and the defaults are 0 or an empty string.
' MapNotes.Add fills all fields, and the MapNotes cursor properties then read and write them.
Option Strict Off
Option Explicit On

Public Class MapNote

    Private msZone As String = ""
    ''' <summary>
    ''' West and South default to 0. MapNotes.Add takes south before west in its arguments, so the
    ''' order differs from these fields.
    ''' </summary>
    Private mdWest As Double = 0
    Private mdSouth As Double = 0
    Private msLabel As String = ""
    Private msLabelENG As String = ""
    Private msDescription As String = ""
    Private mlType As Long = 0
    ''' <summary>
    ''' MapNotes.Add sets this to "id" plus its counter and also uses it as the Collection key.
    ''' MapNotes.Remove looks the note up by this value, so changing it after the note is added
    ''' stops that note from being removed.
    ''' </summary>
    Private msInternalKey As String = ""
    ''' <summary>
    ''' MapType and MapFile are copied from the last two arguments of MapNotes.Add and are never
    ''' interpreted here.
    ''' </summary>
    Private miMapType As Integer = 0
    Private msMapFile As String = ""

    Public Property InternalKey() As String
        Get
            InternalKey = msInternalKey
        End Get
        Set(ByVal s As String)
            msInternalKey = s
        End Set
    End Property

    Public Property Label() As String
        Get
            Label = msLabel
        End Get
        Set(ByVal s As String)
            msLabel = s
        End Set
    End Property

    Public Property LabelENG() As String
        Get
            LabelENG = msLabelENG
        End Get
        Set(ByVal s As String)
            msLabelENG = s
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = msDescription
        End Get
        Set(ByVal s As String)
            msDescription = s
        End Set
    End Property

    Public Property West() As Double
        Get
            West = mdWest
        End Get
        Set(ByVal d As Double)
            mdWest = d
        End Set
    End Property

    Public Property South() As Double
        Get
            South = mdSouth
        End Get
        Set(ByVal d As Double)
            mdSouth = d
        End Set
    End Property


    Public Property Type() As Long
        Get
            Type = mlType
        End Get
        Set(ByVal l As Long)
            mlType = l
        End Set
    End Property

    Public Property MapType() As Integer
        Get
            MapType = miMapType
        End Get
        Set(ByVal x As Integer)
            miMapType = x
        End Set
    End Property

    Public Property MapFile() As String
        Get
            MapFile = msMapFile
        End Get
        Set(ByVal s As String)
            msMapFile = s
        End Set
    End Property

End Class
