' The object the mouse tool (DragTool.vb:501) informs at the start of a body drag, with the held body and its
' position. Nothing else in the program uses it, so it keeps what it is given; the code shows nothing more.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public JMHEMCOCCJLEICDEHCONIIEDDAEIDJOJGIOF As New BodyDragStart
End Module

Public Class BodyDragStart
    Public BodyIndex As Integer
    Public Position As VectorMath.DVector3

    Public Sub JALCLJPAFAOOJAOILJFAIMIEBPNMDFMAMBGG(ByVal index As Integer, ByVal startPosition As VectorMath.DVector3)
        BodyIndex = index
        Position = startPosition
    End Sub
End Class
End Namespace
