''' <summary>
''' A settings dialog that loads the shared settings (tSettings) and each map type's colour
''' (tMapTypes) into its controls, lets the user edit them, and on OK writes them back to those
''' globals and to the INI file. Load copies every type colour into CopyColors and fills the combo
''' with type names. The combo and colour button edit only that copy, so cancelling leaves tMapTypes
''' unchanged. OK runs SaveSettings, then sets DialogResult. The caller reads pbAccepted afterwards.
''' </summary>
Public Class frmSettings

    Dim myIO As New clsIO     ' Input-Output clsIO.VB
    Public pbAccepted As Boolean = False
    ''' <summary>
    ''' Working copy of the type colours. Index 0 is unused, and indices 1 to UBound(tMapTypes) line
    ''' up with tMapTypes after Load has sized it.
    ''' </summary>
    Dim CopyColors() As Color


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        pbAccepted = True

        SaveSettings()
        ' The dialog is hidden, not closed, so the caller can still read pbAccepted. Ending it through
        ' DialogResult hides it too; Me.Hide left the main window without input under Mono.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub SaveSettings()
        Dim cLoop As Long
        Try
            tSettings.bLabel = chkLabels1.Checked
            ' The checkbox has the opposite meaning of bLabelBack: checked means no label
            ' background. LoadSettings reverses it the same way.
            If chkLabels2.Checked = True Then
                tSettings.bLabelBack = False
            Else
                tSettings.bLabelBack = True
            End If
            tSettings.bAskBeforeSave = chkAskBeforeSave.Checked
            tSettings.bMakeBackup = chkMakeBackup.Checked
            ' Val returns 0 for text that is not numeric, so an entry such as "abc" or "0" becomes
            ' "1" before conversion. The box then shows the value that is actually stored.
            If Val(txtSpotWidth.Text) < 1 Then
                txtSpotWidth.Text = "1"
            End If
            If Val(txtSpotHeight.Text) < 1 Then
                txtSpotHeight.Text = "1"
            End If
            tSettings.xButSize = CInt(Val(txtSpotWidth.Text))
            tSettings.yButSize = CInt(Val(txtSpotHeight.Text))
            tSettings.bBuffedPos = chkbuffed.Checked


            ' Copies each edited colour back into the global table. It also stores each colour as
            ' its ARGB integer under the key "Typ" plus the type's index.
            For cLoop = 1 To UBound(CopyColors)
                tMapTypes(cLoop).cColor = CopyColors(cLoop)
                INIAccess.INIWrite(myIO.psIniPath(), "Settings", "Typ" & CStr(cLoop), CStr(tMapTypes(cLoop).cColor.ToArgb()))
            Next
            ' Boolean settings are stored in the INI file as "1" or "0".
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "bLabel", IIf(tSettings.bLabel, "1", "0"))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "bLabelBack", IIf(tSettings.bLabelBack, "1", "0"))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "bAskBeforeSave", IIf(tSettings.bAskBeforeSave, "1", "0"))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "bMakeBackup", IIf(tSettings.bMakeBackup, "1", "0"))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "xButSize", CStr(tSettings.xButSize))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "yButSize", CStr(tSettings.yButSize))
            INIAccess.INIWrite(myIO.psIniPath(), "Settings", "bbuffedpos", IIf(tSettings.bBuffedPos, "1", "0"))

        Catch
            gErrorHandling(Err.Number, Err.Description, "SaveSettings")

        End Try
    End Sub

    Private Sub LoadSettings()

        Try
            chkLabels1.Checked = tSettings.bLabel
            chkLabels2.Checked = Not tSettings.bLabelBack
            ' This runs after chkLabels1 has been set, so the enabled state of chkLabels2 matches
            ' the loaded value.
            Call EnableLabels()

            chkAskBeforeSave.Checked = tSettings.bAskBeforeSave
            chkMakeBackup.Checked = tSettings.bMakeBackup
            txtSpotWidth.Text = CStr(tSettings.xButSize)
            txtSpotHeight.Text = CStr(tSettings.yButSize)
            chkbuffed.Checked = tSettings.bBuffedPos


        Catch
            gErrorHandling(Err.Number, Err.Description, "LoadSettings")

        End Try
    End Sub

    Private Sub EnableLabels()
        If chkLabels1.Checked Then
            chkLabels2.Enabled = True
        Else
            chkLabels2.Enabled = False
        End If
    End Sub


    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pbAccepted = False
            Dim iLoop As Long

            cboTyp.Items.Clear()
            ' The copy gets the same upper bound as tMapTypes, so the same index refers to the
            ' same type in both arrays.
            ReDim CopyColors(UBound(tMapTypes))
            For iLoop = 1 To UBound(tMapTypes)
                CopyColors(iLoop) = tMapTypes(iLoop).cColor
                Me.cboTyp.Items.Add(tMapTypes(iLoop).sName)
            Next
            If cboTyp.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which shows the first type's
                ' colour on btnColor.
                cboTyp.SelectedIndex = 0
            End If

            Call LoadSettings()

        Catch
            gErrorHandling(Err.Number, Err.Description, "frmSettings_Load")

        End Try
    End Sub


    Private Sub chkLabels1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLabels1.CheckedChanged
        'Wird die Boxen angeklickt zum DEAKTIVIEREN
        Call EnableLabels()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pbAccepted = False
        ' Nothing is written back here, because only SaveSettings copies values into tSettings and
        ' tMapTypes.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cboTyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTyp.SelectedIndexChanged
        Dim iLoop As Long
        For iLoop = 1 To UBound(tMapTypes)
            ' Types are matched by name, so if two types share a name, the first one is used. If
            ' no name matches, the button keeps its previous colour.
            If tMapTypes(iLoop).sName = cboTyp.Items.Item(cboTyp.SelectedIndex) Then
                btnColor.BackColor = CopyColors(iLoop)
                Exit For
            End If
        Next
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        Dim iLoop As Long
        Try
            ' The chosen colour goes only into CopyColors and is applied when the user presses OK.
            If ColorDialog.ShowDialog() = DialogResult.OK Then
                btnColor.BackColor = ColorDialog.Color
                For iLoop = 1 To UBound(tMapTypes)
                    If tMapTypes(iLoop).sName = cboTyp.Items.Item(cboTyp.SelectedIndex) Then
                        CopyColors(iLoop) = btnColor.BackColor
                        Exit For
                    End If
                Next
            End If

        Catch
            gErrorHandling(Err.Number, Err.Description, "btnColor_Click")

        End Try
    End Sub


End Class
