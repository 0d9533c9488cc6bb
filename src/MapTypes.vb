''' <summary>
''' Holds lookup tables of map entry types, each pairing a numeric ID with a German display name,
''' and the constructor fills them once. The merchant, crafter and trainer arrays get six entries
''' each, while the misc, POI and quest arrays are never allocated. Every filled array uses indexes
''' 1 to 6 and leaves index 0 empty.
''' </summary>
Public Class MapTypes


#Region "MapType_Struct"
    ''' <summary>
    ''' A new array element starts with lID 0 and sName Nothing, and slot 0 of each filled array
    ''' keeps those values.
    ''' </summary>
    Private Structure TYP_MAPTYPE
        Dim lID As Long
        Dim sName As String
    End Structure

#End Region

#Region "Kartentypenkonstanten"
    ' ***************************************************************
    ' Kartentypenkonstanten:                Version 3   09.12.2007
    ' ***************************************************************
    Const Shift_Merchants As Long = 0
    ''' <summary>
    ''' Each crafter ID below is this offset plus its position: slot 3 gets 100 + 3 = 103.
    ''' </summary>
    Const Shift_Crafter As Long = 100
    Const Shift_Trainer As Long = 10000
    Const Shift_Misc As Long = 1000000
    Const Shift_POI As Long = 100000000
    ''' <summary>
    ''' Ten billion is beyond the Integer range, so these constants must stay Long, which is 64-bit
    ''' in VB.NET.
    ''' </summary>
    Const Shift_QUEST As Long = 10000000000

#End Region

#Region "Kartentypen-Enum"

#End Region

#Region "Kartentypen-Array"
    Dim tMerchants() As TYP_MAPTYPE
    Dim tCrafter() As TYP_MAPTYPE
    Dim tTrainer() As TYP_MAPTYPE
    ''' <summary>
    ''' The constructor never ReDims these three arrays, so they stay Nothing, and indexing them
    ''' throws NullReferenceException.
    ''' </summary>
    Dim tMisc() As TYP_MAPTYPE
    Dim tPOI() As TYP_MAPTYPE
    Dim tQuest() As TYP_MAPTYPE
    Public Sub GetTrainers()

    End Sub
#End Region

#Region "Kartentypen-Funktionen"
    Public Sub New()
        ' ReDim(6) creates seven elements, 0 through 6. Only 1 to 6 are filled below, so any loop
        ' over the array must start at 1 or allow for the empty slot 0.
        ReDim tMerchants(6)

        tMerchants(1).lID = 1
        tMerchants(1).sName = "Bogenmacher"

        tMerchants(2).lID = 2
        tMerchants(2).sName = "Heiler"

        tMerchants(3).lID = 3
        tMerchants(3).sName = "Händler für leichte Rüstungen"

        tMerchants(4).lID = 4
        tMerchants(4).sName = "Händler für mittlere Rüstungen"

        tMerchants(5).lID = 5
        tMerchants(5).sName = "Händler für schwere Rüstungen"

        tMerchants(6).lID = 6
        tMerchants(6).sName = "Krämer"


        ReDim tCrafter(6)

        tCrafter(1).lID = 101L
        tCrafter(1).sName = "Knecht (Novize)"

        tCrafter(2).lID = 102L
        tCrafter(2).sName = "Knecht (Experte)"

        tCrafter(3).lID = 103L
        tCrafter(3).sName = "Kesselflicker (Novize)"

        tCrafter(4).lID = 104L
        tCrafter(4).sName = "Kesselflicker (Experte)"

        tCrafter(5).lID = 105L
        tCrafter(5).sName = "Koch (Novize)"

        tCrafter(6).lID = 106L
        tCrafter(6).sName = "Koch (Experte)"

        ReDim tTrainer(6)

        tTrainer(1).lID = 101L
        tTrainer(1).sName = "Knecht (Novize)"

        tTrainer(2).lID = 102L
        tTrainer(2).sName = "Knecht (Experte)"

        tTrainer(3).lID = 103L
        tTrainer(3).sName = "Kesselflicker (Novize)"

        tTrainer(4).lID = 104L
        tTrainer(4).sName = "Kesselflicker (Experte)"

        tTrainer(5).lID = 105L
        tTrainer(5).sName = "Koch (Novize)"

        tTrainer(6).lID = 106L
        tTrainer(6).sName = "Koch (Experte)"

    End Sub
#End Region

End Class
