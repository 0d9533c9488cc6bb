''' <summary>
''' Extends the standard label with an integer ID and a FaceUp flag, both held only in private
''' fields. Both Click and DoubleClick re-raise as LabelClick carrying the ID, so one handler can
''' tell which label was hit.
''' </summary>
Public Class LabelClass : Inherits System.Windows.Forms.Label

    Private I As Integer
    Private F As Boolean

    Public Event LabelClick(ByVal ID As Object)

    Public Property ID() As Integer
        Get
            ID = I
        End Get
        Set(ByVal ID As Integer)
            I = ID
        End Set
    End Property

    Public Property FaceUp() As Boolean
        Get
            FaceUp = F
        End Get
        Set(ByVal FaceUp As Boolean)
            F = FaceUp
        End Set
    End Property

    Public Sub Label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, Me.Click

        RaiseEvent LabelClick(ID)

    End Sub
End Class
