' Maps lower-cased names to numeric type ids and applies them to simulation bodies, and recentres
' the system on a chosen body and derives orbital periods. ResolveType is the shared step:
' RegisterType and RefreshBodyTypes both turn a name into a type id through it before handing the
' result on. Type ids come from Globals.LookupId, where 0 means no match, so each lookup chain
' tries further names until one gives a non-zero id. Body state lives in Globals.Bodies, indexed
' from 1 through Globals.BodyCount().
Namespace Simulation
Partial Public Class Simulator
    ''' <summary>
    ''' Returns 0 for any name outside the five known cases. Within a case, candidate names are
    ''' tried in order, and the first non-zero id wins.
    ''' </summary>
    Public Function ResolveType(ByVal a As String) As Integer
        Dim typeId As Integer
        Dim name As String
        ' When IsSkipped(1776) is True, the Select is bypassed and typeId keeps its default of 0,
        ' so only the fallback lookup below runs.
        If Not Protection.Guard.IsSkipped(1776) Then
            typeId = 0
            name = a.ToLower()

            Select Case name
                Case Protection.Guard.GetString(122942)
                    typeId = Globals.LookupId(Protection.Guard.GetString(122958))
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(122976))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(122986))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123008))
                    End If
                    Return typeId
                ' This case has no Return. If all four lookups give 0, it drops out of the Select
                ' into the fallback lookup below.
                Case Protection.Guard.GetString(123022)
                    typeId = Globals.LookupId(Protection.Guard.GetString(123038))
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123058))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123076))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123090))
                    End If
                Case Protection.Guard.GetString(123126)
                    typeId = Globals.LookupId(Protection.Guard.GetString(123144))
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123162))
                    End If
                    Return typeId
                Case Protection.Guard.GetString(123180)
                    typeId = Globals.LookupId(Protection.Guard.GetString(123198))
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123212))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123232))
                    End If
                    If typeId = 0 Then
                        typeId = Globals.LookupId(Protection.Guard.GetString(123248))
                    End If
                    Return typeId
                Case Protection.Guard.GetString(123256)
                    typeId = Globals.LookupId(Protection.Guard.GetString(123270))
                    Return typeId
                Case Else
                    Return 0
            End Select
        End If
        ' Reached only when IsSkipped(1776) is True or through the case above that does not
        ' return.
        If typeId = 0 Then
            typeId = Globals.LookupId(Protection.Guard.GetString(123108))
        End If
        Return typeId
    End Function
    Public Sub RegisterType(ByVal a As String)
        ' An empty name does nothing. The base id comes from the name itself, while the type id
        ' comes from ResolveType's candidate chain.
        If a = "" Then Return
        a = a.ToLower()
        Dim baseId As Integer = Globals.LookupId(a)
        Dim typeId As Integer = ResolveType(a)
        ApplyType(baseId, typeId)
    End Sub
    Public Sub RefreshBodyTypes()
        ' The scan runs only when IsSkipped(1780) returns True.
        If Protection.Guard.IsSkipped(1780) Then

            For i As Integer = 1 To Globals.BodyCount()

                ' Names are lower-cased so the match ignores case. Each body is checked against
                ' four names, and at most one branch runs per body.
                Dim str As String = Globals.Bodies(i).Name.ToLower()

                If str = Protection.Guard.GetString(123282) Then
                    Dim typeId As Integer = ResolveType(Protection.Guard.GetString(123298))
                    AssignType(i, typeId)
                    ' After the body's type is assigned, a fixed console command runs with False
                    ' as its second argument.
                    Globals.ScriptConsole.RunCommand(Protection.Guard.GetString(123314), False)

                ElseIf str = Protection.Guard.GetString(123346) Then
                    Dim typeId As Integer = ResolveType(Protection.Guard.GetString(123362))
                    AssignType(i, typeId)
                    Globals.ScriptConsole.RunCommand(Protection.Guard.GetString(123378), False)

                ElseIf str = Protection.Guard.GetString(123410) Then
                    Dim typeId As Integer = ResolveType(Protection.Guard.GetString(123428))
                    AssignType(i, typeId)
                    Globals.ScriptConsole.RunCommand(Protection.Guard.GetString(123446), False)

                ElseIf str = Protection.Guard.GetString(123480) Then
                    Dim typeId As Integer = ResolveType(Protection.Guard.GetString(123498))
                    AssignType(i, typeId)
                    Globals.ScriptConsole.RunCommand(Protection.Guard.GetString(123516), False)
                End If

            Next
        End If

    End Sub
    Public Sub UpdateOrbitalPeriod(ByVal a As Integer)
        ' Both the body and its parent must exist. Otherwise OrbitalPeriod is left unchanged.
        If Globals.BodyManager.Exists(a) AndAlso Globals.BodyManager.Exists(Globals.Bodies(a).ParentIndex) Then
            Dim parentIndex As Integer = Globals.Bodies(a).ParentIndex
            Dim distance As Double = MathUtil.Distance(Globals.Bodies(a).Position, Globals.Bodies(Globals.Bodies(a).ParentIndex).Position)
            Dim circumference As Double = distance * 2.0 * 3.141592653589793
            ' Period is a circle's circumference divided by speed. For example, distance 10 and
            ' speed 2 give 62.83 / 2 ≈ 31.42. A zero speed makes this Double division give
            ' Infinity, or NaN when the distance is also 0, instead of raising an error.
            Dim period As Double = circumference / Globals.Bodies(a).Speed
            Globals.Bodies(a).OrbitalPeriod = period
        End If
    End Sub
    Public Sub CenterOnBody(ByVal a As Integer)
        If Protection.Guard.IsSkipped(1784) Then Return
        If Globals.BodyManager.Exists(a) Then
            ' Each other existing body is shifted by the target's position and velocity. For
            ' example, target (5,0,0) and body (7,1,0) give (2,1,0).
            For i As Integer = 1 To Globals.BodyCount()
                If Globals.BodyManager.Exists(i) And i <> a Then
                    Globals.Bodies(i).Position -= Globals.Bodies(a).Position
                    Globals.Bodies(i).Velocity -= Globals.Bodies(a).Velocity
                End If
            Next

            ' The target is zeroed only after the loop, because the loop reads its position and
            ' velocity. Zeroing it first would leave the other bodies unshifted.
            Globals.Bodies(a).Position = New MathUtil.Vector3D(0.0, 0.0, 0.0)
            Globals.Bodies(a).Velocity = New MathUtil.Vector3D(0.0, 0.0, 0.0)
        Else
            Globals.ScriptConsole.WriteError(Protection.Guard.GetString(123550), Nothing)
        End If
    End Sub
    Public Sub ResetSlots()
        ' Each of the nine marker slots is set to the same value, -99.
        Globals.Markers.Slot1 = -99
        Globals.Markers.Slot2 = -99
        Globals.Markers.Slot3 = -99
        Globals.Markers.Slot4 = -99
        Globals.Markers.Slot5 = -99
        Globals.Markers.Slot6 = -99
        Globals.Markers.Slot7 = -99
        Globals.Markers.Slot8 = -99
        Globals.Markers.Slot9 = -99
    End Sub
End Class
End Namespace
