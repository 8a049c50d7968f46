Namespace UniverseSandbox
Partial Public Class Workspace
    ''' <summary>
    ''' Calculates the total kinetic energy of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetTotalKineticEnergy(Optional ByVal _Bodies() As Int32 = Nothing) As Double

        ' With no list, every index from 1 to GetBodyCount() for which Contains is true is summed,
        ' without group expansion. The return variable starts at 0, so no bodies gives 0.
        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then GetTotalKineticEnergy += Bodies(i).GetKineticEnergy()
            Next i
            Exit Function
        End If

        ' Expanding first means a group and its members, or an index listed twice, add their
        ' energy only once.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then GetTotalKineticEnergy += Bodies(i).GetKineticEnergy()
        Next i

    End Function

    ''' <summary>
    ''' Calculates the total momentum of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetTotalMomentum(Optional ByVal _Bodies() As Int32 = Nothing) As Maths.Vector3D

        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then GetTotalMomentum += Bodies(i).GetMomentum()
            Next i
            Exit Function
        End If

        ' Expanding first means each member's momentum is counted once, even when both it and its
        ' group are listed.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then GetTotalMomentum += Bodies(i).GetMomentum()
        Next i

    End Function

    ''' <summary>
    ''' Calculates the total angular momentum of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetTotalAngularMomentum(Optional ByVal _Bodies() As Int32 = Nothing) As Maths.Vector3D

        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then GetTotalAngularMomentum += Bodies(i).GetAngularMomentum()
            Next i
            Exit Function
        End If

        ' Expanding first means each member is counted once, even when both it and its group are
        ' listed.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then GetTotalAngularMomentum += Bodies(i).GetAngularMomentum()
        Next i

    End Function

    ''' <summary>
    ''' Checks whether a value is present in an array.
    ''' </summary>
    ''' <param name="_Array">The array to search.</param>
    ''' <param name="_Value">The value to look for.</param>
    Public Function IsInArray(ByVal _Array() As Int32, ByVal _Value As Int32) As Boolean

        ' An empty array has upper bound -1, so the loop does not run and False is returned.
        For i As Int32 = 0 To _Array.GetUpperBound(0)
            If _Array(i) = _Value Then Return True
        Next i

        Return False

    End Function

    ''' <summary>
    ''' Returns the bodies without duplicates, with groups replaced by their members.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies to process.</param>
    Public Function GetUniqueBodies(ByVal _Bodies() As Int32) As Array

        Dim _HasGroups As Boolean
        ' Starts as an empty array with upper bound -1. It grows by one slot per new index, so
        ' first-seen order is kept.
        Dim _Unique(-1) As Int32

        For Each i As Int32 In _Bodies
            ' Indices for which Contains is false are dropped from the result.
            If Contains(i) Then
                If Bodies(i).GetBodyType() = BodyType.Group Then
                    _HasGroups = True
                    For Each j As Int32 In Bodies(i).Members
                        If Not IsInArray(_Unique, j) Then
                            ReDim Preserve _Unique(_Unique.GetUpperBound(0) + 1)
                            _Unique(_Unique.GetUpperBound(0)) = j
                        End If
                    Next j
                ElseIf Not IsInArray(_Unique, i) Then
                    ReDim Preserve _Unique(_Unique.GetUpperBound(0) + 1)
                    _Unique(_Unique.GetUpperBound(0)) = i
                End If
            End If
        Next i

        ' Members may themselves be groups, so another pass runs until one pass finds no group.
        ' Example: group 5 holding group 7 holding 2 and 3 gives {7}, then {2, 3}.
        If _HasGroups Then Return GetUniqueBodies(_Unique)
        Return _Unique

    End Function

    ''' <summary>
    ''' Calculates the total mass of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetTotalMass(Optional ByVal _Bodies() As Int32 = Nothing) As Double

        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then GetTotalMass += Bodies(i).Mass
            Next i
            Exit Function
        End If

        ' Expanding first means each body's mass is added once, even when it is also inside a
        ' listed group.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then GetTotalMass += Bodies(i).Mass
        Next i

    End Function

    ''' <summary>
    ''' Calculates the geometric center of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetGeometricCenter(Optional ByVal _Bodies() As Int32 = Nothing) As Maths.Vector3D

        Dim _Count As Double
        Dim _Sum As Maths.Vector3D

        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then
                    _Count += 1
                    _Sum += Bodies(i).Position
                End If
            Next i
        Else
            ' This branch reads the list from index 0 onward and does not call GetUniqueBodies.
            For i As Int32 = 0 To _Bodies.GetUpperBound(0)
                If Contains(_Bodies(i)) Then
                    _Count += 1
                    _Sum += Bodies(_Bodies(i)).Position
                End If
            Next i
        End If

        ' A length not above zero, NaN from 0/0 when nothing was counted included, returns the
        ' origin instead.
        GetGeometricCenter = _Sum / _Count
        If GetGeometricCenter.GetLength > 0 Then Exit Function
        Return New Maths.Vector3D(0.0, 0.0, 0.0)

    End Function

    ''' <summary>
    ''' Multiplies the velocity of the bodies by a factor.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies to change.</param>
    ''' <param name="_Factor">The factor to multiply by.</param>
    Public Sub ScaleVelocity(ByVal _Bodies() As Int32, ByVal _Factor As Double)

        ' Expanding and removing duplicates first means a body listed twice or inside a listed
        ' group is scaled once, not by the factor squared.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then Bodies(i).Velocity *= _Factor
        Next i

    End Sub

    ''' <summary>
    ''' Sets the velocity of the bodies.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies to change.</param>
    ''' <param name="_Velocity">The new velocity.</param>
    Public Sub SetVelocity(ByVal _Bodies() As Int32, ByVal _Velocity As Maths.Vector3D)

        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then Bodies(i).Velocity = _Velocity
        Next i

    End Sub

    ''' <summary>
    ''' Adds a velocity to the velocity of the bodies.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies to change.</param>
    ''' <param name="_Velocity">The velocity to add.</param>
    Public Sub AddVelocity(ByVal _Bodies() As Int32, ByVal _Velocity As Maths.Vector3D)

        ' Expanding first means each body gets the added velocity once, even if it appears both
        ' directly and through a group.
        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then Bodies(i).Velocity += _Velocity
        Next i

    End Sub

    ''' <summary>
    ''' Calculates the center of mass of the system.
    ''' </summary>
    ''' <param name="_Bodies">The array of bodies used when making the calculation.</param>
    Public Function GetCenterOfMass(Optional ByVal _Bodies() As Int32 = Nothing) As Maths.Vector3D

        Dim _Mass As Double
        Dim _CM As Maths.Vector3D

        If _Bodies Is Nothing Then
            For i As Int32 = 1 To GetBodyCount()
                If Contains(i) Then
                    _Mass += Bodies(i).Mass
                    _CM += Bodies(i).Position * Bodies(i).Mass
                End If
            Next i
            ' A mass-weighted mean. Example: masses 1 and 3 at x = 0 and x = 4 give x = 12 / 4 =
            ' 3. Zero total mass leaves no length above zero, so the origin is returned.
            GetCenterOfMass = _CM / _Mass
            If GetCenterOfMass.GetLength > 0 Then Exit Function
            Return New Maths.Vector3D(0.0, 0.0, 0.0)
        End If

        _Bodies = GetUniqueBodies(_Bodies)

        For Each i As Int32 In _Bodies
            If Contains(i) Then
                _Mass += Bodies(i).Mass
                _CM += Bodies(i).Position * Bodies(i).Mass
            End If
        Next i

        GetCenterOfMass = _CM / _Mass
        If GetCenterOfMass.GetLength > 0 Then Exit Function
        Return New Maths.Vector3D(0.0, 0.0, 0.0)

    End Function
End Class
End Namespace
