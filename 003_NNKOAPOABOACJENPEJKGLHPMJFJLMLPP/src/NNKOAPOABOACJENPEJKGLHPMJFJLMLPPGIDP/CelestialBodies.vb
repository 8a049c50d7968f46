' Holds a body's simulation state in a BodyData record and exposes it through properties, some of
' which have side effects. Changing mass marks the scenario modified and flags gravity for
' recalculation, as do changing the radius and unfreezing. The distance helpers look up the focus
' body and the orbited body through frmMain's shared lists. The scaling methods push a scale to
' the body's mesh by ID. UpdateForceCache keeps a small timestamped record of forces per source
' body.
Imports System.Math

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Class CelestialBodies

    Private m_Frozen As Boolean
    ''' <summary>
    ''' Set by the Mass, Radius and Frozen setters whenever a change can alter this body's gravity.
    ''' </summary>
    Private _CalculateGravity As Boolean
    Private m_Data As BodyData
    ''' <summary>
    ''' ForceCache slots are used from index 1 to this bound, so index 0 never holds an entry.
    ''' </summary>
    Private Const MaxCachedForces As Integer = 15

    Public Property RotationSpeed() As Double
        Get
            Return m_Data.RotationSpeed
        End Get
        Set(ByVal Value As Double)
            ' A nonzero speed keeps its stored direction, and the new value is multiplied by it.
            ' For example, current -3 and Value 5 stores -5, while Value -5 stores 5.
            If m_Data.RotationSpeed <> 0 Then
                m_Data.RotationSpeed = Value * Sign(m_Data.RotationSpeed)
                ModifiedRotation()
            Else
                m_Data.RotationSpeed = Value
                ModifiedRotation()
            End If
        End Set
    End Property
    Public Property OriginalMass() As Double
        Get
            Return m_Data.OriginalMass
        End Get
        Set(ByVal Value As Double)
            m_Data.OriginalMass = Value
        End Set
    End Property
    Public Function DistanceFromFocus() As Double
        Return CelestialMechanix.GetDistance(m_Data.Position, frmMain.FocusBody.CurrentPosition)
    End Function
    ''' <summary>
    ''' Returns the gap between the two surfaces, with stars and black holes counted as radius zero.
    ''' A centre distance of 100, a parent radius of 10 and an own radius of 2 gives 88. Overlapping
    ''' bodies give a negative result.
    ''' </summary>
    Public Function DistanceToParentSurface() As Double
        Dim parentRadius As Double
        ' When this flag is set, the existence check is skipped and the parent's radius stays 0.
        If Not AppStrings.Current.GetFlag(1516) Then
            If Not frmMain.Simulation.BodyExists(m_Data.OrbitsBody) Then Return 0
            If frmMain.ComponentsList(m_Data.OrbitsBody).BodyType = BodyTypes.Star Or frmMain.ComponentsList(m_Data.OrbitsBody).BodyType = BodyTypes.Blackhole Then
                parentRadius = 0
            Else
                parentRadius = frmMain.ComponentsList(m_Data.OrbitsBody).Radius
            End If
        End If
        Dim ownRadius As Double
        If m_Data.BodyType = BodyTypes.Star Or m_Data.BodyType = BodyTypes.Blackhole Then
            ownRadius = 0
        Else
            ownRadius = m_Data.Radius
        End If
        Return CelestialMechanix.GetDistance(m_Data.Position, frmMain.ComponentsList(m_Data.OrbitsBody).CurrentPosition) - parentRadius - ownRadius
    End Function
    ''' <summary>
    ''' Stars are shown at a thousandth of their radius, so 696000 displays as 696.
    ''' </summary>
    Public ReadOnly Property DisplayRadius() As Double
        Get
            If m_Data.BodyType = BodyTypes.Star Then
                Return Radius / 1000
            End If
            Return Radius
        End Get
    End Property
    Public Function ScaleForType(ByVal value As Double) As Double
        If m_Data.BodyType = BodyTypes.Star Then
            Return value / 1000
        End If
        Return value
    End Function

    ''' <summary>
    ''' Applies the value as the mesh scale, not as a mass. Stars get the thousandth scale and are
    ''' raised to min when min is positive. For example, value 500 with min 1 gives 0.5, which is
    ''' clamped to 1. LastScale records the scale actually applied.
    ''' </summary>
    Public Sub SetNewMass(ByVal value As Single, Optional ByVal min As Single = 0)
        If m_Data.BodyType = BodyTypes.Star Then
            Dim scaled As Single = CSng(ScaleForType(value))
            If min > 0 AndAlso scaled < min Then scaled = min
            frmMain.MeshList(m_Data.ID).SetScale(scaled, scaled, scaled)
            m_Data.LastScale = scaled
        Else
            frmMain.MeshList(m_Data.ID).SetScale(value, value, value)
            m_Data.LastScale = value
        End If
    End Sub
    ''' <summary>
    ''' Unlike SetNewMass, this leaves LastScale unchanged.
    ''' </summary>
    Public Sub SetNewScale(ByVal scale As Single)
        Dim fscale As Single = scale
        frmMain.MeshList(m_Data.ID).SetScale(fscale, fscale, fscale)
    End Sub
    ''' <summary>
    ''' With the flag off, returns -1 if the body's entry is recent. If the entry is stale, it
    ''' returns the previous force and stores the new one. A new body returns 0. With the flag on,
    ''' the slot at CacheIndex is overwritten without any search.
    ''' </summary>
    Public Function UpdateForceCache(ByVal bodyID As Integer, ByVal force As Double) As Double
        Dim i As Integer
        Dim oldForce As Double
        If AppStrings.Current.GetFlag(1520) Then
            If m_Data.CacheIndex > MaxCachedForces Then m_Data.CacheIndex = 1
        Else
            If Double.IsNaN(force) Then
                frmMain.ErrorLog.Add(AppStrings.Current.GetString(120580), Nothing)
                force = 0
            End If
            ' If no entry matches, i ends one past the upper bound.
            For i = 1 To m_Data.ForceCache.GetUpperBound(0)
                If m_Data.ForceCache(i).BodyID = bodyID Then Exit For
            Next
            If i <= m_Data.ForceCache.GetUpperBound(0) Then
                ' Stale means older than 2.1 clock intervals. With an interval of 10, an entry at
                ' time 70 checked at 95 is 25 old, which exceeds 21, so it is replaced.
                If frmMain.Clock.CurrentTime - m_Data.ForceCache(i).Time > frmMain.Clock.Interval * 2.1 Then
                    oldForce = m_Data.ForceCache(i).Force
                    m_Data.ForceCache(i).Force = force
                    m_Data.ForceCache(i).Time = frmMain.Clock.CurrentTime
                    Return oldForce
                End If
                Return -1
            End If
            ' The array grows one slot at a time up to 15 entries. After that, new bodies
            ' overwrite slots round-robin, starting again from 1.
            If i <= MaxCachedForces Then
                ReDim Preserve m_Data.ForceCache(i)
                m_Data.CacheIndex = i
            Else
                m_Data.CacheIndex += 1
                If m_Data.CacheIndex > MaxCachedForces Then m_Data.CacheIndex = 1
            End If
        End If
        m_Data.ForceCache(m_Data.CacheIndex).BodyID = bodyID
        m_Data.ForceCache(m_Data.CacheIndex).Force = force
        m_Data.ForceCache(m_Data.CacheIndex).Time = frmMain.Clock.CurrentTime
        Return 0
    End Function
    Public Property Mass() As Double
        Get
            Return m_Data.Mass
        End Get
        Set(ByVal Value As Double)
            ' Assigning an equal mass triggers no modification flag or recalculation.
            If Value <> m_Data.Mass Then
                m_Data.Mass = Value
                frmMain.CurrentScenario.IsModified = True
                _CalculateGravity = True
                ModifiedMass()
            End If
        End Set
    End Property
    Public ReadOnly Property Gravity() As Double
        Get
            ' Computes surface gravity as G·M/r². A zero radius produces an infinite or NaN Double
            ' rather than an exception.
            Return frmMain.Simulation.G * m_Data.Mass / Pow(m_Data.Radius, 2)
        End Get
    End Property
    Public ReadOnly Property Density() As Double
        Get
            Return frmMain.GetDensity(m_Data.Mass, m_Data.Radius)
        End Get
    End Property
    Public Property Radius() As Double
        Get
            Return m_Data.Radius
        End Get
        Set(ByVal Value As Double)
            m_Data.Radius = Value
            _CalculateGravity = True
        End Set
    End Property
    Public Property IsVisible() As Boolean
        Get
            Return m_Data.Visible
        End Get
        Set(ByVal Value As Boolean)
            m_Data.Visible = Value
        End Set
    End Property
    Public Property Frozen() As Boolean
        Get
            Return m_Frozen
        End Get
        Set(ByVal Value As Boolean)
            m_Frozen = Value
            ' Only unfreezing requests a gravity recalculation. Freezing does not.
            If Not Value Then
                _CalculateGravity = True
            End If
        End Set
    End Property
    Public Property DiscoveredBy() As String
        Get
            Return m_Data.DiscoveredBy
        End Get
        Set(ByVal Value As String)
            m_Data.DiscoveredBy = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return m_Data.Description
        End Get
        Set(ByVal Value As String)
            m_Data.Description = Value
        End Set
    End Property
    Public Property ImagePath() As String
        Get
            Return m_Data.ImagePath
        End Get
        Set(ByVal Value As String)
            m_Data.ImagePath = Value
        End Set
    End Property
    Public Property TexturePath() As String
        Get
            Return m_Data.TexturePath
        End Get
        Set(ByVal Value As String)
            m_Data.TexturePath = Value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return m_Data.Notes
        End Get
        Set(ByVal Value As String)
            m_Data.Notes = Value
        End Set
    End Property
    Public ReadOnly Property Temperature() As Single
        Get
            Return frmMain.Simulation.CalculateTemperature(m_Data.Radius)
        End Get
    End Property
End Class
End Namespace
