Namespace SimulationJournal
''' <summary>
''' Data information class for storing simulation information.
''' </summary>
<System.Xml.Serialization.XmlRoot("trails")> _
Public Class JournalData
    ''' <summary>
    ''' Gets or sets the array of group data information.
    ''' </summary>
    ''' <value>The array of group data information objects.</value>
    <System.Xml.Serialization.XmlElement("group")> _
    Public Property Groups() As TrailGroup()
        Get
            ' Starts empty so that the getter returns Nothing, not an empty array, when no body
            ' qualifies.
            Dim result As TrailGroup() = {}

            Try
                For i As Integer = 1 To Sim.BodyCount()
                    ' Uses And, so IsActive is evaluated even when HasTrail is false.
                    If (Sim.Bodies(i).HasTrail And Sim.Bodies(i).IsActive()) Then
                        ' The empty array has an upper bound of -1, so each match grows it by one
                        ' element (-1 → 0 gives length 1, 0 → 1 gives length 2).
                        ReDim Preserve result(result.GetUpperBound(0) + 1)
                        MsgBox(StringTable.Store.GetText(129940))
                    End If
                Next
            Catch ex As Exception
                ' Any exception in the loop is reported here, and whatever was built before it is
                ' still returned.
                Sim.ErrorLog.Report(StringTable.Store.GetText(129960), ex)
            End Try

            If result.Length > 0 Then
                Return result
            End If

            Return Nothing
        End Get
        Set(ByVal value As TrailGroup())
            ' Value must not be Nothing. ReDim without Preserve replaces Bodies with one slot more
            ' than the group count, so index 0 stays unused (3 groups: upper bound 2, Bodies
            ' indices 0 to 3).
            ReDim Sim.Bodies(value.GetUpperBound(0) + 1)

            For i As Integer = 0 To value.GetUpperBound(0)
                ' Group i maps to body i + 1 because bodies are indexed from 1.
                Sim.Bodies(i + 1).ClearTrail()
            Next
        End Set
    End Property

End Class
''' <summary>
''' Handles the saving and playing of a simulation.
''' </summary>
Public Class JournalHandler
    ''' <summary>
    ''' Gets or sets the trail container.
    ''' </summary>
    ''' <value>The <see cref="TrailContainer"/> object that contains the trail information.</value>
    Public Container As TrailContainer

    ''' <summary>
    ''' Gets or sets a value indicating whether this <see cref="JournalHandler"/> is halted.
    ''' </summary>
    ''' <value><c>true</c> if halted; otherwise, <c>false</c>.</value>
    Private _halted As Boolean
    ''' <summary>
    ''' Gets or sets a value indicating whether this <see cref="T:JournalHandler"/> is paused.
    ''' </summary>
    ''' <value><c>true</c> if paused; otherwise, <c>false</c>.</value>
    Public Paused As Boolean

    ''' <summary>
    ''' Backing field for the current playback speed.
    ''' </summary>
    Private _currentPlaybackSpeed As Integer

    ''' <summary>
    ''' Gets or sets the playback speed.
    ''' </summary>
    ''' <value>The playback speed.</value>
    Public Property PlaybackSpeed() As Integer
        Get
            Return _playbackSpeed
        End Get
        Set(ByVal value As Integer)
            _playbackSpeed = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for the playback speed.
    ''' </summary>
    Private _playbackSpeed As Integer
    ''' <summary>
    ''' Gets or sets the current playback speed.
    ''' </summary>
    ''' <value>The current playback speed.</value>
    Public Property CurrentPlaybackSpeed() As Integer
        Get
            Return _currentPlaybackSpeed
        End Get
        Set(ByVal value As Integer)
            _currentPlaybackSpeed = value
            ' While not reversed, the current speed also becomes the effective speed. In reverse,
            ' _playbackSpeed is left to AdjustPlaybackSpeed.
            If Not PlaybackReverse Then
                _playbackSpeed = _currentPlaybackSpeed
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether [playback reverse].
    ''' </summary>
    ''' <value><c>true</c> if [playback reverse]; otherwise, <c>false</c>.</value>
    Private _playbackReverse As Boolean
    ''' <summary>
    ''' Gets or sets a value indicating whether [playback reverse].
    ''' </summary>
    ''' <value><c>true</c> if [playback reverse]; otherwise, <c>false</c>.</value>
    Public Property PlaybackReverse() As Boolean
        Get
            Return _playbackReverse
        End Get
        Set(ByVal value As Boolean)
            _playbackReverse = value
            If Not value Then
                ' The current speed is saved before it is overwritten, so turning reverse back on
                ' restores it. _savedSpeed is 0 until reverse has been switched off once.
                _savedSpeed = _currentPlaybackSpeed
                _currentPlaybackSpeed = _playbackSpeed
            Else
                _currentPlaybackSpeed = _savedSpeed
            End If
        End Set
    End Property


    Private _savedSpeed As Integer

    ''' <summary>
    ''' Backing field for NextID UID generator
    ''' </summary>
    Private _lastId As ULong
    ''' <summary>
    ''' Gets the next identifier.
    ''' </summary>
    ''' <value>The next UID identifier.</value>
    Private ReadOnly Property NextId() As ULong
        Get
            If _lastId > ULong.MaxValue Then
                Throw New System.ArgumentOutOfRangeException(StringTable.Store.GetText(130342), New Exception())
            End If

            ' Increments before returning, so the first identifier is 1.
            _lastId += 1
            Return _lastId
        End Get
    End Property


    'Data Container

    ''' <summary>
    ''' Contains all objects marked for trailing data collection.
    ''' </summary>
    Public TrailObjects As Dictionary(Of ULong, TrailGroup)


    Public Sub New()
        Container = New TrailContainer
        _lastId = 0
        TrailObjects = New Dictionary(Of ULong, TrailGroup)
    End Sub

    ''' <summary>
    ''' Adjusts the playback speed to the frame rate.
    ''' </summary>
    ''' <param name="frameRate">The current frame rate.</param>
    Public Sub AdjustPlaybackSpeed(ByVal frameRate As Single)
        If StringTable.Store.GetFlag(2104) Then
            ' Static locals are initialised only on the first call and keep their value between
            ' calls.
            Static lastChange As Double = Sim.Timer.GetTime()

            ' Adjusts only in reverse while playback runs, and at most once per 0.12 timer units
            ' since the last change.
            If _playbackReverse And Sim.Playback.IsRunning AndAlso Sim.Timer.Elapsed(lastChange) > 0.12 Then
                ' Below 30 fps the speed steps by -1 and above 60 fps by +1. Between the two
                ' nothing changes and lastChange is not reset.
                If frameRate < 30.0F Then
                    _playbackSpeed = Sim.StepWithin(_playbackSpeed, -1, _currentPlaybackSpeed, 2000)
                    lastChange = Sim.Timer.GetTime()
                End If
                If frameRate > 60.0F Then
                    _playbackSpeed = Sim.StepWithin(_playbackSpeed, 1, _currentPlaybackSpeed, 2000)
                    lastChange = Sim.Timer.GetTime()
                End If
                ' After stepping, the effective speed is raised back to at least the current
                ' speed.
                If _currentPlaybackSpeed > _playbackSpeed Then
                    _playbackSpeed = _currentPlaybackSpeed
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets all objects and toggles the paused state.
    ''' </summary>
    Public Sub TogglePause()
        ' Groups are reset on both pause and resume.
        ResetAll()
        Paused = Not Paused
    End Sub

    ''' <summary>
    ''' Initializes this instance.
    ''' </summary>
    Public Sub Initialize()
        ' Starts paused, so Advance does nothing until TogglePause.
        Paused = True
        Container.SetDuration(5.0F)
    End Sub

    ''' <summary>
    ''' Loops through each trailing object while not paused.
    ''' </summary>
    Public Sub Advance()
        If Paused = False Then
            For Each obj As TrailGroup In TrailObjects.Values
                obj.Advance()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sets the default starting point for a simulation on all trailing objects.
    ''' </summary>
    Public Sub SetStartPoint()
        For Each obj As TrailGroup In TrailObjects.Values
            obj.Begin()
        Next

        ' Marks the start point as set, so Collect does not set it again until the container holds
        ' data.
        _halted = True
    End Sub

    ''' <summary>
    ''' Resets all the objects in the trail collection.
    ''' </summary>
    Public Sub ResetAll()
        For Each obj As TrailGroup In TrailObjects.Values
            obj.Reset()
        Next
    End Sub

    ''' <summary>
    ''' Call this to force a change.
    ''' </summary>
    Public Sub ForceChange()
        For Each obj As TrailGroup In TrailObjects.Values
            obj.Refresh()
        Next

        ' Objects are indexed from 1, and unused slots are skipped.
        For k As Integer = 1 To Sim.ObjectCount()
            If Sim.ObjectSlots.IsUsed(k) Then
                Sim.Objects(k).ForceUpdate()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds an object.
    ''' </summary>
    ''' <returns>The new trailing object.</returns>
    Public Function AddObject() As TrailGroup
        ' NextId never repeats within this handler, so Add does not hit a duplicate key. The group
        ' is stored before Attach runs.
        Dim obj As New TrailGroup(Me.NextId(), Container)
        TrailObjects.Add(obj.GetUid(), obj)
        obj.Attach()

        Return obj
    End Function

    ''' <summary>
    ''' Removes the object from the trailing collection.
    ''' </summary>
    ''' <param name="obj">The object to be removed.</param>
    Public Sub RemoveObject(ByVal obj As TrailGroup)
        If obj IsNot Nothing Then
            If TrailObjects.ContainsKey(obj.GetUid()) Then
                TrailObjects.Remove(obj.GetUid())
            End If
            ' Detach runs even when the group was not in the collection.
            obj.Detach()
        End If
    End Sub

    ''' <summary>
    ''' Clears this instance.
    ''' </summary>
    Public Sub Clear()
        ' Every group is detached before the dictionary is cleared. Clearing inside the loop would
        ' break the enumeration.
        For Each obj As TrailGroup In TrailObjects.Values
            obj.Detach()
        Next

        TrailObjects.Clear()
    End Sub

    ''' <summary>
    ''' Goes through each object in the trail collection and collects their data.
    ''' </summary>
    Public Sub Collect()
        If StringTable.Store.GetFlag(2108) Then
            Exit Sub
        End If

        Container.Collect()

        ' A start point is set only while the container is empty and not already halted. Once data
        ' arrives, _halted is cleared, so a later empty container triggers a new start point.
        If (Container.HasData() = False) And (_halted = False) Then
            Sim.World.JournalHandler.SetStartPoint()
        End If

        If Container.HasData() Then
            _halted = False
        End If

        For Each obj As TrailGroup In TrailObjects.Values
            ' Only visible, trailing groups record points.
            If obj.IsVisible() AndAlso obj.IsTrailing() Then
                obj.Collect()
            End If
        Next

        'Color Focus Fade
        '============================================================================
        If Sim.FocusFade.IsActive() Then
            For Each obj As TrailGroup In TrailObjects.Values
                ' While focus fade is active, every group is set to opaque white on each Collect
                ' call.
                obj.SetColor(New MTV3D65.TV_COLOR(1.0F, 1.0F, 1.0F, 1.0F))
            Next
        End If
    End Sub

End Class


<System.Serializable()> _
Public Class TrailPoint
    ''' <summary>
    ''' Gets or sets the position.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="pos")> _
    Private _position As MathUtil.Vector3D

    ''' <summary>
    ''' Backing field for current index.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Private _currentIndex As Integer
    ''' <summary>
    ''' Graphing property X.
    ''' </summary>
    Private _graphX As Double
    ''' <summary>
    ''' Graphing property Y.
    ''' </summary>
    Private _graphY As Double

    ''' <summary>
    ''' Gets or sets time.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Private _time As Single
    ''' <summary>
    ''' Gets or sets position in the searchable container.
    ''' </summary>
    ''' <value>The current index.</value>
    Private _searchIndex As Integer
    ''' <summary>
    ''' Gets or sets color.
    ''' </summary>
    ''' <value>The color.</value>
    <System.Xml.Serialization.XmlElement(ElementName:="color")> _
    Private _color As MTV3D65.TV_COLOR

    <System.Xml.Serialization.XmlIgnore()> _
    Private _alpha As Single

End Class

End Namespace
