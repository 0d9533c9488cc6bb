''' <summary>
''' Checks that what the settings dialog, the lock and the window bounds store survives a restart,
''' where CloseProgram clears tSettings so the second start reads only the INI file, and tests
''' INIAccess directly on a scratch file.
''' </summary>
Public Class SettingsTests
    Inherits ProgramTest

    <Fact>
    Public Sub Settings_SavedInTheDialogAreWhatTheNextStartReads()
        StartProgram()
        WhenShown(Forms.frmSettings, Sub()
                                         With Forms.frmSettings
                                             .txtSpotWidth.Text = "12"
                                             .txtSpotHeight.Text = "4"
                                             .chkLabels1.Checked = False
                                             ' Index 0 picks the type whose colour changes; after
                                             ' the restart Hobbingen's marker and chkT1 are
                                             ' expected in that colour.
                                             .cboTyp.SelectedIndex = 0
                                             .ColorDialog.Color = Color.Orange
                                             ' The colour dialog is modal too, so a second
                                             ' WhenShown presses its OK by caption, which returns
                                             ' the Color set just before, Orange.
                                             WhenShown("Color", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
                                             .btnColor.PerformClick()
                                             .btnOk.PerformClick()
                                         End With
                                     End Sub)
        oMain.EinstellungenToolStripMenuItem1.PerformClick()

        CloseProgram()
        StartProgram()

        Assert.Equal(New Size(12, 4), Marker("Hobbingen").Size)
        Assert.Equal(Color.Orange.ToArgb(), Marker("Hobbingen").BackColor.ToArgb())
        Assert.Equal(Color.Orange.ToArgb(), oMain.chkT1.ForeColor.ToArgb())
        ' With chkLabels1 cleared no note label is drawn; only labels with an ID above 0 count, as
        ' with Markers.
        Assert.Empty(oMain.pbMap.Controls.OfType(Of LabelClass).Where(Function(l) l.ID > 0))
    End Sub

    <Fact>
    Public Sub LockAndWindowPosition_SurviveARestart()
        StartProgram()
        oMain.IndoorToolStripMenuItem.PerformClick()
        oMain.SperrenToolStripMenuItem.PerformClick()
        oMain.SetBounds(33, 44, 720, 560)

        CloseProgram()
        StartProgram()

        Assert.True(oMain.SperrenToolStripMenuItem.Checked)
        ' The bounds set here are expected back exactly, as LoadWindow reads them once Width is
        ' stored in the form's INI section.
        Assert.Equal(New Rectangle(33, 44, 720, 560), oMain.Bounds)
    End Sub

    <Fact>
    Public Sub INIAccess_MatchesNamesWithoutCase_DefaultsWhereMissing_WritesInPlace()
        Dim sFile As String = IO.Path.GetTempFileName()
        IO.File.Delete(sFile)
        ' The temp file is deleted first, so INIRead finds no file and returns the default.
        Assert.Equal("d", INIAccess.INIRead(sFile, "Settings", "bLabel", "d"))

        INIAccess.INIWrite(sFile, "Settings", "bLabel", "1")
        INIAccess.INIWrite(sFile, "frmMain", "Left", "5")
        INIAccess.INIWrite(sFile, "SETTINGS", "xButSize", "12")
        INIAccess.INIWrite(sFile, "settings", "BLABEL", "0")

        ' SETTINGS matches [Settings], and xButSize goes in at iEnd, the [frmMain] line that ends
        ' that section; BLABEL finds bLabel and only the text after '=' is replaced, so the stored
        ' name keeps its case.
        Assert.Equal({"[Settings]", "bLabel=0", "xButSize=12", "[frmMain]", "Left=5"}, IO.File.ReadAllLines(sFile))
        Assert.Equal("12", INIAccess.INIRead(sFile, "settings", "XBUTSIZE", "d"))
        ' mFindKey stops at the next header, so a key of Settings isn't found under frmMain.
        Assert.Equal("d", INIAccess.INIRead(sFile, "frmMain", "xButSize", "d"))
        Assert.Equal("d", INIAccess.INIRead(sFile, "Other", "Left", "d"))
        IO.File.Delete(sFile)
    End Sub

End Class
