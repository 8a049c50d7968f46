' Holds a three-component double vector with a separate change vector, and keeps a flag saying
' whether that change is nonzero; Value is another name for Current.
Namespace Astrophysics
'================================================================================

<System.ComponentModel.DefaultProperty("Value")>
Public Class ChangingVector
    Private Structure VectorState
        ''' <summary>
        ''' Only the Delta setter recomputes this flag, so it matches Delta only while every write
        ''' to Delta goes through that property.
        ''' </summary>
        Dim HasDelta As Boolean
        Dim Current As DVector3
        Dim Delta As DVector3
    End Structure

    Private m_State As VectorState

    Public Sub New()

        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    Public Property Current As DVector3

        Get
            Return m_State.Current
        End Get
        Set(ByVal a As DVector3)
            m_State.Current = a
        End Set
    End Property


    Public Property Delta As DVector3

        Get
            Return m_State.Delta
        End Get
        Set(ByVal a As DVector3)
            m_State.Delta = a
            ' Any nonzero component sets the flag: (0, 0, -2) gives True, while (0, 0, 0) gives
            ' False.
            If m_State.Delta.X <> 0.0# Or m_State.Delta.Y <> 0.0# Or m_State.Delta.Z <> 0.0# Then
                m_State.HasDelta = True
            Else
                m_State.HasDelta = False
            End If
        End Set
    End Property


    Public Property Value As DVector3

        Get
            Return Current
        End Get
        Set(ByVal a As DVector3)
            ' This has the same effect as setting Current, and it leaves Delta and HasDelta
            ' unchanged.
            m_State.Current = a
        End Set
    End Property


End Class
'================================================================================
End Namespace ' Astrophysics
