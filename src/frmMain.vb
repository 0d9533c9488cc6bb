''' <summary>
''' Main window that loads zone bounds and notes, draws each note that passes the type filter and
''' name search as a small coloured marker control on the map picture, lists the same notes in lvPOI
''' and shows the selected note's details. Notes live in myMapNotes and are read through its
''' Position cursor, so methods set Position before they read a note's fields. Markers sit in PB
''' from index 1, each Tag holding a note position, and LBL holds their captions at matching indices
''' when labels are on. Slot 0 of PB is the red highlight frame, whose Tag is the marker index it
''' surrounds. Outdoor mode maps note coordinates through the current zone's bounds, indoor mode
''' stores them as percentages of the picture, and only indoor markers can be dragged. RedrawPos
''' rebuilds markers from the notes, ReScalePos only moves them after a zoom, and FillPOI rebuilds
''' the list with the same filters.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Panning state for the map picture, set by a left press on pbMap and cleared on release; the
    ''' X and Y keep the press point inside pbMap so that point stays under the cursor while the
    ''' picture moves.
    ''' </summary>
    Private bMapMove As Boolean = False
    Private lMapMoveX As Long = 0
    Private lMapMoveY As Long = 0

    ''' <summary>
    ''' When True, marker dragging is refused; toggled from the lock menu item and saved as bLock in
    ''' the INI file.
    ''' </summary>
    Private bLockLabelMove As Boolean = False
    ''' <summary>
    ''' Marker drag state, set in PBMouseDown (indoor, unlocked) and cleared in PBMouseUp;
    ''' lLabelMoveX/Y hold the grab offset inside the marker.
    ''' </summary>
    Private bLabelMove As Boolean = False
    Private lLabelMoveX As Long = 0
    Private lLabelMoveY As Long = 0
    ''' <summary>
    ''' Position of the last right click on the map as percentages (0 to 100) of the picture width
    ''' and height, used as the start position of a new indoor note.
    ''' </summary>
    Private dNewLabelX As Double = 0.0
    Private dNewLabelY As Double = 0.0

    ''' <summary>
    ''' Index of the list column last sorted by a header click, or -1 before any; list refills
    ''' recreate the comparer for it so the sort order survives.
    ''' </summary>
    Private cCol As Integer = -1

    ''' <summary>
    ''' Slot 0 of each array is a placeholder made at load time, and drawn notes occupy 1 to UBound.
    ''' The Empty flags let the first add fill slot 0 of the initial one-slot array instead of
    ''' growing it.
    ''' </summary>
    Dim PB(0) As PictureBoxClass
    Dim LBL(0) As LabelClass
    Dim PBEmpty As Boolean = True
    Dim LBLEmpty As Boolean = True

    Dim mIO As New clsIO
    ''' <summary>
    ''' Zone table (names, picture files, coordinate bounds) and note collection; both are read
    ''' through a Position cursor that starts at 1.
    ''' </summary>
    Dim myMaps As New Maps
    Dim myMapNotes As New MapNotes

    ''' <summary>
    ''' Map zoom in percent, kept between 10 and 200 by Zoom; pbMap's size is the image size times
    ''' mlZoom / 100.
    ''' </summary>
    Dim mlZoom As Long = 100
    Dim mbIsRedrawing As Boolean = False

    ''' <summary>
    ''' Set by any key in the search box, so a search not yet applied is applied when the box loses
    ''' focus.
    ''' </summary>
    Dim pbSearchChanged As Boolean = False

    ''' <summary>
    ''' Turns marker borders on and shows all six types. LoadSettings reads none of these, so each
    ''' start begins with every type visible.
    ''' </summary>
    Private Sub mInitSettings()
        Try

            tSettings.dtRelease = Str2Date("28.07.2007")

            tSettings.bBorder = True
            tSettings.tFilter.bT1 = True
            tSettings.tFilter.bT2 = True
            tSettings.tFilter.bT3 = True
            tSettings.tFilter.bT4 = True
            tSettings.tFilter.bT5 = True
            tSettings.tFilter.bT6 = True

        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "mInitSettings")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the note list with three columns: location text, type name and note name. Each row's
    ''' Name is later set to the note's position, which is how rows are matched to notes and
    ''' markers.
    ''' </summary>
    Private Sub mInitPOI()
        With lvPOI
            .Items.Clear() : .Columns.Clear()
            .Columns.Add("Loc") : .Columns.Add("Typ") : .Columns.Add("Name")
            .Columns(0).Width = 80
        End With
    End Sub

    ''' <summary>
    ''' Labels and colours the six filter check boxes from the type table and checks them from the
    ''' filter flags. Setting Checked raises CheckedChanged when the value changes, and those
    ''' handlers redraw the markers and refill the list. The method runs again after the settings
    ''' dialog, so colour changes show on the boxes.
    ''' </summary>
    Private Sub mInitFilterBox()
        Dim lColor As Drawing.Color
        Dim sLabel As String = ""
        Try
            GetTypeInfo(1, lColor, sLabel)
            chkT1.Text = sLabel : chkT1.ForeColor = lColor : chkT1.Checked = tSettings.tFilter.bT1
            GetTypeInfo(2, lColor, sLabel)
            chkT2.Text = sLabel : chkT2.ForeColor = lColor : chkT2.Checked = tSettings.tFilter.bT2
            GetTypeInfo(3, lColor, sLabel)
            chkT3.Text = sLabel : chkT3.ForeColor = lColor : chkT3.Checked = tSettings.tFilter.bT3
            GetTypeInfo(4, lColor, sLabel)
            chkT4.Text = sLabel : chkT4.ForeColor = lColor : chkT4.Checked = tSettings.tFilter.bT4
            GetTypeInfo(5, lColor, sLabel)
            chkT5.Text = sLabel : chkT5.ForeColor = lColor : chkT5.Checked = tSettings.tFilter.bT5
            GetTypeInfo(6, lColor, sLabel)
            chkT6.Text = sLabel : chkT6.ForeColor = lColor : chkT6.Checked = tSettings.tFilter.bT6
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "mInitFilterBox")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the type table with slots 1 to 6 holding an ID, a display name and a default colour;
    ''' slot 0 stays unused. It must run before LoadSettings, which replaces these colours with the
    ''' ones saved in the INI file.
    ''' </summary>
    Private Sub mInitMapTypes()
        Try
            ReDim tMapTypes(6)
            tMapTypes(1).lID = 1
            tMapTypes(1).sName = "POI"
            tMapTypes(1).cColor = Color.RoyalBlue

            tMapTypes(2).lID = 2
            tMapTypes(2).sName = "NPC"
            tMapTypes(2).cColor = Color.Yellow

            tMapTypes(3).lID = 3
            tMapTypes(3).sName = "Quest"
            tMapTypes(3).cColor = Color.LimeGreen

            tMapTypes(4).lID = 4
            tMapTypes(4).sName = "Händler"
            tMapTypes(4).cColor = Color.SaddleBrown

            tMapTypes(5).lID = 5
            tMapTypes(5).sName = "Handwerksmeister"
            tMapTypes(5).cColor = Color.RosyBrown

            tMapTypes(6).lID = 6
            tMapTypes(6).sName = "Crafting Mob"
            tMapTypes(6).cColor = Color.Firebrick
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "mInitMapTypes")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the notes on close, asking first when bAskBeforeSave is set, then the lock flag and
    ''' the window placement. Settings and window are saved even when the user declines the note
    ''' save.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If tSettings.bAskBeforeSave Then
            If MsgBox("Wollen sie Ihre Daten sichern?", MsgBoxStyle.YesNo, "Programm beenden") = MsgBoxResult.Yes Then
                SaveMapNotesData()
            End If
        Else
            SaveMapNotesData()
        End If

        SaveSettings()
        SaveWindow(Me)
    End Sub

    ''' <summary>
    ''' Writes only the marker lock flag to the INI file, as "1" or "0"; the other options
    ''' LoadSettings reads are not written here.
    ''' </summary>
    Private Sub SaveSettings()
        Dim I As Long
        I = 0
        Try
            ' Lock Package
            INIAccess.INIWrite(mIO.psIniPath(), "AppSettings", "bLock", IIf(bLockLabelMove = True, "1", "0"))
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "SaveSettings")
        End Try
    End Sub

    ''' <summary>
    ''' Numpad minus zooms out by 10 percent and numpad plus zooms in by 10, within Zoom's 10 to 200
    ''' range.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyValue = Keys.Subtract Then 'Numpad - 
            Zoom(0, True)
        ElseIf e.KeyValue = Keys.Add Then 'Numpad +
            Zoom(0, False, True)
        End If
    End Sub

    Private Sub frmMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    ''' <summary>
    ''' Startup order matters: the type table must exist before LoadSettings overwrites its colours,
    ''' and the index-0 placeholders must exist before any drawing uses PB(0) as the highlight
    ''' frame. The filter flags must be set before the first draw. ReadMapData selects the first
    ''' zone, whose change handler loads a picture before RedrawMap sizes it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mInitMapTypes()
            LoadWindow(Me)
            LoadSettings()
            MapCaption()
            ' Creates marker 0 and caption 0 far outside the picture at 15000, 15000 with Tag -1.
            ' POISpot later moves marker 0 around as the highlight frame.
            AddToPB(15000, 15000, "", -1, -1)
            AddToLabel(15000, 15000, "", -1, -1)
            DisplayNoteInfo(0, False)
            mInitSettings()
            mInitFilterBox()
            SwitchMode(True)
            mInitPOI()
            ReadMapNotesData(mIO.psDataPath(), myMapNotes)
            ReadMapData()
            RedrawMap()
            FillPOI()
            pbMap.Visible = True
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "frmMain_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Converts a note's coordinates to pixels on pbMap and adds its marker. Outdoor coordinates
    ''' are measured from the zone's MaxWest and MaxSouth edges. With MinWest 10, MaxWest 30, West
    ''' 25 and width 800, sWest = 100 / 20 * 5 = 25, so x = 200. With MinSouth 20, MaxSouth 40,
    ''' South 25 and height 600, sSouth = 75 and y = 600 - 450 = 150. A larger West therefore lies
    ''' further left and a larger South lies lower, and the marker is centred on the point.
    ''' </summary>
    Private Sub Pos(ByVal South As Double, ByVal West As Double, ByVal sLabel As String, ByVal lPosition As Long, ByVal lType As Long)
        Dim sSouth As Double = 0.0
        Dim sOSouth As Double
        Dim sWest As Double = 0.0
        Dim sOWest As Double = 0.0
        Dim sDiff As Double = 0.0
        sOSouth = 0.0 : sOWest = 0.0

        Try
            Dim iWest As Integer
            Dim iSouth As Integer

            ' Single Map
            If tSettings.iMapMode = 1 Then
                ' Indoor notes hold percentages of the picture, so West 25 on a picture 800 wide
                ' gives x = 200. The marker's top-left corner is placed there, not its centre.
                iWest = (pbMap.Width / 100) * West
                iSouth = (pbMap.Height / 100) * South
                AddToPB(iWest, iSouth, sLabel, lPosition, lType, True)
                Exit Sub
            End If

            ' Equal Min and Max bounds give a zero range. The Double division then yields an
            ' infinite or NaN value, the conversion to Integer fails into the error handler, and
            ' no marker is added.
            sOWest = myMaps.MaxWest - myMaps.MinWest
            sDiff = myMaps.MaxWest - West
            sWest = (100 / sOWest) * sDiff
            sOSouth = myMaps.MaxSouth - myMaps.MinSouth
            sDiff = myMaps.MaxSouth - South
            sSouth = (100 / sOSouth) * sDiff

            iWest = (pbMap.Width / 100) * sWest
            iSouth = (pbMap.Height) - ((pbMap.Height / 100) * sSouth)

            AddToPB(iWest, iSouth, sLabel, lPosition, lType)
         
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "Pos")
        End Try
    End Sub

    ''' <summary>
    ''' Moves an existing marker, and its caption when labels are on, to a note's coordinates at the
    ''' current picture size using the same mapping as Pos, so a zoom needs no new controls. With
    ''' bChangeLabel it also recolours marker and caption by type and refreshes the caption text and
    ''' both tooltips. The tooltips add the type name in brackets.
    ''' </summary>
    Private Sub RePos(ByVal South As Double, ByVal West As Double, ByVal lPosition As Long, Optional ByVal bChangeLabel As Boolean = False, Optional ByVal sNewLabel As String = "", Optional ByVal lType As Long = 0)
        Dim sSouth As Double = 0.0
        Dim sOSouth As Double
        Dim sWest As Double = 0.0
        Dim sOWest As Double = 0.0
        Dim sDiff As Double = 0.0
        Dim iWest As Integer
        Dim iSouth As Integer
        sOSouth = 0.0 : sOWest = 0.0
        Dim sText As String = "", sType As String = "", lclr As Color = Color.Indigo
        Try

            ' Single Map
            If tSettings.iMapMode = 1 Then
                iWest = (pbMap.Width / 100) * West
                iSouth = (pbMap.Height / 100) * South
                PB(lPosition).Top = iSouth
                PB(lPosition).Left = iWest
            Else
                sOWest = myMaps.MaxWest - myMaps.MinWest
                sDiff = myMaps.MaxWest - West
                sWest = (100 / sOWest) * sDiff
                sOSouth = myMaps.MaxSouth - myMaps.MinSouth
                sDiff = myMaps.MaxSouth - South
                sSouth = (100 / sOSouth) * sDiff

                iWest = (pbMap.Width / 100) * sWest
                iSouth = (pbMap.Height) - ((pbMap.Height / 100) * sSouth)

                ' Centring uses the marker's own size, as AddToPB does for placement that is not
                ' absolute.
                PB(lPosition).Top = iSouth - (PB(lPosition).Height / 2)
                PB(lPosition).Left = iWest - (PB(lPosition).Width / 2)
            End If

            If bChangeLabel = True Then
                GetTypeInfo(lType, lclr, sType)
                sText = sNewLabel
                If sType <> "" Then sText &= " (" & sType & ")"
            End If

            ' The caption sits one marker width right of the point and one marker height above it,
            ' the offsets AddToPB uses. In indoor mode the point is the marker's top-left corner.
            If tSettings.bLabel Then
                LBL(lPosition).Top = iSouth - tSettings.yButSize
                LBL(lPosition).Left = iWest + tSettings.xButSize
                If bChangeLabel = True Then
                    LBL(lPosition).Text = sNewLabel
                    LBL(lPosition).ForeColor = lclr
                    MapToolTip.SetToolTip(LBL(lPosition), sText)
                End If
            End If

            If bChangeLabel = True Then
                PB(lPosition).BackColor = lclr
                MapToolTip.SetToolTip(PB(lPosition), sText)
            End If

         
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "RePos")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one marker control for a note. Its caption is added first through AddToLabel, so both
    ''' arrays grow together when labels are on. A type below 0 keeps the Indigo colour and an empty
    ''' type name.
    ''' </summary>
    Private Sub AddToPB(ByVal x As Integer, ByVal y As Integer, Optional ByVal sLabel As String = "", Optional ByVal lPosition As Long = -1, Optional ByVal lType As Long = -1, Optional ByVal bPlaceAbsolute As Boolean = False)

        Dim lClr As System.Drawing.Color = Color.Indigo, LabelPos As Integer, sText As String, sType As String = ""

        sText = ""
        Try
            If lType > -1 Then
                GetTypeInfo(lType, lClr, sType)
            End If

            If tSettings.bLabel Then
                AddToLabel(x + tSettings.xButSize, y - tSettings.yButSize, sLabel, lPosition, lType)
            End If

            ' To grow, the array is copied to a temporary array, re-dimensioned one slot larger
            ' and copied back. Existing markers keep their indices and the new one takes the last
            ' index.
            If PBEmpty = False Then
                LabelPos = UBound(PB)
                Dim MyPicArrayTemp(LabelPos) As PictureBoxClass
                PB.CopyTo(MyPicArrayTemp, 0)
                LabelPos = LabelPos + 1
                ReDim PB(LabelPos)
                MyPicArrayTemp.CopyTo(PB, 0)
            Else
                LabelPos = 0
                PBEmpty = False
            End If

            PB(LabelPos) = New PictureBoxClass
            With PB(LabelPos)
                .ID = LabelPos
                .Height = tSettings.yButSize
                .Width = tSettings.xButSize
                .FaceUp = False
                .BackColor = lClr
                If tSettings.bBorder Then
                    .BorderStyle = BorderStyle.FixedSingle
                Else
                    .BorderStyle = BorderStyle.None
                End If
                ' Tag keeps the note position and ID keeps the array index. The event handlers
                ' treat their ID argument as an index into PB.
                .Tag = lPosition
                .Parent = pbMap
                ' With bPlaceAbsolute (indoor notes) the point is the top-left corner; otherwise
                ' the marker is centred on it.
                If bPlaceAbsolute Then
                    .Top = y
                    .Left = x
                Else
                    .Top = y - (PB(LabelPos).Height / 2)
                    .Left = x - (PB(LabelPos).Width / 2)
                End If

                sText = sLabel
                If sType <> "" Then
                    sText &= " (" & sType & ")"
                End If

                MapToolTip.SetToolTip(PB(LabelPos), sText)
                .Visible = True

                ' A click selects and highlights the marker, and press, move and release drag it
                ' in indoor mode.
                AddHandler PB(LabelPos).PicBoxClick, AddressOf FlipPB
                AddHandler PB(LabelPos).PicBoxMouseDown, AddressOf PBMouseDown
                AddHandler PB(LabelPos).PicBoxMouseMove, AddressOf PBMouseMove
                AddHandler PB(LabelPos).PicBoxMouseUp, AddressOf PBMouseUp
                ' Adding the control to pbMap.Controls after Me.Controls leaves it owned by pbMap,
                ' because a control has one parent. Its Top and Left are therefore relative to the
                ' picture, and it moves with the picture while panning.
                Me.Controls.Add(PB(LabelPos))
                pbMap.Controls.Add(PB(LabelPos))
                .BringToFront()
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "AddToPB")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one caption control using the same growth scheme as AddToPB. The caption shows the
    ''' note's name in the type colour, and its tooltip adds the type name. A click on the caption
    ''' runs FlipPB as a click on its marker does, so caption indices must match marker indices.
    ''' </summary>
    Private Sub AddToLabel(ByVal x As Integer, ByVal y As Integer, Optional ByVal sLabel As String = "", Optional ByVal lPosition As Long = -1, Optional ByVal lType As Long = -1)
        Dim LabelPos As Integer, lClr As System.Drawing.Color = Color.Indigo, sLabelText As String = ""
        Dim sType As String = ""
        Try
            If lType > -1 Then
                GetTypeInfo(lType, lClr, sType)
            End If

            If LBLEmpty = False Then
                LabelPos = UBound(LBL)
                Dim MyLabelArrayTemp(LabelPos) As LabelClass
                LBL.CopyTo(MyLabelArrayTemp, 0)
                LabelPos = LabelPos + 1
                ReDim LBL(LabelPos)
                MyLabelArrayTemp.CopyTo(LBL, 0)
            Else
                LabelPos = 0
                LBLEmpty = False
            End If

            LBL(LabelPos) = New LabelClass
            With LBL(LabelPos)
                .ID = LabelPos
                .Tag = lPosition
                .AutoSize = True
                If tSettings.bLabelBack Then
                    .BackColor = Color.Black
                Else
                    .BackColor = Color.Transparent
                End If
                .ForeColor = lClr
                .Text = sLabel
                .Parent = pbMap
                .Top = y
                .Left = x

                sLabelText = sLabel
                If sType <> "" Then
                    sLabelText &= " (" & sType & ")"
                End If

                MapToolTip.SetToolTip(LBL(LabelPos), sLabelText)
                .Visible = True

                AddHandler LBL(LabelPos).LabelClick, AddressOf FlipPB

                Me.Controls.Add(LBL(LabelPos))
                pbMap.Controls.Add(LBL(LabelPos))
                .BringToFront()
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "AddToLabel")
        End Try
    End Sub

    ''' <summary>
    ''' With no argument, drops the last marker: the array is copied aside, shrunk by one, refilled
    ''' with all but the last entry, and the dropped control is removed and disposed. With an index,
    ''' that control is removed and disposed but its slot stays in PB. Any error is ignored.
    ''' </summary>
    Private Sub RemoveFromPB(Optional ByVal lPos As Long = -1)
        Dim LabelPos As Integer = 0

        Try
            If PB.Length > 0 Then
                If lPos < 0 Then
                    LabelPos = UBound(PB)
                    Dim MyFormArrayTemp(LabelPos) As PictureBoxClass

                    PB.CopyTo(MyFormArrayTemp, 0)

                    ReDim PB((LabelPos - 1))

                    System.Array.Copy(MyFormArrayTemp, PB, LabelPos)
                    Me.Controls.Remove(MyFormArrayTemp(LabelPos))
                    Me.Controls.Remove(MyFormArrayTemp(LabelPos))
                    MyFormArrayTemp(LabelPos).Dispose()
                Else
                    LabelPos = lPos
                    Me.Controls.Remove(PB(LabelPos))
                    Me.Controls.Remove(PB(LabelPos))
                    PB(LabelPos).Dispose()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors RemoveFromPB for the caption array.
    ''' </summary>
    Private Sub RemoveFromLBL(Optional ByVal lPos As Long = -1)
        Dim LabelPos As Integer = 0

        Try
            If LBL.Length > 0 Then
                If lPos < 0 Then
                    LabelPos = UBound(LBL)
                    Dim MyLblArrayTemp(LabelPos) As LabelClass

                    LBL.CopyTo(MyLblArrayTemp, 0)

                    ReDim LBL((LabelPos - 1))

                    System.Array.Copy(MyLblArrayTemp, LBL, LabelPos)
                    Me.Controls.Remove(MyLblArrayTemp(LabelPos))
                    Me.Controls.Remove(MyLblArrayTemp(LabelPos))
                    MyLblArrayTemp(LabelPos).Dispose()
                Else
                    LabelPos = lPos
                    Me.Controls.Remove(LBL(LabelPos))
                    Me.Controls.Remove(LBL(LabelPos))
                    LBL(LabelPos).Dispose()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Selects a marker: frames it with the highlight, selects its list row and shows the note's
    ''' details. It then brings marker and caption to the front so they sit above the frame. ID is a
    ''' marker index, and the note position comes from the marker's Tag. Errors are ignored.
    ''' </summary>
    Private Sub FlipPB(ByVal ID As Object)
        Try
            POISpot(True, CLng(ID))
            DisplayNoteInfo(Val(PB(ID).Tag), True)

            PB(ID).BringToFront()
            If tSettings.bLabel Then
                LBL(ID).BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends an indoor marker drag. The note at the marker's Tag gets the marker's top-left corner
    ''' as percentages of the current picture size, so the stored position holds at any zoom. For
    ''' example, Left 200 on a picture 800 wide stores West = 25.
    ''' </summary>
    Private Sub PBMouseUp(ByVal ID As Object, ByVal e As Object)
        Dim lButton As Object
        lButton = e.Button
        If lButton = Windows.Forms.MouseButtons.Left Then
            If tSettings.iMapMode = 1 And bLockLabelMove = False Then
                myMapNotes.Position = Val(PB(ID).Tag)
                myMapNotes.West = GetPercentPos(PB(ID).Left, pbMap.Width)
                myMapNotes.South = GetPercentPos(PB(ID).Top, pbMap.Height)
                bLabelMove = False
            End If
        ElseIf lButton = Windows.Forms.MouseButtons.Right Then
        ElseIf lButton = Windows.Forms.MouseButtons.Middle Then
        End If
    End Sub

    ''' <summary>
    ''' Converts a position on the zoomed picture to the unzoomed one; the result equals iPos *
    ''' iUnscaledMapSize / iMapSize. For example, iPos 100, map 400 and unscaled 800 give factor 8,
    ''' then 50, and 100 / 50 * 100 = 200.
    ''' </summary>
    Private Function GetUnscaledPos(ByVal iPos As Integer, ByVal iMapSize As Integer, ByVal iUnscaledMapSize As Integer) As Integer
        Dim dFactor As Double
        Dim iReturnPos As Integer
        Try
            dFactor = iUnscaledMapSize / 100
            dFactor = iMapSize / dFactor
            iReturnPos = iPos / dFactor * 100
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "GetUnscaledPos")
        End Try
        Return iReturnPos
    End Function

    ''' <summary>
    ''' Returns iPos as a percentage of iMapSize, so 200 on 800 gives 25. A zero size gives an
    ''' infinite or NaN Double rather than an error.
    ''' </summary>
    Private Function GetPercentPos(ByVal iPos As Integer, ByVal iMapSize As Integer) As Double
        Dim dPercentPos As Double
        Dim dFactor As Double
        Try
            dFactor = iMapSize / 100
            dPercentPos = iPos / dFactor
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "GetPercentPos")
        End Try
        Return dPercentPos
    End Function

    ''' <summary>
    ''' Starts an indoor marker drag on a left press unless moves are locked. The press point inside
    ''' the marker is kept so the marker doesn't jump to the cursor.
    ''' </summary>
    Private Sub PBMouseDown(ByVal ID As Object, ByVal e As Object)
        Dim lButton As Object
        Try
            lButton = e.Button
            If lButton = Windows.Forms.MouseButtons.Left Then
                If tSettings.iMapMode = 1 And bLockLabelMove = False Then
                    lLabelMoveX = e.X
                    lLabelMoveY = e.Y
                    bLabelMove = True
                End If
            ElseIf lButton = Windows.Forms.MouseButtons.Right Then
            ElseIf lButton = Windows.Forms.MouseButtons.Middle Then
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "PBMouseDown")
        End Try
    End Sub

    ''' <summary>
    ''' While a drag is active, places the marker under the cursor. The marker's position inside
    ''' pbMap is the screen mouse position minus the form position, the offsets of MapView and
    ''' pbMap, the window's non-client height (vertically) and the grab offset. The caption follows
    ''' at its usual offset.
    ''' </summary>
    Private Sub PBMouseMove(ByVal ID As Object, ByVal e As Object)
        Dim lPos As Point

        Try
            If bLabelMove Then
                lPos = MousePosition
                PB(ID).Left = lPos.X - Me.Left - pbMap.Left - MapView.Left - lLabelMoveX
                PB(ID).Top = lPos.Y - Me.Top - MapView.Top - pbMap.Top - (Me.Height - Me.ClientSize.Height) - lLabelMoveY
                If tSettings.bLabel Then
                    LBL(ID).Top = PB(ID).Top - tSettings.yButSize
                    LBL(ID).Left = PB(ID).Left + tSettings.xButSize
                End If
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "PBMouseMove")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the note at lPos in the two info labels. The name is Label, or LabelENG when Label is
    ''' blank, followed by the type name and the location text. This moves myMapNotes.Position. With
    ''' bShow False both labels are cleared and lPos is ignored.
    ''' </summary>
    Private Sub DisplayNoteInfo(ByVal lPos As Long, ByVal bShow As Boolean)
        Dim sPos As String = "", sType As String = "", lColor As Color = Color.Indigo, sLabel As String = ""
        Try
            If bShow = True Then
                myMapNotes.Position = lPos
                GetTypeInfo(myMapNotes.Type, lColor, sType)
                sPos = psLocToOutput(myMapNotes.South, myMapNotes.West, myMapNotes.MapType)
                sLabel = Trim(myMapNotes.Label)
                If sLabel = "" Then sLabel = Trim(myMapNotes.LabelENG)
                lblInfoName.Text = sLabel & " (" & sType & ")" & vbCrLf & sPos
                ' Each "|" in the stored description becomes a line break on screen.
                lblInfoDesc.Text = Replace(myMapNotes.Description, "|", vbCrLf)
                If tSettings.bBuffedPos Then
                    lblInfoDesc.Text &= vbCrLf & vbCrLf
                    lblInfoDesc.Text &= "buffed.de Position: " & GetBuffedPos(myMapNotes.West, myMapNotes.South)
                End If
            Else
                lblInfoName.Text = ""
                lblInfoDesc.Text = ""
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "DisplayNoteInfo")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the note's position as percentages of the current outdoor zone, x from the left edge
    ''' and y from the top, formatted as "x / y". The west part equals sWest in Pos, and the south
    ''' part is 100 minus Pos's sSouth. With MinSouth 20, MaxSouth 40 and South 25 it gives 100 - 75
    ''' = 25. On error it returns an empty string.
    ''' </summary>
    Private Function GetBuffedPos(ByVal dWest As Double, ByVal dSouth As Double) As String
        Dim sReturn As String
        Dim dBSouth As Double = 0.0
        Dim dOSouth As Double
        Dim dBWest As Double = 0.0
        Dim dOWest As Double = 0.0
        Dim dDiff As Double = 0.0
        dOSouth = 0.0 : dOWest = 0.0

        Try

            dOWest = myMaps.MaxWest - myMaps.MinWest
            dDiff = myMaps.MaxWest - dWest
            dBWest = (100 / dOWest) * dDiff
            dOSouth = myMaps.MaxSouth - myMaps.MinSouth
            dDiff = myMaps.MaxSouth - dSouth
            dBSouth = 100 - ((100 / dOSouth) * dDiff)

            sReturn = dBWest & " / " & dBSouth
        Catch
            sReturn = ""
            gErrorHandling(Err.Number, Err.Description, "GetBuffedPos")
        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' Shows or hides the highlight frame, marker 0. PB(0).Tag keeps the marker index being framed,
    ''' and ID 0 reuses that stored index, so after a zoom the frame returns to the same marker. The
    ''' frame is 4 pixels larger than a marker and sits 2 pixels up and left, leaving a 2-pixel red
    ''' border around it. The list row whose Name equals the marker's note position is selected and
    ''' scrolled into view. With bVisible False, or with no stored index and no ID, the frame is
    ''' hidden.
    ''' </summary>
    Private Sub POISpot(ByVal bVisible As Boolean, Optional ByVal ID As Long = 0)
        Dim I As Integer = 0, lNoteID As Long = 0
        Try
            If bVisible And (ID > 0 Or Val(PB(0).Tag) > 0) Then
                If ID > 0 Then
                    PB(0).Tag = ID
                Else
                    ID = Val(PB(0).Tag)
                End If
                PB(0).Width = tSettings.xButSize + 4
                PB(0).Height = tSettings.yButSize + 4
                PB(0).BorderStyle = BorderStyle.None
                PB(0).BackColor = Color.Red
                PB(0).Left = PB(ID).Left - 2
                PB(0).Top = PB(ID).Top - 2
                PB(0).Visible = True
                lNoteID = Val(PB(ID).Tag)
                For I = 0 To lvPOI.Items.Count - 1
                    If Val(lvPOI.Items(I).Name) = lNoteID Then
                        lvPOI.Items(I).Selected = True
                        lvPOI.TopItem = lvPOI.Items(I)
                        Exit Sub
                    End If
                Next
            Else
                PB(0).Visible = False
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "POISpot")
        End Try
    End Sub

    Private Sub pbMap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbMap.Click
        If pbMap.Focused = False Then pbMap.Focus()
    End Sub


    ' Zoom Map

    Private Sub Zoom(Optional ByVal lZoom As Long = 0, Optional ByVal bZoomOut As Boolean = False, Optional ByVal bZoomIn As Boolean = False)

        ' Changes the zoom. An lZoom from 1 to 200 sets it directly, and the flags step it down by
        ' 10 while above 10 or up by 10 while below 200. From 100, nine zoom-outs reach 10. Only a
        ' real change resizes the picture, moves existing markers without rebuilding them and
        ' re-places the frame; the title is refreshed in every case.
        Dim lOZoom As Long = mlZoom
        Try
            If lZoom > 0 And lZoom <= 200 Then
                mlZoom = lZoom
            End If

            If bZoomOut And mlZoom > 10 Then
                mlZoom -= 10
            End If

            If bZoomIn And mlZoom < 200 Then
                mlZoom += 10
            End If

            If mlZoom <> lOZoom Then
                mbIsRedrawing = True
                ReScaleMap()
                POISpot(True, 0)
                mbIsRedrawing = False
            End If
            MapCaption()
        Catch ex As Exception
            mbIsRedrawing = False
            gErrorHandling(Err.Number, Err.Description, "Zoom")
        End Try
    End Sub


    ''' <summary>
    ''' Sets the window title to the fixed caption, the optional cursor position and the zoom
    ''' percentage. DoEvents lets the title repaint during redraws and mouse moves.
    ''' </summary>
    Private Sub MapCaption(Optional ByVal sMapPos As String = "")
        Try
            If sMapPos = "" Then
                Me.Text = "LOTRO Map" & " - " & mlZoom & "%"
            Else
                Me.Text = "LOTRO Map" & " - " & sMapPos & " - " & mlZoom & "%"
            End If
            Application.DoEvents()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Resizes the picture to the image size times the zoom, then rebuilds every marker; used at
    ''' load and when the zone changes.
    ''' </summary>
    Private Sub RedrawMap()
        Try
            pbMap.Width = pbMap.Image.Width * (mlZoom / 100)
            pbMap.Height = pbMap.Image.Height * (mlZoom / 100)
            RedrawPos()
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "RedrawMap")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same resize as RedrawMap but only moves the existing markers. Zoom uses it because
    ''' the set of drawn notes doesn't change.
    ''' </summary>
    Private Sub ReScaleMap()
        Try
            pbMap.Width = pbMap.Image.Width * (mlZoom / 100)
            pbMap.Height = pbMap.Image.Height * (mlZoom / 100)
            ReScalePos()
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "ReScaleMap")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the note list with the notes RedrawPos draws. In indoor mode these are notes of map
    ''' type 1 whose MapFile equals the selected picture name; in outdoor mode they are notes
    ''' accepted by pbIsInZone for myMaps. Both modes also require an enabled type and a name match.
    ''' Each row's Name is the note position.
    ''' </summary>
    Private Sub FillPOI()

        Dim I As Long = 0, lColor As Color = Color.Indigo
        Dim lvItem As ListViewItem
        Dim lPos As Integer

        Dim sLabel As String = "", sType As String = "", sTMP As String = ""

        Try
            If lvPOI.SelectedItems.Count > 0 Then lPos = lvPOI.SelectedItems(0).Index

            lvPOI.Items.Clear()

            If tSettings.iMapMode = 1 Then
                For I = 1 To myMapNotes.MaxCount
                    myMapNotes.Position = I
                    If myMapNotes.MapType = 1 Then
                        If myMapNotes.MapFile = cboZones.Text Then
                            If bFilterType(myMapNotes.Type) Then
                                If bSearchName(myMapNotes.Label, myMapNotes.LabelENG) Then
                                    sLabel = myMapNotes.Label
                                    If sLabel = "" Then sLabel = myMapNotes.LabelENG
                                    GetTypeInfo(myMapNotes.Type, lColor, sType)
                                    lvItem = lvPOI.Items.Add(psLocToOutput(myMapNotes.South, myMapNotes.West, myMapNotes.MapType))
                                    lvItem.SubItems.Add(sType)
                                    lvItem.SubItems.Add(sLabel)
                                    lvItem.Name = myMapNotes.Position
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                For I = 1 To myMapNotes.MaxCount
                    myMapNotes.Position = I
                    If pbIsInZone(myMapNotes.South, myMapNotes.West, myMaps) Then
                        If bFilterType(myMapNotes.Type) Then
                            If bSearchName(myMapNotes.Label, myMapNotes.LabelENG) Then
                                sLabel = myMapNotes.Label
                                If sLabel = "" Then sLabel = myMapNotes.LabelENG
                                GetTypeInfo(myMapNotes.Type, lColor, sType)
                                lvItem = lvPOI.Items.Add(psLocToOutput(myMapNotes.South, myMapNotes.West, myMapNotes.MapType))
                                lvItem.SubItems.Add(sType)
                                lvItem.SubItems.Add(sLabel)
                                lvItem.Name = myMapNotes.Position
                            End If
                        End If
                    End If
                Next
            End If

            If lvPOI.Items.Count > 0 Then
                lvPOI.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvPOI.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvPOI.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

            ' The earlier selected row index is restored only when it was past the first row and
            ' is still within the refilled list.
            If lPos > 0 And lPos < lvPOI.Items.Count Then
                lvPOI.Items.Item(lPos).Selected = True
                lvPOI.TopItem = lvPOI.Items(lPos)
            End If

            If cCol > -1 Then
                Me.lvPOI.ListViewItemSorter = New ListViewItemComparer(cCol)
            End If

        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "FillPOI")
        End Try
    End Sub

    ''' <summary>
    ''' True when the trimmed search text occurs, ignoring case, in either label; for example,
    ''' "smith" matches "Blacksmith". An empty search accepts every note.
    ''' </summary>
    Private Function bSearchName(ByVal sLabel As String, ByVal sLabelENG As String) As Boolean
        Dim bReturn As Boolean
        Dim sTMP As String = ""
        bReturn = False
        sTMP = Trim(Me.txtSearch.Text)

        If sTMP <> "" Then
            If InStr(sLabel, sTMP, CompareMethod.Text) > 0 Or InStr(sLabelENG, sTMP, CompareMethod.Text) > 0 Then
                bReturn = True
            End If
        Else
            bReturn = True
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Rebuilds all markers from the notes. Every marker and caption above index 0 is removed, then
    ''' Pos runs for each note that passes the mode filter, type filter and search. The picture is
    ''' hidden during the rebuild so controls aren't painted one by one, and it is shown again even
    ''' after an error.
    ''' </summary>
    Private Sub RedrawPos()
        Dim I As Long = 0
        Dim sText As String = ""
        Dim lSpotNote As Long = 0
        Try
            ' The rebuild gives the markers new indices, so the highlighted marker's note is kept
            ' and PB(0).Tag is pointed at that note's new marker below, or 0 if it is not drawn.
            I = Val(PB(0).Tag)
            If I > 0 Then lSpotNote = Val(PB(I).Tag)
            PB(0).Tag = 0

            pbMap.Visible = False
            Application.DoEvents()
            ' Removing from the end stops at slot 0, so the highlight frame and the caption
            ' placeholder survive.
            While UBound(PB) > 0
                RemoveFromPB()
            End While
            While UBound(LBL) > 0
                RemoveFromLBL()
            End While
            ' Clears every tooltip on MapToolTip, including those of the removed controls. Pos
            ' sets new ones for each new marker.
            MapToolTip.RemoveAll()

            If tSettings.iMapMode = 1 Then
                For I = 1 To myMapNotes.MaxCount
                    myMapNotes.Position = I
                    ' If singlemap then label must match
                    If myMapNotes.MapType = 1 Then
                        If myMapNotes.MapFile = cboZones.Text Then
                            If bFilterType(myMapNotes.Type) Then
                                If bSearchName(myMapNotes.Label, myMapNotes.LabelENG) Then
                                    sText = myMapNotes.Label
                                    If sText = "" Then sText = myMapNotes.LabelENG
                                    Pos(myMapNotes.South, myMapNotes.West, sText, myMapNotes.Position, myMapNotes.Type)
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                For I = 1 To myMapNotes.MaxCount
                    myMapNotes.Position = I
                    If pbIsInZone(myMapNotes.South, myMapNotes.West, myMaps) Then
                        If bFilterType(myMapNotes.Type) Then
                            If bSearchName(myMapNotes.Label, myMapNotes.LabelENG) Then
                                sText = myMapNotes.Label
                                If sText = "" Then sText = myMapNotes.LabelENG
                                Pos(myMapNotes.South, myMapNotes.West, sText, myMapNotes.Position, myMapNotes.Type)
                            End If
                        End If
                    End If
                Next
            End If
            For I = 1 To UBound(PB)
                If lSpotNote > 0 And Val(PB(I).Tag) = lSpotNote Then PB(0).Tag = I
            Next
            pbMap.Visible = True
        Catch ex As Exception
            pbMap.Visible = True
            gErrorHandling(Err.Number, Err.Description, "RedrawPos")
        End Try
    End Sub

    ''' <summary>
    ''' Moves every existing marker to its note's coordinates at the current picture size, with each
    ''' marker's Tag selecting the note. Captions move along inside RePos when labels are on.
    ''' </summary>
    Private Sub ReScalePos()
        Dim I As Long = 0, sText As String = ""
        Try
            pbMap.Visible = False
            Application.DoEvents()
            For I = 1 To UBound(PB)
                myMapNotes.Position = Val(PB(I).Tag)
                Call RePos(myMapNotes.South, myMapNotes.West, I)
            Next
            pbMap.Visible = True
        Catch ex As Exception
            pbMap.Visible = True
            gErrorHandling(Err.Number, Err.Description, "RedrawPos")
        End Try
    End Sub

    ''' <summary>
    ''' Maps types 1 to 6 to their filter flags. Any other type matches no Case, so the function
    ''' returns its default False and such notes are neither drawn nor listed.
    ''' </summary>
    Private Function bFilterType(ByVal lType As Long) As Boolean
        Select Case lType
            Case 1 : bFilterType = tSettings.tFilter.bT1
            Case 2 : bFilterType = tSettings.tFilter.bT2
            Case 3 : bFilterType = tSettings.tFilter.bT3
            Case 4 : bFilterType = tSettings.tFilter.bT4
            Case 5 : bFilterType = tSettings.tFilter.bT5
            Case 6 : bFilterType = tSettings.tFilter.bT6
        End Select
    End Function

    ''' <summary>
    ''' Loads the zone table from a semicolon-separated file with one zone per row: name, picture
    ''' file, low and high West, then low and high South. Fields past the sixth are ignored. The row
    ''' variables aren't reset, so a shorter row keeps the previous row's trailing values. Val reads
    ''' a dot as the decimal separator whatever the culture, and non-numeric text gives 0.
    ''' </summary>
    Private Sub ReadMapData()

        Dim sElement As String, MyGEO() As String
        Dim I As Long = 0
        Dim MyFileReader As FileIO.TextFieldParser

        Dim sMapName As String = "", sMapFile As String = ""
        Dim dLSouth As Double = 0.0, dHSouth As Double = 0.0, dLWest As Double = 0.0, dHWest As Double = 0.0

        MyFileReader = New FileIO.TextFieldParser(mIO.psMapPath)
        Try
            MyFileReader.TextFieldType = FileIO.FieldType.Delimited
            MyFileReader.SetDelimiters(";")
            cboZones.Items.Clear()
            While Not MyFileReader.EndOfData
                I = 0
                MyGEO = MyFileReader.ReadFields
                For Each sElement In MyGEO
                    I += 1
                    Select Case I
                        Case 1 : sMapName = sElement
                        Case 2 : sMapFile = sElement
                        Case 3 : dLWest = Val(sElement)
                        Case 4 : dHWest = Val(sElement)
                        Case 5 : dLSouth = Val(sElement)
                        Case 6 : dHSouth = Val(sElement)
                    End Select
                Next
                ' The selection handler uses combo index + 1 as the myMaps position, so names go
                ' into cboZones in the same order as they are added.
                myMaps.Add(sMapName, sMapFile, dLWest, dHWest, dLSouth, dHSouth)
                cboZones.Items.Add(sMapName)
            End While
            ' Selecting the first zone raises SelectedIndexChanged, which loads that zone's
            ' picture.
            If cboZones.Items.Count > 0 Then cboZones.SelectedIndex = 0
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "ReadMapData")
        Finally
            ' The file is closed even when parsing fails. An error while opening the file happens
            ' in the constructor before the Try and goes to the caller.
            MyFileReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes every note back to the data file as one semicolon-separated line per note: South,
    ''' West, Type, Label, LabelENG, Description, MapType, MapFile. The whole file is overwritten,
    ''' and with bMakeBackup set the old file is copied aside first.
    ''' </summary>
    Private Sub SaveMapNotesData()
        Dim I As Long = 0, sTMP As String, sFile As String = ""
        Dim dBDatum As Date

        sTMP = ""
        Try
            For I = 1 To myMapNotes.MaxCount
                myMapNotes.Position = I
                With myMapNotes
                    ' Numbers are converted with the current culture and any decimal comma is
                    ' replaced by a dot, so 12,5 is written as 12.5. Description keeps its "|"
                    ' characters, which DisplayNoteInfo shows as line breaks.
                    sTMP &= Replace(.South, ",", ".") & ";" & Replace(.West, ",", ".") & ";" & .Type & ";" & .Label & ";" & .LabelENG & ";" & .Description & ";" & .MapType & ";" & .MapFile & vbCrLf
                End With
            Next

            If tSettings.bMakeBackup Then
                dBDatum = Now()
                ' Date parts are zero-padded, so each second has its own name. A save in the same
                ' second as the last one keeps that second's first backup. CopyFile does not
                ' overwrite, so a missing data file throws, and the catch then skips the write below.
                sFile = "data_" & Format(dBDatum, "yyyyMMdd_HHmmss") & ".txt"
                sFile = mIO.psPathmaker(My.Application.Info.DirectoryPath, sFile)
                If Not My.Computer.FileSystem.FileExists(sFile) Then My.Computer.FileSystem.CopyFile(mIO.psDataPath, sFile)
            End If

            My.Computer.FileSystem.WriteAllText(mIO.psDataPath, sTMP, False)
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "SaveMapNotesData")
        End Try
    End Sub

    Private Sub pbMap_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles pbMap.DoubleClick
        SwitchMode()
    End Sub


    ''' <summary>
    ''' Toggles between the full layout (mode 0) and a compact mode (1) that hides the controls
    ''' around the map and keeps the window on top. The resize handler is called directly to lay out
    ''' the map for the new mode.
    ''' </summary>
    Private Sub SwitchMode(Optional ByVal bInit As Boolean = False)
        Dim evnt As New System.EventArgs
        ' At startup only mode 0 is set; controls and layout are left as designed.
        If bInit Then
            tSettings.lDispMode = 0
        Else
            If tSettings.lDispMode = 0 Then
                tSettings.lDispMode = 1
            Else
                tSettings.lDispMode = 0
            End If
            If tSettings.lDispMode = 1 Then
                Me.grpMapControl.Visible = False
                Me.cboZones.Visible = False
                Me.lvPOI.Visible = False
                btnFilter.Visible = False
                txtSearch.Visible = False
                Me.TopMost = True
            Else
                Me.grpMapControl.Visible = True
                Me.cboZones.Visible = True
                Me.lvPOI.Visible = True
                btnFilter.Visible = True
                txtSearch.Visible = True
                Me.TopMost = False
            End If
            frmMain_Resize(Me.MapView, evnt)
        End If
    End Sub

    ''' <summary>
    ''' A left press starts panning and keeps the press point inside the picture. A right press
    ''' keeps the point as percentages of the picture size for NewPOI, so a right click at x 200 on
    ''' a picture 800 wide gives dNewLabelX 25, the same form indoor notes use.
    ''' </summary>
    Private Sub pbMap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseDown
        Dim lButton As MouseButtons
        Dim mPos As Point


        Try

            lButton = e.Button
            If lButton = Windows.Forms.MouseButtons.Left Then
                lMapMoveX = e.X
                lMapMoveY = e.Y
                bMapMove = True
            Else
                If lButton = Windows.Forms.MouseButtons.Right Then
                    mPos = MousePosition
                    dNewLabelX = (100 / pbMap.Width) * e.X
                    dNewLabelY = (100 / pbMap.Height) * e.Y
                Else
                    If lButton = Windows.Forms.MouseButtons.Middle Then
                    End If
                End If
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "pbMap_MouseDown")
        End Try
    End Sub

    ''' <summary>
    ''' cCol is remembered here so FillPOI, AddMapNote and UpdateMapNote can install a comparer for
    ''' the same column after they change the list.
    ''' </summary>
    Private Sub lvPOI_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvPOI.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If cCol = e.Column Then
            ' Reverse the current sort direction for this column.
            If (lvPOI.Sorting = Windows.Forms.SortOrder.Descending) Then
                lvPOI.Sorting = Windows.Forms.SortOrder.Ascending
            Else
                lvPOI.Sorting = Windows.Forms.SortOrder.Descending
            End If
        Else
            ' Set the sort column to the new column.
            lvPOI.Sorting = Windows.Forms.SortOrder.Ascending
        End If
        ' Save the new last column index.
        cCol = e.Column
        ' Perform the sort with these new sort options.
        lvPOI.ListViewItemSorter = New ListViewItemComparer(e.Column)
    End Sub

    ''' <summary>
    ''' Highlights the marker of the double-clicked note. It searches markers 1 to UBound for a Tag
    ''' equal to the row's Name and runs FlipPB on the first visible match. A note with no drawn
    ''' marker does nothing.
    ''' </summary>
    Private Sub lvPOI_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvPOI.MouseDoubleClick
        Dim I As Long = 0
        Try
            If lvPOI.SelectedItems.Count > 0 Then
                For I = 1 To UBound(PB)
                    If Val(PB(I).Tag) = Val(lvPOI.SelectedItems(0).Name) And PB(I).Visible = True Then
                        Call FlipPB(I)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "lvPOI_MouseDoubleClick")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add dialog and, if it is accepted, appends a note and draws it. Indoor notes start
    ''' at the last right-click position and record the selected picture name as their MapFile.
    ''' Outdoor notes start at 0, 0 with an empty MapFile. The dialog copies the window's topmost
    ''' state so compact mode doesn't hide it.
    ''' </summary>
    Private Sub NewPOI()
        'newpoi
        Dim sMapName As String = ""
        Try
            With My.Forms.frmAddPOI
                If tSettings.iMapMode = 1 Then
                    .pdWest = dNewLabelX
                    .pdSouth = dNewLabelY
                    sMapName = cboZones.Text
                Else
                    .pdSouth = 0
                    .pdWest = 0
                    sMapName = ""
                End If
                .plType = 1
                .psDescription = ""
                .psLabel = ""
                .psLabelENG = ""
                .myMaps = myMaps
                .piMapType = tSettings.iMapMode
                If tSettings.lDispMode = 1 Then
                    .TopMost = True
                Else
                    .TopMost = False
                End If
                .ShowDialog()
                If .pbAccepted Then
                    myMapNotes.Add(.plType, .psLabel, .psLabelENG, .psDescription, .pdSouth, .pdWest, tSettings.iMapMode, sMapName)
                    ' The new note is taken to be the last one, at MaxCount.
                    AddMapNote(myMapNotes.MaxCount)
                End If
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "NewPOI")
        End Try
    End Sub

    ''' <summary>
    ''' Draws one note's marker and adds its list row, then selects and scrolls to the last row. The
    ''' marker is drawn without checking the type filter or the search; both apply again at the next
    ''' RedrawPos.
    ''' </summary>
    Private Sub AddMapNote(ByVal lNotePos As Long)

        Dim lColor As Color = Color.Indigo
        Dim lvItem As ListViewItem
        Dim sLabel As String = "", sType As String = ""

        sLabel = ""
        sType = ""

        Try
            With myMapNotes
                .Position = lNotePos
                Pos(.South, .West, .Label, lNotePos, .Type)
                sLabel = .Label
                If sLabel = "" Then sLabel = .LabelENG
                GetTypeInfo(.Type, lColor, sType)
                lvItem = lvPOI.Items.Add(psLocToOutput(.South, .West, .MapType))
                lvItem.SubItems.Add(sType)
                lvItem.SubItems.Add(sLabel)
                lvItem.Name = .Position
                If lvPOI.Items.Count > 0 Then
                    lvPOI.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    lvPOI.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    lvPOI.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
                lvPOI.Items(lvPOI.Items.Count - 1).Selected = True
                lvPOI.TopItem = lvPOI.Items(lvPOI.Items.Count - 1)
                If cCol > -1 Then
                    Me.lvPOI.ListViewItemSorter = New ListViewItemComparer(cCol)
                End If
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "AddMapNote")
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes a changed note on screen without a rebuild. Its marker is found by Tag and moved,
    ''' recoloured and relabelled via RePos. If that marker is framed, the highlight and details are
    ''' refreshed, and then the list row's three columns are updated and the sort is reapplied.
    ''' </summary>
    Private Sub UpdateMapNote(ByVal lNotePos As Long)
        Dim lColor As Color = Color.Indigo, sLabel As String = "", sType As String = ""
        Dim I As Integer = 0, lPos As Long = 0
        Try
            With myMapNotes
                .Position = lNotePos
                sLabel = .Label
                If sLabel = "" Then sLabel = .LabelENG
                GetTypeInfo(.Type, lColor, sType)
                For I = 1 To UBound(PB)
                    If Val(PB(I).Tag) = lNotePos Then
                        lPos = I
                        Exit For
                    End If
                Next
                Call RePos(.South, .West, lPos, True, sLabel, .Type)
                ' The frame's Tag is a marker index, so it is compared with lPos, the marker found
                ' above, not with the note position.
                If PB(0).Visible = True And Val(PB(0).Tag) = lPos Then
                    POISpot(True)
                    DisplayNoteInfo(lNotePos, True)
                End If

                For I = 0 To lvPOI.Items.Count
                    If Val(lvPOI.Items(I).Name) = lNotePos Then
                        lvPOI.Items(I).Text = psLocToOutput(.South, .West, .MapType)
                        lvPOI.Items(I).SubItems(1).Text = sType
                        lvPOI.Items(I).SubItems(2).Text = sLabel
                        Exit For
                    End If
                Next
                If lvPOI.Items.Count > 0 Then
                    lvPOI.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    lvPOI.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    lvPOI.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
                If cCol > -1 Then
                    Me.lvPOI.ListViewItemSorter = New ListViewItemComparer(cCol)
                End If
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "UpdateMapNote")
        End Try
    End Sub

    ''' <summary>
    ''' Removes a note's marker, caption and list row by note position. Marker slots stay in the
    ''' array; only their controls are disposed.
    ''' </summary>
    Private Sub DeleteMapNote(ByVal lNotePos As Long)
        Dim lColor As Color = Color.Indigo, sLabel As String = "", sType As String = ""
        Dim I As Integer = 0, lPos As Integer = 0

        Try
            With myMapNotes
                For I = 1 To UBound(PB)
                    If Val(PB(I).Tag) = lNotePos Then
                        lPos = I
                        Call RemoveFromPB(I)
                        If tSettings.bLabel Then
                            Call RemoveFromLBL(I)
                        End If
                        Exit For
                    End If
                Next

                ' Each later marker's Tag is lowered by one, and below, so is the Name of each row
                ' from the removed one on.
                For I = lPos + 1 To UBound(PB)
                    PB(I).Tag = Val(PB(I).Tag) - 1
                Next

                For I = 0 To lvPOI.Items.Count - 1
                    If Val(lvPOI.Items(I).Name) = lNotePos Then
                        lPos = I
                        lvPOI.Items.Remove(lvPOI.Items(I))
                        Exit For
                    End If
                Next

                For I = lPos To lvPOI.Items.Count - 1
                    lvPOI.Items(I).Name = Val(lvPOI.Items(I).Name) - 1
                Next


            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "DeleteMapNote")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the note's Label, or LabelENG when Label is blank, and removes
    ''' the note at lNotePos. It then rebuilds markers and list from scratch, hides the highlight
    ''' and clears the details.
    ''' </summary>
    Private Sub DeletePOI(ByVal lNotePos As Long)
        Try
            myMapNotes.Position = lNotePos
            If MsgBox("Wollen Sie " & IIf(myMapNotes.Label = "", myMapNotes.LabelENG, myMapNotes.Label) & " wirklich löschen?", MsgBoxStyle.YesNo, "Löschen") = MsgBoxResult.Yes Then
                myMapNotes.Remove()
                RedrawPos()
                FillPOI()
                POISpot(False)
                DisplayNoteInfo(lNotePos, False)
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "NewPOI")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the note into the dialog. On accept it writes back coordinates, type, description and
    ''' both labels, then refreshes the marker and row. MapType goes to the dialog but isn't written
    ''' back, and MapFile isn't touched, so the note stays on its map.
    ''' </summary>
    Private Sub EditPOI(ByVal lNotePos As Long)
        Try
            myMapNotes.Position = lNotePos
            With My.Forms.frmAddPOI
                .pdSouth = myMapNotes.South
                .pdWest = myMapNotes.West
                .plType = myMapNotes.Type
                .psDescription = myMapNotes.Description
                .psLabel = myMapNotes.Label
                .psLabelENG = myMapNotes.LabelENG
                .myMaps = myMaps
                .piMapType = myMapNotes.MapType
                If tSettings.lDispMode = 1 Then
                    .TopMost = True
                Else
                    .TopMost = False
                End If
                .ShowDialog()
                If .pbAccepted Then
                    myMapNotes.South = .pdSouth
                    myMapNotes.West = .pdWest
                    myMapNotes.Type = .plType
                    myMapNotes.Description = .psDescription
                    myMapNotes.Label = .psLabel
                    myMapNotes.LabelENG = .psLabelENG
                    UpdateMapNote(myMapNotes.Position)
                End If
            End With
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "NewPOI")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the note position held in the selected row's Name, or 0 with no selection; callers
    ''' treat 0 as nothing selected.
    ''' </summary>
    Private Function mGetSelectedPOI() As Long
        Dim lReturn As Long
        Try
            If lvPOI.SelectedItems.Count > 0 Then
                lReturn = Val(lvPOI.SelectedItems(0).Name)
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "mGetSelectedPOI")
        End Try
        Return lReturn
    End Function

    ''' <summary>
    ''' Hides the filter panel once the cursor reaches the map.
    ''' </summary>
    Private Sub pbMap_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbMap.MouseEnter
        Me.panTypes.Visible = False
    End Sub

    ''' <summary>
    ''' While panning, moves the picture so the press point stays under the cursor, with the
    ''' vertical term subtracting the window's non-client height. Otherwise it shows the coordinates
    ''' under the cursor in the title, reversing Pos: South grows downward from MinSouth and West
    ''' falls rightward from MaxWest. With MinSouth 20, MaxSouth 40 and y 150 on a height of 600,
    ''' South is 20 + 20 * 0.25 = 25. Values are rounded to two places.
    ''' </summary>
    Private Sub pbMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseMove
        Dim lPos As Point
        Dim dOLat As Double = 0.0
        Dim dOLon As Double = 0.0
        Dim dLat As Double = 0.0
        Try

            If bMapMove = True Then
                lPos = MousePosition
                pbMap.Left = lPos.X - Me.Left - MapView.Left - lMapMoveX
                pbMap.Top = lPos.Y - Me.Top - (Me.Height - Me.ClientSize.Height) - lMapMoveY
            Else
                dLat = e.Y / pbMap.Height
                dOLat = (myMaps.MaxSouth - myMaps.MinSouth) * dLat
                dOLat = myMaps.MinSouth + dOLat
                dLat = e.X / pbMap.Width
                dOLon = (myMaps.MaxWest - myMaps.MinWest) * dLat
                dOLon = myMaps.MaxWest - dOLon
                ' Indoor notes are percentages of the picture, as in Pos.
                If tSettings.iMapMode = 1 Then
                    dOLat = GetPercentPos(e.Y, pbMap.Height)
                    dOLon = GetPercentPos(e.X, pbMap.Width)
                End If
                MapCaption(psLocToOutput(Math.Round(dOLat, 2), Math.Round(dOLon, 2), tSettings.iMapMode))

            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "pbMap_MouseMove")
        End Try
    End Sub

    ''' <summary>
    ''' A left release ends panning; other buttons do nothing.
    ''' </summary>
    Private Sub pbMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseUp
        Dim lButton As MouseButtons
        lButton = e.Button
        If lButton = Windows.Forms.MouseButtons.Left Then
            bMapMove = False
        ElseIf lButton = Windows.Forms.MouseButtons.Right Then
        ElseIf lButton = Windows.Forms.MouseButtons.Middle Then
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen zone. Outdoor mode selects the myMaps entry at combo index + 1 and shows
    ''' its picture, while indoor mode loads "&lt;name&gt;.jpg" from the indoor folder. The picture
    ''' first gets its unzoomed size and returns to the corner if it left the view. Then the
    ''' highlight is hidden and markers and list are rebuilt, with RedrawMap reapplying the zoom.
    ''' </summary>
    Private Sub cboZones_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboZones.SelectedIndexChanged
        Try
            If tSettings.iMapMode = 0 Then
                myMaps.Position = cboZones.SelectedIndex + 1
                pbMap.Image = myMaps.MapImage
                pbMap.Width = pbMap.Image.Width
                pbMap.Height = pbMap.Image.Height
                If IsMapVisible() = False Then
                    pbMap.Left = 0 : pbMap.Top = 0
                End If
                POISpot(False)
                RedrawMap()
                FillPOI()
            Else
                Dim cImage As System.Drawing.Image, cOldImage As System.Drawing.Image = pbMap.Image, sFilename As String = ""
                sFilename = cboZones.Text & ".jpg"
                cImage = System.Drawing.Image.FromFile(mIO.psPathmaker(mIO.psIndoorPath, sFilename))
                pbMap.Image = cImage
                ' The previous indoor picture is released. The outdoor pictures stay in myMaps.
                If cOldImage IsNot myMaps.MapImage Then cOldImage.Dispose()
                pbMap.Width = pbMap.Image.Width
                pbMap.Height = pbMap.Image.Height
                If IsMapVisible() = False Then
                    pbMap.Left = 0 : pbMap.Top = 0
                End If
                POISpot(False)
                RedrawMap()
                FillPOI()
            End If

        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "cboZones_SelectedIndexChanged")
        End Try
    End Sub

    ''' <summary>
    ''' False when the picture lies wholly outside the view on either axis, comparing pbMap's
    ''' position with MapView's size and edges.
    ''' </summary>
    Private Function IsMapVisible() As Boolean
        Dim bReturn As Boolean = True
        If pbMap.Left > MapView.Width Or pbMap.Left + pbMap.Width < MapView.Left Then
            bReturn = False
        End If
        If pbMap.Top > MapView.Height Or pbMap.Top + pbMap.Height < MapView.Top Then
            bReturn = False
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Deletes the note of the selected list row; does nothing without a selection.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LöschenToolStripMenuItem.Click
        Dim lNotePos As Long = 0
        Try
            lNotePos = mGetSelectedPOI()
            If lNotePos > 0 Then
                DeletePOI(lNotePos)
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "LöschenToolStripMenuItem_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Edits the note of the selected list row; does nothing without a selection.
    ''' </summary>
    Private Sub BearbeitenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BearbeitenToolStripMenuItem.Click
        Dim lNotePos As Long = 0
        Try
            lNotePos = mGetSelectedPOI()
            If lNotePos > 0 Then
                Call EditPOI(lNotePos)
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "BearbeitenToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub ImportierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lTmp As Long = 0
        Try
            lTmp = myMaps.Position
            My.Forms.frmImport.myMapNotes = myMapNotes
            My.Forms.frmImport.myMaps = myMaps
            If tSettings.lDispMode = 1 Then
                My.Forms.frmImport.TopMost = True
            Else
                My.Forms.frmImport.TopMost = False
            End If
            My.Forms.frmImport.ShowDialog()
            myMaps.Position = lTmp
            If My.Forms.frmImport.pbAccepted Then
                RedrawPos()
                FillPOI()
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "ImportierenToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        If tSettings.bAskBeforeSave Then
            If MsgBox("Wollen sie Ihre Daten sichern?", MsgBoxStyle.YesNo, "Daten sichern") = MsgBoxResult.Yes Then
                SaveMapNotesData()
            End If
        Else
            SaveMapNotesData()
        End If
    End Sub


    ''' <summary>
    ''' A double click on the view area toggles compact mode, as a double click on the picture does.
    ''' </summary>
    Private Sub MapView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles MapView.DoubleClick
        SwitchMode()
    End Sub

    ''' <summary>
    ''' A right click on the view area outside the picture puts the picture back at the top-left
    ''' corner; other buttons do nothing.
    ''' </summary>
    Private Sub MapView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MapView.MouseDown
        Dim lButton As MouseButtons
        lButton = e.Button
        If lButton = Windows.Forms.MouseButtons.Left Then
            Exit Sub
        ElseIf lButton = Windows.Forms.MouseButtons.Right Then
            pbMap.Left = 0
            pbMap.Top = 0
        ElseIf lButton = Windows.Forms.MouseButtons.Middle Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enables the second and third menu items only while a row is selected; the first item is left
    ''' as it is.
    ''' </summary>
    Private Sub ContextMenuStripPoi_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripPoi.Opening
        If Me.lvPOI.SelectedItems.Count > 0 Then
            Me.ContextMenuStripPoi.Items(1).Enabled = True
            Me.ContextMenuStripPoi.Items(2).Enabled = True
        Else
            Me.ContextMenuStripPoi.Items(1).Enabled = False
            Me.ContextMenuStripPoi.Items(2).Enabled = False
        End If
    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If tSettings.lDispMode = 1 Then
            My.Forms.frmSettings.TopMost = True
        Else
            My.Forms.frmSettings.TopMost = False
        End If
        My.Forms.frmSettings.ShowDialog()
        If My.Forms.frmSettings.pbAccepted Then
            mInitFilterBox()
            RedrawPos()
            POISpot(True)
        End If
    End Sub

    ''' <summary>
    ''' Reads options from the INI file; each flag is True only when its stored value is 1. Each
    ''' type's colour is read as an ARGB integer under "Typ" plus the type number, with the colour
    ''' from mInitMapTypes as the default.
    ''' </summary>
    Private Sub LoadSettings()
        Dim I As Long = 0, lColor As Color = Color.Indigo

        Try
            bLockLabelMove = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "AppSettings", "bLock", "0")) = 1, True, False)
            Me.SperrenToolStripMenuItem.Checked = bLockLabelMove
            tSettings.bLabel = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "bLabel", "1")) = 1, True, False)
            tSettings.bLabelBack = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "bLabelBack", "1")) = 1, True, False)
            tSettings.bAskBeforeSave = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "bAskBeforeSave", "1")) = 1, True, False)
            tSettings.bMakeBackup = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "bMakeBackup", "1")) = 1, True, False)
            tSettings.xButSize = Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "xButSize", "8"))
            tSettings.yButSize = Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "yButSize", "8"))
            tSettings.bBuffedPos = IIf(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "bbuffedpos", "0")) = 1, True, False)

            ' Marker sizes outside 1 to 99 fall back to 8, so a stored 0 or 150 gives 8.
            If tSettings.xButSize < 1 Then tSettings.xButSize = 8
            If tSettings.xButSize > 99 Then tSettings.xButSize = 8
            If tSettings.yButSize < 1 Then tSettings.yButSize = 8
            If tSettings.yButSize > 99 Then tSettings.yButSize = 8

            For I = 1 To UBound(tMapTypes)
                tMapTypes(I).cColor = Drawing.Color.FromArgb(Val(INIAccess.INIRead(mIO.psIniPath(), "Settings", "Typ" & I, tMapTypes(I).cColor.ToArgb())))
            Next
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "LoadSettings")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the filter panel with its bottom-right corner on the filter button's bottom-right
    ''' corner.
    ''' </summary>
    Private Sub btnFilter_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilter.MouseHover
        Me.panTypes.Left = Me.btnFilter.Left - Me.panTypes.Width + Me.btnFilter.Width
        Me.panTypes.Top = Me.btnFilter.Top - Me.panTypes.Height + Me.btnFilter.Height
        Me.panTypes.BringToFront()
        Me.panTypes.Visible = True
    End Sub

    Private Sub panTypes_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles panTypes.MouseHover
        Me.panTypes.BringToFront()
        Me.panTypes.Visible = True
    End Sub


    ''' <summary>
    ''' Hides the filter panel once the cursor is outside its bounds. Mouse position is converted
    ''' from screen coordinates by the form's position, with 5 pixels of slack on the left and the
    ''' non-client height minus 10 below. The check boxes share this handler, and the bounds test
    ''' keeps the panel open when the cursor only moves from a box onto the panel.
    ''' </summary>
    Private Sub panTypes_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles panTypes.MouseLeave, chkT2.MouseLeave, chkT1.MouseLeave, _
                                                                                        chkT3.MouseLeave, chkT5.MouseLeave, chkT4.MouseLeave, _
                                                                                        chkT6.MouseLeave
        Dim mPos As Point
        Dim lOffset As Integer = 0
        lOffset = Me.Height - Me.ClientSize.Height - 10
        mPos = MousePosition
        If mPos.X - Me.Left - 5 < Me.panTypes.Left Or _
           mPos.X - Me.Left > Me.panTypes.Left + Me.panTypes.Width Then
            Me.panTypes.Visible = False
        End If
        If mPos.Y - Me.Top < Me.panTypes.Top Or _
           mPos.Y - Me.Top > Me.panTypes.Top + Me.panTypes.Height + lOffset Then
            Me.panTypes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Moving over the view area hides the filter panel.
    ''' </summary>
    Private Sub MapView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MapView.MouseMove
        Me.panTypes.Visible = False
    End Sub

    ''' <summary>
    ''' Each filter check box stores its flag, then the markers and list are rebuilt with the new
    ''' filter.
    ''' </summary>
    Private Sub chkT1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT1.CheckedChanged
        tSettings.tFilter.bT1 = Me.chkT1.Checked
        RedrawPos()
        FillPOI()
    End Sub

    Private Sub chkT2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT2.CheckedChanged
        tSettings.tFilter.bT2 = Me.chkT2.Checked
        RedrawPos()
        FillPOI()
    End Sub

    Private Sub chkT3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT3.CheckedChanged
        tSettings.tFilter.bT3 = Me.chkT3.Checked
        RedrawPos()
        FillPOI()
    End Sub

    Private Sub chkT4_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT4.CheckedChanged
        tSettings.tFilter.bT4 = Me.chkT4.Checked
        RedrawPos()
        FillPOI()
    End Sub

    Private Sub chkT5_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT5.CheckedChanged
        tSettings.tFilter.bT5 = Me.chkT5.Checked
        RedrawPos()
        FillPOI()
    End Sub

    ''' <summary>
    ''' Any key marks the search as changed. Enter applies it at once; otherwise it is applied when
    ''' the box loses focus.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        pbSearchChanged = True
        If e.KeyCode = Keys.Enter Then
            RedrawPos()
            FillPOI()
            pbSearchChanged = False
        End If
    End Sub

    Private Sub txtSearch_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.Leave
        If pbSearchChanged Then
            RedrawPos()
            FillPOI()
            pbSearchChanged = False
        End If
    End Sub


    ''' <summary>
    ''' Wheel down zooms out and wheel up zooms in, 10 percent per event.
    ''' </summary>
    Private Sub frmMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If e.Delta < 0 Then
            Zoom(0, True)
        ElseIf e.Delta > 0 Then
            Zoom(0, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Lays out the window. Full mode stacks the menu, map view and control group, sizing the list,
    ''' zone box and search box to the width. Compact mode gives the map view the client area below
    ''' its top. The non-client size is the window size minus the client size, and layout errors are
    ''' ignored.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Try
            If tSettings.lDispMode = 0 Then
                Me.MapView.Top = Me.MenuStrip.Top + Me.MenuStrip.Height
                Me.MapView.Height = (Me.Height - Me.grpMapControl.Height - Me.MapView.Top) - (Me.Height - Me.ClientSize.Height)
                Me.grpMapControl.Top = Me.MapView.Top + Me.MapView.Height
                Me.btnFilter.Top = Me.grpMapControl.Top + 10
                Me.txtSearch.Top = Me.btnFilter.Top
                Me.cboZones.Top = Me.btnFilter.Top
                Me.lvPOI.Top = Me.btnFilter.Top + Me.btnFilter.Height + 5
                Me.MapView.Width = (Me.Width - Me.MapView.Left) - (Me.Width - Me.ClientSize.Width)
                Me.lvPOI.Width = Me.MapView.Width - Me.lvPOI.Left
                Me.cboZones.Left = Me.lvPOI.Left + Me.lvPOI.Width - Me.cboZones.Width
                Me.txtSearch.Width = Me.cboZones.Left - Me.txtSearch.Left - 5
            Else
                Me.MapView.Height = (Me.Height - Me.MapView.Top) - (Me.Height - Me.ClientSize.Height)
                Me.MapView.Width = (Me.Width - Me.MapView.Left) - (Me.Width - Me.ClientSize.Width)
            End If
        Catch

        End Try
    End Sub

    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click
        NewPOI()
    End Sub

    ''' <summary>
    ''' Same as the other filter boxes, for type 6.
    ''' </summary>
    Private Sub chkT6_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkT6.CheckedChanged
        tSettings.tFilter.bT6 = Me.chkT6.Checked
        RedrawPos()
        FillPOI()
    End Sub


    ''' <summary>
    ''' Copies the shown details to the clipboard as one line, each line break replaced by " / ".
    ''' </summary>
    Private Sub InZwischenablageKopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InZwischenablageKopierenToolStripMenuItem.Click
        Try
            Clipboard.SetText(Replace(Me.lblInfoName.Text, vbCrLf, " / ") & " / " & Replace(Me.lblInfoDesc.Text, vbCrLf, " / "))
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "LoadSettings")
        End Try
    End Sub

    Private Sub lblInfoName_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblInfoName.MouseEnter
        Me.panTypes.Visible = False
    End Sub

    Private Sub lblInfoDesc_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblInfoDesc.MouseEnter
        Me.panTypes.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dHeight As Double = 0.5, dWidth As Double, rVal As Double
        Dim dTCheight As Double = 8.8
        dWidth = 1.55
        rVal = 100 / dTCheight * dWidth / 100 * dHeight
    End Sub

    ''' <summary>
    ''' Switching to indoor enables the lock menu item, since only indoor markers can be dragged,
    ''' and lists the indoor pictures. Choosing the mode already checked changes nothing.
    ''' </summary>
    Private Sub IndoorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndoorToolStripMenuItem.Click
        If IndoorToolStripMenuItem.Checked = False Then
            Me.IndoorToolStripMenuItem.Checked = True
            Me.SperrenToolStripMenuItem.Enabled = True
            tSettings.iMapMode = 1
            mFillZones()
        End If
        OutdoorToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Switching to outdoor disables the lock menu item and lists the zones from myMaps.
    ''' </summary>
    Private Sub OutdoorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutdoorToolStripMenuItem.Click
        If OutdoorToolStripMenuItem.Checked = False Then
            Me.OutdoorToolStripMenuItem.Checked = True
            Me.SperrenToolStripMenuItem.Enabled = False
            tSettings.iMapMode = 0
            mFillZones()
        End If
        IndoorToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' The import dialog gets the same note and zone objects. myMaps.Position is restored
    ''' afterwards so the current zone stays selected in it, and on accept markers and list are
    ''' rebuilt.
    ''' </summary>
    Private Sub DatenImportierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatenImportierenToolStripMenuItem.Click
        Dim lTmp As Long = 0
        Try
            lTmp = myMaps.Position
            My.Forms.frmImport.myMapNotes = myMapNotes
            My.Forms.frmImport.myMaps = myMaps
            If tSettings.lDispMode = 1 Then
                My.Forms.frmImport.TopMost = True
            Else
                My.Forms.frmImport.TopMost = False
            End If
            My.Forms.frmImport.ShowDialog()
            myMaps.Position = lTmp
            If My.Forms.frmImport.pbAccepted Then
                RedrawPos()
                FillPOI()
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "DatenImportierenToolStripMenuItem_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the notes under the same ask-before-save rule used on close.
    ''' </summary>
    Private Sub DatenSpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatenSpeichernToolStripMenuItem.Click
        If tSettings.bAskBeforeSave Then
            If MsgBox("Wollen sie Ihre Daten sichern?", MsgBoxStyle.YesNo, "Daten sichern") = MsgBoxResult.Yes Then
                SaveMapNotesData()
            End If
        Else
            SaveMapNotesData()
        End If
    End Sub

    ''' <summary>
    ''' On accept of the settings dialog, refreshes the filter boxes for new type colours, rebuilds
    ''' the markers and restores the highlight from PB(0).Tag.
    ''' </summary>
    Private Sub EinstellungenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenToolStripMenuItem1.Click
        If tSettings.lDispMode = 1 Then
            My.Forms.frmSettings.TopMost = True
        Else
            My.Forms.frmSettings.TopMost = False
        End If
        My.Forms.frmSettings.ShowDialog()
        If My.Forms.frmSettings.pbAccepted Then
            mInitFilterBox()
            RedrawPos()
            POISpot(True)
        End If
    End Sub

    ''' <summary>
    ''' Refills the zone box for the current mode. Indoor mode lists each .jpg file in the indoor
    ''' folder with its last four characters, the extension, removed. Outdoor mode lists the zone
    ''' names from myMaps in position order. Selecting index 0 then raises the selection handler,
    ''' which loads the picture.
    ''' </summary>
    Private Sub mFillZones()
        Dim I As Long = 0
        Dim sFName As String = ""
        Try
            cboZones.Items.Clear()
            If tSettings.iMapMode = 1 Then
                sFName = Dir(mIO.psIndoorPath & "*.jpg")
                ' Dir returns an empty string when no more files match, and Dir() with no
                ' arguments continues the previous search.
                Do While sFName <> "" And sFName <> Nothing
                    If Len(sFName) > 4 Then
                        cboZones.Items.Add(Strings.Left(sFName, Len(sFName) - 4))
                    End If
                    sFName = Dir()
                Loop
                If cboZones.Items.Count > 0 Then
                    cboZones.SelectedIndex = 0
                End If
            Else
                For I = 1 To myMaps.MaxCount
                    myMaps.Position = I
                    cboZones.Items.Add(myMaps.MapName)
                Next
                If cboZones.Items.Count > 0 Then
                    myMaps.Position = 1
                    cboZones.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description, "mFillZones")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the help file through mIO.RunProcess; any text it returns in sInfo is added to the
    ''' error message.
    ''' </summary>
    Private Sub InhaltToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InhaltToolStripMenuItem.Click
        Dim sInfo As String = ""
        Dim lProc As IntPtr
        Try
            mIO.RunProcess(mIO.psHelpPath, sInfo, lProc)
        Catch ex As Exception
            gErrorHandling(Err.Number, Err.Description & " / " & sInfo, "InhaltToolStripMenuItem_Click")
        End Try
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        Call My.Forms.Info.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles the marker lock and its check mark; the flag is saved to the INI file on close.
    ''' </summary>
    Private Sub SperrenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SperrenToolStripMenuItem.Click
        If SperrenToolStripMenuItem.Checked = True Then
            SperrenToolStripMenuItem.Checked = False
            bLockLabelMove = False
        Else
            SperrenToolStripMenuItem.Checked = True
            bLockLabelMove = True
        End If
    End Sub

End Class
