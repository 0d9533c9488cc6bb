''' <summary>
''' Drives the main form through its note dialogs as a user would, then checks list rows, map
''' markers and the info panel. Each test registers its WhenShown action before the menu click,
''' because the click shows frmAddPOI or frmImport modally and only timer ticks inside that modal
''' loop can fill and close the dialog. Row, Marker and RowNames find a note by its listed name.
''' </summary>
Public Class NotesTests
    Inherits ProgramTest

    <Fact>
    Public Sub NewNote_OutdoorAppearsInTheListAndAsAMarkerOfItsType()
        StartProgram()
        WhenShown(Forms.frmAddPOI, Sub()
                                       With Forms.frmAddPOI
                                           .txtLabel.Text = "Brunnen"
                                           ' Ok stores tMapTypes(SelectedIndex + 1), so index 3
                                           ' picks the fourth entry, which the asserts expect to
                                           ' be Händler, drawn SaddleBrown.
                                           .cboType.SelectedIndex = 3
                                           .txtSouth.Text = "32.5"
                                           .txtWest.Text = "62.5"
                                           .btnOk.PerformClick()
                                       End With
                                   End Sub)

        oMain.NeuToolStripMenuItem.PerformClick()

        ' psLocToOutput turns the Val-read 32.5 and 62.5 into the game's South-first text; against
        ' Hobbingen at 32.5S, 70.0W centred at (400, 300), 7.5 less West lands 300 pixels further
        ' right.
        Assert.Equal("32.5S, 62.5W", Row("Brunnen").Text)
        Assert.Equal("Händler", Row("Brunnen").SubItems(1).Text)
        Assert.Equal(Color.SaddleBrown.ToArgb(), Marker("Brunnen").BackColor.ToArgb())
        Assert.Equal(New Point(700, 300), Centre(Marker("Brunnen")))
    End Sub

    <Fact>
    Public Sub NewNote_IndoorStartsAtTheLastRightClickOnThePicture()
        StartProgram()
        oMain.IndoorToolStripMenuItem.PerformClick()
        oMain.cboZones.SelectedItem = "Gasthaus"
        ' The right click at (300, 100) is the point the new dialog starts from, shown there as
        ' the percentages 50 and 25.
        Raise(oMain.pbMap, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 300, 100, 0))
        Dim sStart As String = ""
        WhenShown(Forms.frmAddPOI, Sub()
                                       With Forms.frmAddPOI
                                           sStart = .lblWest.Text & "=" & .txtWest.Text & " " & .lblSouth.Text & "=" & .txtSouth.Text
                                           .txtLabel.Text = "Fass"
                                           .btnOk.PerformClick()
                                       End With
                                   End Sub)

        oMain.NeuToolStripMenuItem.PerformClick()

        ' With piMapType 1 the dialog relabels its boxes x (%) and y (%), and Trim(Str(...))
        ' prints whole numbers without a decimal part.
        Assert.Equal("x (%)=50 y (%)=25", sStart)
        Assert.Equal("50.0% / 25.0%", Row("Fass").Text)
        ' Location rather than Centre is compared, because the marker's top-left corner is
        ' expected at the clicked point.
        Assert.Equal(New Point(300, 100), Marker("Fass").Location)
    End Sub

    <Fact>
    Public Sub EditNote_UpdatesItsRowMarkerColourAndInfoPanel()
        StartProgram()
        ' A click on the marker selects its note, which Bearbeiten then opens.
        Raise(Marker("Hobbingen"), "OnClick", EventArgs.Empty)
        WhenShown(Forms.frmAddPOI, Sub()
                                       With Forms.frmAddPOI
                                           .txtLabel.Text = "Hobbingen Nord"
                                           ' Index 2 stores tMapTypes(3), which the asserts expect
                                           ' to be Quest in LimeGreen.
                                           .cboType.SelectedIndex = 2
                                           .btnOk.PerformClick()
                                       End With
                                   End Sub)

        oMain.BearbeitenToolStripMenuItem.PerformClick()

        Assert.Equal("Quest", Row("Hobbingen Nord").SubItems(1).Text)
        Assert.Equal(Color.LimeGreen.ToArgb(), Marker("Hobbingen Nord").BackColor.ToArgb())
        ' Only label and type change; South and West go back through Val unchanged from the boxes
        ' the dialog filled, so the info panel keeps 32.5S, 70.0W under the name and type.
        Assert.Equal("Hobbingen Nord (Quest)" & vbCrLf & "32.5S, 70.0W", oMain.lblInfoName.Text)
    End Sub

    <Fact>
    Public Sub EditNote_AbbrechenChangesNothing()
        StartProgram()
        ' Selecting the first row is enough for Bearbeiten to open that note.
        oMain.lvPOI.Items(0).Selected = True
        WhenShown(Forms.frmAddPOI, Sub()
                                       With Forms.frmAddPOI
                                           .txtLabel.Text = "Anders"
                                           .txtSouth.Text = "30"
                                           .btnCancel.PerformClick()
                                       End With
                                   End Sub)

        oMain.BearbeitenToolStripMenuItem.PerformClick()

        ' Abbrechen leaves pbAccepted False, so the typed label and South are dropped and row
        ' order, text and marker position stay as shipped.
        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony"}, RowNames())
        Assert.Equal("32.5S, 70.0W", Row("Hobbingen").Text)
        Assert.Equal(New Point(400, 300), Centre(Marker("Hobbingen")))
    End Sub

    <Fact>
    Public Sub EditNote_OfAnIndoorNoteLabelsItsPositionAsPercentages()
        StartProgram()
        oMain.IndoorToolStripMenuItem.PerformClick()
        oMain.cboZones.SelectedItem = "Gasthaus"
        Row("Wirt").Selected = True
        Dim sStart As String = ""
        WhenShown(Forms.frmAddPOI, Sub()
                                       With Forms.frmAddPOI
                                           sStart = .lblWest.Text & "=" & .txtWest.Text & " " & .lblSouth.Text & "=" & .txtSouth.Text
                                           .btnCancel.PerformClick()
                                       End With
                                   End Sub)

        oMain.BearbeitenToolStripMenuItem.PerformClick()

        ' The stored 25 and 40 are x and y percentages, shown under the percentage labels because
        ' the dialog gets piMapType 1.
        Assert.Equal("x (%)=25 y (%)=40", sStart)
    End Sub

    <Fact>
    Public Sub DeleteNote_AfterYesRemovesItsRowAndMarker()
        StartProgram()
        Row("Bürgermeister").Selected = True
        ' AnswerMessageBoxes clicks the button captioned psAnswer, so the delete question is
        ' answered Yes.
        psAnswer = "Yes"

        oMain.LöschenToolStripMenuItem.PerformClick()

        Assert.Equal({"Hobbingen", "Lost Pony"}, RowNames())
        Assert.Equal(2, Markers().Count)
        Assert.Equal(New Point(400, 300), Centre(Marker("Hobbingen")))
        Assert.Equal({"Wollen Sie Bürgermeister wirklich löschen?"}, sMessages)
        ' Dispose fails the test on any text left in sMessages, so the expected question is
        ' cleared.
        sMessages.Clear()
    End Sub

    <Fact>
    Public Sub SaveNotes_KeepsABackupAndReadsBackTheSame_LineBreaksIncluded()
        ' The constructor wrote bMakeBackup=0; INIWrite replaces that value in place so this run
        ' keeps a backup, compared with the shipped data read just below.
        INIAccess.INIWrite(oIO.psIniPath(), "Settings", "bMakeBackup", "1")
        Dim sShipped As String = IO.File.ReadAllText(oIO.psDataPath())
        StartProgram()
        Row("Bürgermeister").Selected = True
        WhenShown(Forms.frmAddPOI, Sub()
                                       Forms.frmAddPOI.txtDescription.Text = "Erste Zeile" & vbCrLf & "Zweite Zeile"
                                       Forms.frmAddPOI.btnOk.PerformClick()
                                   End Sub)
        oMain.BearbeitenToolStripMenuItem.PerformClick()

        oMain.DatenSpeichernToolStripMenuItem.PerformClick()

        Dim sBackups() As String = IO.Directory.GetFiles(IO.Path.GetDirectoryName(oIO.psDataPath()), "data_*.txt")
        ' Exactly one backup must exist and hold the file as it was before saving; its name is
        ' data_ followed by eight and six digits.
        Assert.Equal(sShipped, IO.File.ReadAllText(Assert.Single(sBackups)))
        Assert.Matches("^data_\d{8}_\d{6}\.txt$", IO.Path.GetFileName(sBackups(0)))
        ' The two typed lines are joined by '|' so the note stays one line of
        ' South;West;Type;Label;LabelENG;Description;MapType;MapFile, here with MapType 0 and an
        ' empty MapFile.
        Assert.Contains("30.1;65.4;2;Bürgermeister;Mayor;Erste Zeile|Zweite Zeile;0;" & vbCrLf, IO.File.ReadAllText(oIO.psDataPath()))
        ' Closing saves again, as a rule within the same second and so under the same backup name.
        CloseProgram()
        StartProgram()
        ' After a new start the '|' must come back as a line break in the info panel, and the
        ' notes keep their order.
        Raise(Marker("Bürgermeister"), "OnClick", EventArgs.Empty)
        Assert.Equal("Erste Zeile" & vbCrLf & "Zweite Zeile", oMain.lblInfoDesc.Text)
        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony"}, RowNames())
    End Sub

    <Fact>
    Public Sub Import_AddsTheFilesNotesToTheListAndToTheMapOfTheirZone()
        Dim sFile As String = IO.Path.GetTempFileName()
        ' Neue Quest shares Hobbingen's West of 70.0 and lies 2.5 further north, so its centre is
        ' expected 100 pixels higher at (400, 200); Schmied at 50.0 West is expected only in the
        ' zone at index 1.
        IO.File.WriteAllText(sFile, "30.0;70.0;3;Neue Quest;;;0;" & vbCrLf & "30.0;50.0;4;Schmied;Smith;;0;" & vbCrLf)
        StartProgram()
        WhenShown(Forms.frmImport, Sub()
                                       Forms.frmImport.txtFile.Text = sFile
                                       Forms.frmImport.btnImport.PerformClick()
                                   End Sub)

        oMain.DatenImportierenToolStripMenuItem.PerformClick()

        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony", "Neue Quest"}, RowNames())
        Assert.Equal(New Point(400, 200), Centre(Marker("Neue Quest")))
        ' The list holds only the notes of the selected zone, so switching zones shows Schmied
        ' among that zone's notes.
        oMain.cboZones.SelectedIndex = 1
        Assert.Equal({"Krämer", "Schneidermeister", "Schmied"}, RowNames())
        IO.File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub Import_OfAMissingFileReportsItAndAddsNothing()
        StartProgram()
        WhenShown(Forms.frmImport, Sub()
                                       Forms.frmImport.txtFile.Text = IO.Path.Combine(IO.Path.GetTempPath(), "fehlt.txt")
                                       Forms.frmImport.btnImport.PerformClick()
                                   End Sub)

        oMain.DatenImportierenToolStripMenuItem.PerformClick()

        Assert.Equal({"Hobbingen", "Bürgermeister", "Lost Pony"}, RowNames())
        ' TextFieldParser fails on the missing file and ReadMapNotesData reports it through
        ' gErrorHandling, whose text starts with Fehler in and the source; btnImport still
        ' accepts, but no note is added.
        Assert.StartsWith("Fehler in ReadMapNotesData", Assert.Single(sMessages))
        sMessages.Clear()
    End Sub

End Class
