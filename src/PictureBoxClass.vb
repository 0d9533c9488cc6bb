''' <summary>
''' Extends PictureBox so that each click, double click, mouse down, mouse up and mouse move on the
''' control is raised again as an event carrying the control's own ID. One handler can then serve
''' many boxes and tell them apart. ID and FaceUp are plain stored values that the owner sets.
''' </summary>
Public Class PictureBoxClass
    Inherits PictureBox
    ''' <summary>
    ''' These parameters have no type, so listeners receive them as Object and must cast them back
    ''' to Integer or MouseEventArgs.
    ''' </summary>
    Public Event PicBoxClick(ByVal ID)
    Public Event PicBoxMouseDown(ByVal ID, ByVal e)
    Public Event PicBoxMouseUp(ByVal ID, ByVal e)
    Public Event PicBoxMouseMove(ByVal ID, ByVal e)
    Private I As Integer
    Private myE As System.Windows.Forms.MouseEventArgs
    Private F As Boolean
    ''' <summary>
    ''' Defaults to 0 until the owner sets it, so every box left unset reports the same ID.
    ''' </summary>
    Public Shadows Property ID() As Integer
        Get
            ID = I
        End Get
        Set(ByVal value As Integer)
            I = value
        End Set
    End Property

    ''' <summary>
    ''' The mouse handlers pass their own argument straight on and never write this property.
    ''' </summary>
    Public Shadows Property e() As System.Windows.Forms.MouseEventArgs
        Get
            e = myE
        End Get
        Set(ByVal MouseArgs As System.Windows.Forms.MouseEventArgs)
            myE = MouseArgs
        End Set
    End Property

    Public Shadows Property FaceUp() As Boolean
        Get
            Return F
        End Get
        Set(ByVal bFaceup As Boolean)
            F = bFaceup
        End Set

    End Property
    ''' <summary>
    ''' Click and DoubleClick both raise PicBoxClick, so listeners cannot tell the two apart.
    ''' </summary>
    Public Shadows Sub Picturebox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, Me.DoubleClick
        RaiseEvent PicBoxClick(ID)
    End Sub

    Public Shadows Sub Picturebox_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        RaiseEvent PicBoxMouseDown(ID, e)
    End Sub

    Public Shadows Sub Picturebox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        RaiseEvent PicBoxMouseUp(ID, e)
    End Sub

    Public Shadows Sub Picturebox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        RaiseEvent PicBoxMouseMove(ID, e)
    End Sub

End Class
