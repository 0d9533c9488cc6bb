''' <summary>
''' Drives the running form as a user would and checks what the map, the list and the info panel
''' show in answer. Each test starts the program through the ProgramTest base. It then fires
''' handlers with Raise, clicks menu items or sets controls, and reads back rows and markers by note
''' label. Indoor tests first switch the zone list to the indoor pictures. The Drag helper turns
''' picture coordinates into a screen cursor position for mouse moves.
''' </summary>
Public Class ViewTests
    Inherits ProgramTest

    <Fact>
    Public Sub SelectingAMarker_HighlightsItsRowAndShowsTheNoteInTheGamesStyle()
        StartProgram()

        Raise(Marker("Bürgermeister"), "OnClick", EventArgs.Empty)

        Assert.True(Row("Bürgermeister").Selected)
        ' The name and type go on the first line and the position below it; the description's two
        ' lines follow in the second label.
        Assert.Equal("Bürgermeister (NPC)" & vbCrLf & "30.1S, 65.4W", oMain.lblInfoName.Text)
        Assert.Equal("Steht vor dem Rathaus." & vbCrLf & "Nur tagsüber anzutreffen.", oMain.lblInfoDesc.Text)
    End Sub

    <Fact>
    Public Sub NoteWithoutGermanLabel_IsShownUnderItsEnglishOne()
        StartProgram()

        Raise(Marker("Lost Pony"), "OnClick", EventArgs.Empty)

        ' The note has no German label, so its English one stands in the info panel as it does in
        ' the list.
        Assert.Equal("Lost Pony (Quest)" & vbCrLf & "35.0S, 75.2W", oMain.lblInfoName.Text)
    End Sub

    <Fact>
    Public Sub Position_IsWrittenWithADotWhateverTheLocale_NegativeAsNorthAndEast()
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German writes decimals with a comma, so this culture shows that the output does not
        ' follow the thread culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' Negative values flip the sides: -12.34 becomes 12.3N and -5.06 becomes 5.1O, each
            ' rounded to one place.
            Assert.Equal("12.3N, 5.1O", psLocToOutput(-12.34, -5.06, 0))
            Assert.Equal("0.0S, 100.0W", psLocToOutput(0, 100, 0))
            ' Mode 1 writes percentages with the second argument first: 25 and then 40.5.
            Assert.Equal("25.0% / 40.5%", psLocToOutput(40.5, 25, 1))
        Finally
            ' The culture is restored in Finally so that a failed assert does not leave it changed
            ' for later tests.
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
        End Try
    End Sub

    <Fact>
    Public Sub TypeFilter_HidesTheUncheckedTypeFromMapAndList()
        StartProgram()

        ' Unchecking this box drops Bürgermeister, the NPC, from both the list and the map.
        oMain.chkT2.Checked = False

        Assert.Equal({"Hobbingen", "Lost Pony"}, RowNames())
        Assert.Equal(2, Markers().Count)
    End Sub

    <Fact>
    Public Sub Search_OnEnterKeepsTheNotesWhoseGermanOrEnglishLabelHoldsTheText()
        StartProgram()
        oMain.txtSearch.Text = "PONY"

        ' The filter applies on Enter; the upper-case text still finds the label, so the match
        ' ignores case.
        Raise(oMain.txtSearch, "OnKeyDown", New KeyEventArgs(Keys.Enter))

        Assert.Equal({"Lost Pony"}, RowNames())
        Assert.Single(Markers())
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsTheListByThatColumn_AgainReversesIt()
        StartProgram()

        ' Column 2 sorts ascending on the first click and descending on the second.
        Raise(oMain.lvPOI, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"Bürgermeister", "Hobbingen", "Lost Pony"}, RowNames())
        Raise(oMain.lvPOI, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal({"Lost Pony", "Hobbingen", "Bürgermeister"}, RowNames())
    End Sub

    <Fact>
    Public Sub NumpadPlusAndMinus_ZoomTheMapAndItsMarkersInStepsOfTen()
        StartProgram()

        Raise(oMain, "OnKeyDown", New KeyEventArgs(Keys.Add))
        ' One step is 10%: 800 x 600 becomes 880 x 660, and Hobbingen's centre moves from 400,300
        ' to 440,330.
        Assert.Equal(New Size(880, 660), oMain.pbMap.Size)
        Assert.Equal(New Point(440, 330), Centre(Marker("Hobbingen")))
        Assert.EndsWith(" - 110%", oMain.Text)

        Raise(oMain, "OnKeyDown", New KeyEventArgs(Keys.Subtract))
        Raise(oMain, "OnKeyDown", New KeyEventArgs(Keys.Subtract))
        ' Two steps down from 110% give 90%, which is 720 x 540.
        Assert.Equal(New Size(720, 540), oMain.pbMap.Size)
    End Sub

    <Fact>
    Public Sub Zoom_AfterAFilterChange_KeepsTheHighlightOnItsNote()
        StartProgram()
        Raise(Marker("Bürgermeister"), "OnClick", EventArgs.Empty)
        ' The filter change rebuilds the markers, yet after the zoom the frame must still sit 2
        ' pixels up and left of Bürgermeister.
        oMain.chkT1.Checked = False

        Raise(oMain, "OnKeyDown", New KeyEventArgs(Keys.Add))

        Dim oMarker As PictureBoxClass = Marker("Bürgermeister")
        Dim oFrame As PictureBoxClass = oMain.pbMap.Controls.OfType(Of PictureBoxClass).Single(Function(p) p.ID = 0)
        Assert.Equal(New Point(oMarker.Left - 2, oMarker.Top - 2), oFrame.Location)
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheMap_SwitchesToTheCompactViewAndBack()
        StartProgram()

        Raise(oMain.pbMap, "OnDoubleClick", EventArgs.Empty)
        Assert.False(oMain.lvPOI.Visible)
        ' The compact view hides the list and keeps the window above others.
        Assert.True(oMain.TopMost)

        Raise(oMain.pbMap, "OnDoubleClick", EventArgs.Empty)
        Assert.True(oMain.lvPOI.Visible)
        Assert.False(oMain.TopMost)
    End Sub

    <Fact>
    Public Sub CopyToClipboard_JoinsTheInfoPanelIntoOneLine()
        StartProgram()
        Raise(Marker("Hobbingen"), "OnClick", EventArgs.Empty)

        oMain.InZwischenablageKopierenToolStripMenuItem.PerformClick()

        ' The info panel's line breaks become " / " so the text fits on one line.
        Assert.Equal("Hobbingen (POI) / 32.5S, 70.0W / Ein ruhiges Dorf am Wasser.", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub Indoor_ListsTheIndoorPicturesAsZonesWithTheirNotes()
        StartProgram()

        oMain.IndoorToolStripMenuItem.PerformClick()
        oMain.cboZones.SelectedItem = "Gasthaus"

        Assert.Equal({"Gasthaus", "Halle"}, oMain.cboZones.Items.Cast(Of String).OrderBy(Function(s) s).ToArray())
        Assert.Equal(New Size(600, 400), oMain.pbMap.Image.Size)
        ' Indoor positions are percentages of the picture: 25% of 600 = 150 and 40% of 400 = 160
        ' give the marker's corner.
        Assert.Equal("25.0% / 40.0%", Row("Wirt").Text)
        Assert.Equal(New Point(150, 160), Marker("Wirt").Location)
        ' Switching back to outdoor restores the first zone's rows.
        oMain.OutdoorToolStripMenuItem.PerformClick()
        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony"}, RowNames())
    End Sub

    <Fact>
    Public Sub HelpAndTheAboutBoxLink_ReachTheSystemsOpener()
        Dim sLog As String = IO.Path.GetTempFileName()
        ' The opened targets are read back as lines of this log file, which the variable names for
        ' the opener.
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", sLog)
        StartProgram()
        ' The link click and OK are registered to run once the Info form appears; OK closes it
        ' again.
        WhenShown(Forms.Info, Sub()
                                  Raise(Forms.Info.HPLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Forms.Info.HPLink.Links(0)))
                                  Forms.Info.btnOk.PerformClick()
                              End Sub)

        oMain.InhaltToolStripMenuItem.PerformClick()
        oMain.InfoToolStripMenuItem.PerformClick()

        Dim dEnd As Date = Now.AddSeconds(10)
        ' This polls every 50 ms for up to 10 seconds because the lines can arrive after the
        ' clicks return; the comparison is sorted since the two may come in either order.
        While IO.File.ReadAllLines(sLog).Length < 2 And Now < dEnd
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal({oIO.psHelpPath, "http://www.mapsite.example/mmo_lotro.php"}.OrderBy(Function(s) s), IO.File.ReadAllLines(sLog).OrderBy(Function(s) s))
        Assert.True(Forms.Info.HPLink.LinkVisited)
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", Nothing)
        IO.File.Delete(sLog)
    End Sub

    <Fact>
    Public Sub DraggingAnIndoorMarker_MovesItsNote_UnlessLocked()
        StartProgram()
        oMain.IndoorToolStripMenuItem.PerformClick()
        oMain.cboZones.SelectedItem = "Gasthaus"

        ' Moving Wirt's corner to 300,200 on the 600 x 400 picture puts the note at 50% / 50%.
        Drag(Marker("Wirt"), 300, 200)
        Raise(Marker("Wirt"), "OnClick", EventArgs.Empty)
        Assert.Equal("Wirt (NPC)" & vbCrLf & "50.0% / 50.0%", oMain.lblInfoName.Text)

        ' Once the map is locked, a drag leaves the marker where it was.
        oMain.SperrenToolStripMenuItem.PerformClick()
        Drag(Marker("Wirt"), 60, 40)
        Assert.Equal(New Point(300, 200), Marker("Wirt").Location)
    End Sub

    ''' <summary>
    ''' Drags a marker by its corner until that corner stands at x/y of the picture.
    ''' </summary>
    Private Sub Drag(ByVal oMarker As PictureBoxClass, ByVal x As Integer, ByVal y As Integer)
        Raise(oMarker, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Adding the form, MapView and picture offsets, plus the title bar height taken as Height
        ' minus ClientSize.Height, turns picture coordinates into screen coordinates.
        Cursor.Position = New Point(oMain.Left + oMain.MapView.Left + oMain.pbMap.Left + x, _
                                    oMain.Top + oMain.MapView.Top + oMain.pbMap.Top + oMain.Height - oMain.ClientSize.Height + y)
        ' The event carries zero coordinates, so the move relies on the cursor position set above.
        Raise(oMarker, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
        Raise(oMarker, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

End Class
