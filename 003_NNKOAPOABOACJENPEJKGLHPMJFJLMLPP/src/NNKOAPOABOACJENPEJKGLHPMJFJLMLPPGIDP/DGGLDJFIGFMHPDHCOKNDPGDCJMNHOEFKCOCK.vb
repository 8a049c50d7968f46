' Two small helpers for the render loop. RenderState groups camera position, frame count, mode
' flags and update timestamps, and Copy returns a member-wise clone taken while holding a lock on
' the instance. RotatingIDCounter steps an integer ID through an inclusive range set by
' SetUpperLowerBound and remembers the value before each step; its getters also lock on the
' instance.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class RenderState
    Implements ICloneable
    Public CameraPosition As TV_3DVECTOR
    Public FrameCount As Integer
    Public FrozenInMinimalMode, HighPerformanceMode, AllowRenderFromOtherThreads, UseVsync As Boolean
    Public LastRenderListUpdate As Long
    Public LastCollisionUpdate As Long

    Public ReadOnly Property Copy As RenderState
        Get
            SyncLock Me
                Return CType(_Clone(), RenderState)
            End SyncLock
        End Get
    End Property

    Private Function _Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class
Public Class RotatingIDCounter
    Private currentID, upperBoundID, lastID, lowerBoundID As Integer
    ''' <summary>
    ''' Call this before the other members, because it sets both bounds and resets the current and
    ''' last ID to LowerBound.
    ''' </summary>
    Public Sub SetUpperLowerBound(ByVal LowerBound As Integer, ByVal UpperBound As Integer)
        upperBoundID = UpperBound
        lowerBoundID = LowerBound
        currentID = LowerBound
        lastID = currentID
    End Sub
    Public Sub IncreaseRotatingID()
        ' The value is saved before stepping, so LastRotatingID always trails RotatingID by
        ' exactly one increment.
        lastID = currentID
        ' Past upperBoundID the counter restarts at the LowerBound given earlier.
        If currentID + 1 > upperBoundID Then
            currentID = lowerBoundID
        Else
            currentID = currentID + 1
        End If
    End Sub
    Public ReadOnly Property RotatingID As Integer
        Get
            SyncLock Me
                Return currentID
            End SyncLock
        End Get
    End Property
    Public ReadOnly Property LastRotatingID As Integer
        Get
            SyncLock Me
                Return lastID
            End SyncLock
        End Get
    End Property
    ''' <summary>
    ''' Returns ThisRotatingID minus the current ID, adding upperBoundID + 1 when that is negative.
    ''' For example, with bounds 0 and 9, current ID 8 and ThisRotatingID 3, the result is 3 - 8 =
    ''' -5, which becomes 5.
    ''' </summary>
    Public Function GetLastRotatingIDBasedOnThisRotatingID(ByVal ThisRotatingID As Integer) As Integer
        SyncLock Me
            Dim NewLastRotatingID As Integer
            NewLastRotatingID = ThisRotatingID - currentID
            If NewLastRotatingID < 0 Then NewLastRotatingID += (upperBoundID + 1)
            Return NewLastRotatingID
        End SyncLock
    End Function
End Class
End Namespace
