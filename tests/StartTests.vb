''' <summary>
''' Checks the map as the program comes up: after StartProgram from the ProgramTest base, the first
''' zone is picked, its picture is loaded, and one marker and one list row are made per note in the
''' zone's range. Tests reach the form through oMain and find markers and rows by note label with
''' Marker, Row and RowNames. Data and settings files are changed before StartProgram so that the
''' program reads them when it starts.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub Start_ShowsTheFirstZoneWithAMarkerAndARowForEachNoteInIt()
        StartProgram()

        Assert.Equal("Auenland", oMain.cboZones.Text)
        Assert.Equal(New Size(800, 600), oMain.pbMap.Image.Size)
        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony"}, RowNames())
        Assert.Equal(3, Markers().Count)
        Assert.Equal("30.1S, 65.4W", Row("Bürgermeister").Text)
        Assert.Equal(Color.Yellow.ToArgb(), Marker("Bürgermeister").BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub Zone_ListsAndMarksOnlyTheNotesInsideItsRange()
        StartProgram()

        oMain.cboZones.SelectedIndex = 1

        Assert.Equal({"Krämer", "Schneidermeister"}, RowNames())
        Assert.Equal(2, Markers().Count)
    End Sub

    <Fact>
    Public Sub Markers_StandWhereTheZoneRangePutsThem_LargerWestLeftLargerSouthDown()
        ' Auenland: West 60..80, South 25..40 on an 800 x 600 picture; the bounds belong to it.
        IO.File.AppendAllText(oIO.psDataPath(), "40.0;80.0;1;Südwest;;;0;" & vbCrLf & "25.0;60.0;1;Nordost;;;0;" & vbCrLf)
        StartProgram()

        ' Hobbingen lies at 32.5S, 70.0W: (80 - 70) / 20 * 800 = 400 across and (32.5 - 25) / 15 *
        ' 600 = 300 down.
        Assert.Equal(New Point(400, 300), Centre(Marker("Hobbingen")))
        Assert.Equal(New Point(0, 600), Centre(Marker("Südwest")))
        Assert.Equal(New Point(800, 0), Centre(Marker("Nordost")))
    End Sub

    <Fact>
    Public Sub Markers_AreSpotWidthWideAndSpotHeightHigh_AndTheHighlightFitsAround()
        ' The sizes are written before StartProgram so that the marker size is read from the INI
        ' file on start.
        INIAccess.INIWrite(oIO.psIniPath(), "Settings", "xButSize", "12")
        INIAccess.INIWrite(oIO.psIniPath(), "Settings", "yButSize", "4")
        StartProgram()
        Dim oMarker As PictureBoxClass = Marker("Hobbingen")

        Raise(oMarker, "OnClick", EventArgs.Empty)

        Assert.Equal(New Size(12, 4), oMarker.Size)
        ' The highlight frame is the PictureBoxClass with ID 0 on the picture.
        Dim oFrame As PictureBoxClass = oMain.pbMap.Controls.OfType(Of PictureBoxClass).Single(Function(p) p.ID = 0)
        Assert.True(oFrame.Visible)
        ' The frame keeps a 2-pixel margin on every side: 12 + 2 * 2 = 16 wide and 4 + 2 * 2 = 8
        ' high.
        Assert.Equal(New Rectangle(oMarker.Left - 2, oMarker.Top - 2, 16, 8), oFrame.Bounds)
    End Sub

End Class
