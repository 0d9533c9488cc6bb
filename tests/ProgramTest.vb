''' <summary>
''' Base of the tests that run the program. Each test starts from the shipped notes and an INI file
''' that only turns off the save prompt and the backups; afterwards the program's forms are
''' closed, its files restored, and a message box that the test did not expect fails it.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly oIO As New clsIO
    ''' <summary>
    ''' Texts of the message boxes shown so far, each answered with the button psAnswer.
    ''' </summary>
    Protected ReadOnly sMessages As New List(Of String)
    Protected psAnswer As String = "OK"
    Protected oMain As frmMain
    Private ReadOnly bShippedData() As Byte
    Private ReadOnly oMessageTimer As New Timer With {.Interval = 50}

    Protected Sub New()
        bShippedData = IO.File.ReadAllBytes(oIO.psDataPath())
        IO.File.Delete(oIO.psIniPath())
        INIAccess.INIWrite(oIO.psIniPath(), "Settings", "bAskBeforeSave", "0")
        INIAccess.INIWrite(oIO.psIniPath(), "Settings", "bMakeBackup", "0")
        ' A new process starts with the shared settings empty.
        tSettings = New TYP_SETTINGS
        AddHandler oMessageTimer.Tick, AddressOf AnswerMessageBoxes
        oMessageTimer.Start()
    End Sub

    Friend ReadOnly Property Forms() As LOTROMap.My.MyProject.MyForms
        Get
            Return LOTROMap.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Shows the main form as the program's start does.
    ''' </summary>
    Protected Function StartProgram() As frmMain
        oMain = Forms.frmMain
        oMain.Show()
        Application.DoEvents()
        Return oMain
    End Function

    ''' <summary>
    ''' Closes the main form as the user does (it saves on closing) and drops the dialogs and the
    ''' shared settings, so the next StartProgram is a new start.
    ''' </summary>
    Protected Sub CloseProgram()
        If oMain IsNot Nothing AndAlso Not oMain.IsDisposed Then oMain.Close()
        Forms.frmMain = Nothing
        Forms.frmAddPOI = Nothing
        Forms.frmImport = Nothing
        Forms.frmSettings = Nothing
        Forms.Info = Nothing
        tSettings = New TYP_SETTINGS
    End Sub

    ''' <summary>
    ''' Runs oAction once frm is visible: the modal loop of a dialog runs the timer.
    ''' </summary>
    Protected Sub WhenShown(ByVal frm As Form, ByVal oAction As Action)
        WhenShown(Function() If(frm.Visible, frm, Nothing), Sub(f) oAction())
    End Sub

    ''' <summary>
    ''' Runs oAction with the first open form whose caption is sText.
    ''' </summary>
    Protected Sub WhenShown(ByVal sText As String, ByVal oAction As Action(Of Form))
        WhenShown(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible And f.Text = sText), oAction)
    End Sub

    Private Sub WhenShown(ByVal oFind As Func(Of Form), ByVal oAction As Action(Of Form))
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    Dim frm As Form = oFind()
                                    If frm IsNot Nothing Then
                                        oTimer.Stop()
                                        oAction(frm)
                                    End If
                                End Sub
        oTimer.Start()
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.GetType().Name = "MessageBoxForm" And frm.Visible Then
                sMessages.Add(Field(frm, "msgbox_text"))
                CType(Field(frm, "buttons"), Button()).First(Function(b) b IsNot Nothing AndAlso b.Text = psAnswer).PerformClick()
            End If
        Next
    End Sub

    Private Function Field(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>
    ''' Calls a control's protected On... method, as Windows Forms does on the user's input.
    ''' </summary>
    Protected Sub Raise(ByVal oControl As Control, ByVal sMethod As String, ByVal oArgs As EventArgs)
        oControl.GetType().GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {oArgs.GetType()}, Nothing).Invoke(oControl, {oArgs})
    End Sub

    ''' <summary>
    ''' The note markers on the map; PB(0), the highlight frame, has ID 0.
    ''' </summary>
    Protected Function Markers() As List(Of PictureBoxClass)
        Return oMain.pbMap.Controls.OfType(Of PictureBoxClass).Where(Function(p) p.ID > 0).ToList()
    End Function

    ''' <summary>
    ''' The marker of the listed note named sName.
    ''' </summary>
    Protected Function Marker(ByVal sName As String) As PictureBoxClass
        Dim lPos As Long = Val(Row(sName).Name)
        Return Markers().Single(Function(p) Val(p.Tag) = lPos)
    End Function

    Protected Function Row(ByVal sName As String) As ListViewItem
        Return oMain.lvPOI.Items.Cast(Of ListViewItem).Single(Function(r) r.SubItems(2).Text = sName)
    End Function

    Protected Function RowNames() As String()
        Return oMain.lvPOI.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(2).Text).ToArray()
    End Function

    ''' <summary>
    ''' The point a marker is drawn for: outdoor markers are centred on it.
    ''' </summary>
    Protected Function Centre(ByVal p As PictureBoxClass) As Point
        Return New Point(p.Left + p.Width \ 2, p.Top + p.Height \ 2)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            CloseProgram()
            Application.DoEvents()
        Finally
            oMessageTimer.Stop()
            IO.File.WriteAllBytes(oIO.psDataPath(), bShippedData)
            IO.File.Delete(oIO.psIniPath())
            For Each sFile As String In IO.Directory.GetFiles(IO.Path.GetDirectoryName(oIO.psDataPath()), "data_*.txt")
                IO.File.Delete(sFile)
            Next
        End Try
        Assert.True(sMessages.Count = 0, String.Join(vbCrLf, sMessages))
    End Sub

End Class
