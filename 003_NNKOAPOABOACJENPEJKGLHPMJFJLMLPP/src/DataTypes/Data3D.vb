Namespace DataTypes

    <Serializable()> _
    Public Module Data3D

        ''' <summary>
        ''' Converts a TV_3DVECTOR to a three dimensional point
        ''' </summary>
        ''' <param name="v">TV_3DVECTOR</param>
        ''' <returns>3dPoint</returns>
        ''' <remarks></remarks>
        Public Function ToPoint3D(ByVal v As MTV3D65.TV_3DVECTOR) As Point3D
            ' Single to Double widening is exact, so no precision is lost here.
            Dim p As Point3D
            p.X = v.x
            p.Y = v.y
            p.Z = v.z
            Return p
        End Function

        ''' <summary>
        ''' Calc distance between two points
        ''' </summary>
        ''' <returns>double: absolute distance</returns>
        ''' <remarks>pythagoras theorem</remarks>
        Public Function PointDistance(ByVal p1 As Point3D, ByVal p2 As Point3D) As Double
            Return Math.Sqrt((p1.X - p2.X) * (p1.X - p2.X) + _
                   (p1.Y - p2.Y) * (p1.Y - p2.Y) + _
                   (p1.Z - p2.Z) * (p1.Z - p2.Z))
        End Function

        ''' <summary>
        ''' Calc distance between two points in the X-Z plane, ignoring Y
        ''' </summary>
        ''' <returns>double: absolute distance</returns>
        ''' <remarks></remarks>
        Public Function PlanarDistance(ByVal p1 As Point3D, ByVal p2 As Point3D) As Double
            ' Y is ignored entirely. (0,5,0) to (3,0,4) gives 5.
            Return Math.Sqrt((p1.X - p2.X) * (p1.X - p2.X) + _
                   (p1.Z - p2.Z) * (p1.Z - p2.Z))
        End Function

        ''' <summary>
        ''' The time rates of a position and velocity pair, as used by the RK4 step in Integrate.
        ''' </summary>
        Public Structure Derivative
            ''' <summary>
            ''' velocity (change of position)
            ''' </summary>
            ''' <remarks></remarks>
            Public Velocity As Point3D
            ''' <summary>
            ''' acceleration (change of velocity)
            ''' </summary>
            ''' <remarks></remarks>
            Public Acceleration As Point3D

            ''' <summary>
            ''' Shifts the state (a, b) along the earlier derivative o by time t and returns the
            ''' rates there. The new velocity is the shifted velocity itself, and the acceleration
            ''' comes from Force at time e + t.
            ''' </summary>
            Public Function Evaluate(ByVal a As Point3D, ByVal b As Point3D, ByVal e As Double, ByVal t As Double, ByVal o As Derivative) As Derivative
                Dim ret2 As Derivative
                Dim ap As Point3D = a + o.Velocity * t
                Dim bp As Point3D = b + o.Acceleration * t

                ret2.Velocity = bp
                ret2.Acceleration = Force(ap, bp, e + t)

                Return ret2
            End Function

            ''' <summary>
            ''' Damped spring pulling toward the origin. For r = (1,0,0) and v = (0,2,0) the result
            ''' is (-10,-2,0).
            ''' </summary>
            Private Function Force(ByVal r As Point3D, ByVal v As Point3D, ByVal t As Double) As Point3D
                ' return force being exerted on an object 'r' with velocity 'v' at a given time 't'...
                Return -10 * r - 1 * v
            End Function

            ''' <summary>
            ''' Lets dive into this http://www.theparticlesystemapi.com/docs/Force.html#Gravity
            ''' </summary>
            ''' <param name="r"></param>
            ''' <param name="v"></param>
            ''' <param name="t"></param>
            ''' <param name="h"></param>
            ''' <remarks></remarks>
            Public Sub Integrate(ByRef r As Point3D, ByRef v As Point3D, ByVal t As Double, ByVal h As Double)
                '  From the RK4 article, t1 = t0 + (1/2)*h.
                '  So h/2 = (t1 - t0)/2. Also, t1 - t0 = dt.
                Dim ret3 As Derivative, ret4 As Derivative, ret5 As Derivative, ret6 As Derivative
                Dim dr As Point3D, dv As Point3D
                Dim initial As New Derivative

                ' The RK4 step runs only when this call returns True; otherwise r and v are left
                ' exactly as passed in.
                If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1508) Then
                    ' The initial derivative is all zeros, so the first sample is taken at the
                    ' unshifted state. With h = 0.1 the four samples sit at offsets 0, 0.05, 0.05
                    ' and 0.1.
                    ret3 = Evaluate(r, v, t, 0, initial)
                    ret4 = Evaluate(r, v, t, h * 1 / 2, ret3)
                    ret5 = Evaluate(r, v, t, h * 1 / 2, ret4)
                    ret6 = Evaluate(r, v, t, h, ret5)

                    '  dr = (d1 + 2d2 + 2d3 + d4)/6
                    dr = (1 / 6) * (ret3.Velocity + 2 * (ret4.Velocity + ret5.Velocity) + ret6.Velocity)
                    ' Classic RK4 weights 1, 2, 2, 1 over 6 give the two middle samples twice the
                    ' say of the end samples.
                    dv = (1 / 6) * (ret3.Acceleration + 2 * (ret4.Acceleration + ret5.Acceleration) + ret6.Acceleration)

                    ' r and v are ByRef, so the caller's position and velocity are advanced in
                    ' place by one step of length h.
                    r = r + (dr * h)
                    v = v + (dv * h)
                End If
            End Sub

        End Structure

        ''' <summary>
        ''' Quaternion stored as an axis and an angle
        ''' </summary>
        ''' <remarks></remarks>
        Public Structure Quaternion

#Region "IJQ Class Public Variables"
            ''' <summary>
            ''' Axis X compontent
            ''' </summary>
            ''' <remarks></remarks>
            Public AxisX As Double
            ''' <summary>
            ''' Axis Y compontent
            ''' </summary>
            ''' <remarks></remarks>
            Public AxisY As Double
            ''' <summary>
            ''' Axis Z compontent
            ''' </summary>
            ''' <remarks></remarks>
            Public AxisZ As Double
            ''' <summary>
            ''' angle of rotation about the axis
            ''' </summary>
            ''' <remarks>in radians</remarks>
            Public Angle As Double
#End Region ' IJQ Class Public Variables

#Region "IJQ Class Public Methods"
            ''' <summary>
            ''' Construct from an axis and an angle
            ''' </summary>
            ''' <param name="q">axis</param>
            ''' <param name="a">angle</param>
            ''' <remarks></remarks>
            Public Sub New(ByVal q As MTV3D65.TV_3DVECTOR, ByVal a As Double)
                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Me.AxisX = q.x
                Me.AxisY = q.y
                Me.AxisZ = q.z
                Me.Angle = a
            End Sub

            Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal a As Double)
                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Me.AxisX = x
                Me.AxisY = y
                Me.AxisZ = z
                Me.Angle = a
            End Sub

            Public Shared Function Zero() As Quaternion
                Return New Quaternion(0, 0, 0, 0)
            End Function

            ''' <summary>
            ''' Comparison is exact on all four doubles. The same rotation stored with a different
            ''' axis scale or a 2*pi offset compares unequal.
            ''' </summary>
            Public Shared Operator =(ByVal a As Quaternion, ByVal b As Quaternion) As Boolean
                If (a.AxisX = b.AxisX And _
                a.AxisY = b.AxisY And _
                a.AxisZ = b.AxisZ And _
                a.Angle = b.Angle) Then
                    Return True
                End If
                Return False
            End Operator
            ''' <summary>
            ''' Must stay the exact negation of =; change both together.
            ''' </summary>
            Public Shared Operator <>(ByVal a As Quaternion, ByVal b As Quaternion) As Boolean
                If (a.AxisX = b.AxisX And _
                a.AxisY = b.AxisY And _
                a.AxisZ = b.AxisZ And _
                a.Angle = b.Angle) Then
                    Return False
                End If
                Return True
            End Operator

            ''' <summary>
            ''' When the check below returns True, the constructor leaves before any assignment, so
            ''' all four fields stay at their default of 0.
            ''' </summary>
            Public Sub New(ByVal Q As MTV3D65.TV_3DQUATERNION)
                ' convert a TV_3DQUATERNION to an axis and an angle
                If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1512) Then
                    Return
                End If

                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Dim sa As Double
                ' Math.Acos and the square root below return NaN when w is above 1, so such input
                ' is normalized first.
                If (Q.w > 1.0) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVQuaternionNormalize(Q, Q)
                End If
                ' w = cos(angle/2). For w = 0.7071 the angle is about pi/2.
                Angle = 2.0 * Math.Acos(Q.w)
                ' sa = sin(angle/2), the length of the vector part of a unit quaternion.
                sa = Math.Sqrt(1 - Q.w * Q.w)
                ' Near a zero angle sa is close to 0, and dividing by it would blow the axis up.
                ' The vector part is kept unscaled instead.
                If (sa < 0.001) Then
                    AxisX = Q.x
                    AxisY = Q.y
                    AxisZ = Q.z
                Else
                    AxisX = Q.x / sa
                    AxisY = Q.y / sa
                    AxisZ = Q.z / sa
                End If
                Angle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(Angle)
            End Sub

            ''' <summary>
            ''' Constructor taking a rotation matrix
            ''' </summary>
            ''' <param name="mat">ItMatrix</param>
            ''' <remarks>this is unfinished code from DX9.0 SDK</remarks>
            Public Sub New(ByVal mat As MTV3D65.TV_3DMATRIX)
                If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1516) Then
                    Return
                End If

                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Dim EPSILON As Double = 0.01
                Dim EPSILON2 As Double = 0.1
                Dim rotationAngle, s, x, y, z, xx, yy, zz, xy, xz, yz As Double
                ' A rotation matrix that is symmetric within EPSILON can only be a turn of 0 or of
                ' pi, where the general formula below has no usable axis.
                If ((Math.Abs(mat.m12 - mat.m21) < EPSILON) AndAlso (Math.Abs(mat.m13 - mat.m31) < EPSILON) AndAlso (Math.Abs(mat.m23 - mat.m32) < EPSILON)) Then
                    ' Off-diagonal sums near zero and a trace near 3 mean the identity. The angle
                    ' is 0, so any axis will do and (1,0,0) is picked.
                    If ((Math.Abs(mat.m12 + mat.m21) < EPSILON2) AndAlso (Math.Abs(mat.m13 + mat.m31) < EPSILON2) AndAlso (Math.Abs(mat.m23 + mat.m32) < EPSILON2) AndAlso (Math.Abs(mat.m11 + mat.m22 + mat.m33 - 3.0F) < EPSILON2)) Then
                        Me.Axis = New Point3D(1, 0, 0)
                        Me.Angle = 0
                        Return
                    End If
                    rotationAngle = Math.PI
                    ' For a half turn m11 = 2x*x - 1, so xx holds x squared. yy and zz work the
                    ' same way.
                    xx = (mat.m11 + 1) / 2.0
                    yy = (mat.m22 + 1) / 2.0
                    zz = (mat.m33 + 1) / 2.0
                    ' For a half turn m12 + m21 = 4xy, so xy holds x*y. xz and yz follow the same
                    ' rule.
                    xy = (mat.m12 + mat.m21) / 4.0
                    xz = (mat.m13 + mat.m31) / 4.0
                    yz = (mat.m23 + mat.m32) / 4.0
                    ' Dividing by the largest of the three components keeps the other two from
                    ' being computed from a tiny denominator.
                    If ((xx > yy) AndAlso (xx > zz)) Then
                        ' Even the largest square is near zero here, so a fixed axis of length
                        ' about 1 is used instead of dividing by almost nothing.
                        If (xx < EPSILON) Then
                            x = 0
                            y = 0.7071
                            z = 0.7071
                        Else
                            x = Math.Sqrt(xx)
                            y = xy / x
                            z = xz / x
                        End If
                    ElseIf (yy > zz) Then
                        If (yy < EPSILON) Then
                            x = 0.7071
                            y = 0
                            z = 0.7071
                        Else
                            y = Math.Sqrt(yy)
                            x = xy / y
                            z = yz / y
                        End If
                    Else
                        If (zz < EPSILON) Then
                            x = 0.7071
                            y = 0.7071
                            z = 0
                        Else
                            z = Math.Sqrt(zz)
                            x = xz / z
                            y = yz / z
                        End If
                    End If
                    Me.Axis = New Point3D(x, y, z)
                    Me.Angle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(rotationAngle)
                    Return
                End If
                ' s is the length of the antisymmetric part, 2*sin(angle). Dividing by it below
                ' leaves a unit axis.
                s = Math.Sqrt(CType((((mat.m32 - mat.m23) * (mat.m32 - mat.m23)) + ((mat.m13 - mat.m31) * (mat.m13 - mat.m31)) + ((mat.m21 - mat.m12) * (mat.m21 - mat.m12))), Double))
                ' This avoids a divide by zero. The axis is then the raw difference vector rather
                ' than a unit vector.
                If (Math.Abs(s) < 0.001) Then
                    s = 1
                End If
                ' The trace equals 1 + 2*cos(angle). A trace of 1 gives acos(0) = pi/2.
                rotationAngle = Math.Acos(CType((((mat.m11 + mat.m22) + mat.m33 - 1) / 2), Double))
                x = (mat.m32 - mat.m23) / s
                y = (mat.m13 - mat.m31) / s
                z = (mat.m21 - mat.m12) / s
                Me.Axis = New Point3D(x, y, z)
                Dim TNorm As Point3D
                TNorm = Axis.MakeUnitVector
                Me.Angle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(rotationAngle)
            End Sub

#End Region ' IJQ Class Public Methods

#Region "IJQ Class Properties"
            ''' <summary>
            ''' The axis of the quaternion
            ''' </summary>
            ''' <value>3dPoint </value>
            ''' <returns>	</returns>
            ''' <remarks></remarks>
            Public Property Axis() As Point3D
                Get
                    ' Returns a new value on each call, so components can only be changed by
                    ' assigning a whole Point3D to Axis.
                    Return New Point3D(AxisX, AxisY, AxisZ)
                End Get
                Set(ByVal value As Point3D)
                    Me.AxisX = value.X
                    Me.AxisY = value.Y
                    Me.AxisZ = value.Z
                End Set
            End Property

            ''' <summary>
            ''' Returns a matrix representing this quaternion
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property RotationMatrix() As MTV3D65.TV_3DMATRIX
                Get
                    Dim Q As MTV3D65.TV_3DMATRIX
                    ' Angle is narrowed to Single here, so it keeps only about 7 significant
                    ' digits in the matrix.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationAxis(Q, Me.Axis.ToTV3DVECTOR, CSng(Angle))
                    Return Q
                End Get
            End Property

#End Region ' IJQ Class Properties
        End Structure

        ''' <summary>
        ''' Structure that encapsulates one three dimensional value
        ''' </summary>
        ''' <remarks></remarks>
        Public Structure Point3D
#Region "IJ Public Variables"
            Public X As Double
            Public Y As Double
            Public Z As Double
#End Region ' IJ Class Public Variables

#Region "IJ Class Public Methods"

            Public Sub New(ByVal v As MTV3D65.TV_3DVECTOR)
                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Me.X = v.x
                Me.Y = v.y
                Me.Z = v.z
            End Sub

            Public Sub New(ByVal xValue As Double, ByVal yValue As Double, ByVal zValue As Double)
                FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
                Me.X = xValue
                Me.Y = yValue
                Me.Z = zValue
            End Sub

            ''' <summary>
            ''' Returns a point representing 0,0,0
            ''' This is used predominately for matrix calculations
            ''' </summary>
            ''' <returns>	IJ3dPoint </returns>
            ''' <remarks>this was called identity initially but everyone uses 'identity' automatically with baggage that has nothing to do with calculations</remarks>
            Public Shared Function Zero() As Point3D
                Return New Point3D(0, 0, 0)
            End Function

            ''' <summary>
            ''' Length of a point
            ''' </summary>
            ''' <returns>Double</returns>
            ''' <remarks></remarks>
            Public Function Length() As Double
                Dim T As Double
                T = (X * X + Y * Y + Z * Z)
                Return Math.Sqrt(T)
            End Function

            ''' <summary>
            ''' Interpolate between point a & b
            ''' </summary>
            ''' <param name="t">	double </param>
            ''' <param name="a">	3dPoint </param>
            ''' <param name="b">	3dPoint </param>
            ''' <returns>3dPoint </returns>
            ''' <remarks>Creates a new point interpolated between two given points using a single double.</remarks>
            Public Shared Function Interpolate(ByVal t As Double, ByVal a As Point3D, _
                ByVal b As Point3D) As Point3D

                Dim c As New Point3D
                ' t = 0 gives a and t = 1 gives b. Values outside 0..1 extrapolate: a = (0,0,0), b
                ' = (10,0,0), t = 0.25 gives (2.5,0,0).
                c.X = (b.X - a.X) * t + a.X
                c.Y = (b.Y - a.Y) * t + a.Y
                c.Z = (b.Z - a.Z) * t + a.Z
                Return c
            End Function

            ''' <summary>
            ''' Multiplication with the square of a double operand
            ''' </summary>
            ''' <param name="t">	Double Scalar</param>
            ''' <returns>	3dPoint </returns>
            ''' <remarks>Returns the client point multiplied twice by a double constant.</remarks>
            Public Function ScaleSquared(ByVal t As Double) As Point3D
                ' Scales each component by t squared. t = 3 turns (1,2,0) into (9,18,0).
                Return New Point3D((Me.X * t) * t, (Me.Y * t) * t, (Me.Z * t) * t)
            End Function

            ''' <summary>
            ''' Scalar multiplication with a double operand
            ''' </summary>
            ''' <param name="t">	Double Scalar</param>
            ''' <returns>	3dPoint </returns>
            ''' <remarks>Returns the scalar multiplication of the client point and a double constant.</remarks>
            Public Function Scale(ByVal t As Double) As Point3D
                Return New Point3D(Me.X * t, Me.Y * t, Me.Z * t)
            End Function

            ''' <summary>
            ''' Calc the Dot product
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function Dot(ByVal p As Point3D) As Double
                Return Me.X * p.X + _
                    Me.Y * p.Y + _
                    Me.Z * p.Z
            End Function

            ''' <summary>
            ''' Calc the angle between this vector and another in radians
            ''' </summary>
            ''' <returns>double: angle in radians</returns>
            ''' <remarks>simple acos of dot product of two vectors</remarks>
            Public Function AngleTo(ByVal p As Point3D) As Double

                ' Holds the product of the two lengths, which is 0 when either vector is zero.
                Dim lenproductinverse As Double = Me.Length * p.Length

                ' shortcircuit and return 0 because the vector is either 0,0,0 or so small it is negligible and divide by zero will result in INFINITY&BEYOND
                If (lenproductinverse = 0.0 Or [Double].IsNaN(lenproductinverse)) Then
                    Return 0
                End If

                ' clamp the value because rounding errors can put this slightly outside the range -1 <= n <= 1 which then causes acos to assplode               
                Dim DotByProducts As Double = Dot(p) / lenproductinverse
                If DotByProducts < -1 Then
                    DotByProducts = -1
                End If
                If DotByProducts > 1 Then
                    DotByProducts = 1
                End If

                Return Math.Acos(DotByProducts)
            End Function

            ''' <summary>
            ''' Calc distance between two points
            ''' </summary>
            ''' <returns>double: absolute distance</returns>
            ''' <remarks>pythagoras theorem</remarks>
            Public Shared Function Distance(ByVal p1 As Point3D, ByVal p2 As Point3D) As Double
                Return Math.Sqrt((p1.X - p2.X) * (p1.X - p2.X) + _
                       (p1.Y - p2.Y) * (p1.Y - p2.Y) + _
                       (p1.Z - p2.Z) * (p1.Z - p2.Z))
            End Function

            ''' <summary>
            ''' Calc distance between two TV_3DVECTORs
            ''' </summary>
            ''' <returns>double: absolute distance</returns>
            ''' <remarks>pythagoras theorem</remarks>
            Public Shared Function Distance(ByVal p1 As MTV3D65.TV_3DVECTOR, ByVal p2 As MTV3D65.TV_3DVECTOR) As Double
                Return Math.Sqrt((p1.x - p2.x) * (p1.x - p2.x) + _
                       (p1.y - p2.y) * (p1.y - p2.y) + _
                       (p1.z - p2.z) * (p1.z - p2.z))
            End Function
#End Region ' IJ class public methods

#Region "IJ Class Operators"

            Public Shared Operator +(ByVal a As Point3D, ByVal b As Point3D) As Point3D
                Return New Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
            End Operator
            Public Shared Operator -(ByVal a As Point3D, ByVal b As Point3D) As Point3D
                Return New Point3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
            End Operator
            Public Shared Operator -(ByVal a As Point3D) As Point3D
                Dim b As New Point3D(-a.X, -a.Y, -a.Z)
                Return b
            End Operator
            Public Shared Operator *(ByVal a As Point3D, ByVal b As Double) As Point3D
                Return New Point3D(a.X * b, a.Y * b, a.Z * b)
            End Operator
            Public Shared Operator *(ByVal a As Double, ByVal b As Point3D) As Point3D
                Return New Point3D(b.X * a, b.Y * a, b.Z * a)
            End Operator
            ''' <summary>
            ''' Multiplies component by component; it is neither a dot nor a cross product.
            ''' (1,2,3)*(4,5,6) = (4,10,18).
            ''' </summary>
            Public Shared Operator *(ByVal a As Point3D, ByVal b As Point3D) As Point3D
                Return New Point3D(a.X * b.X, a.Y * b.Y, a.Z * b.Z)
            End Operator
            ''' <summary>
            ''' Double division does not throw. Dividing by 0 yields infinities, or NaN for a zero
            ''' component.
            ''' </summary>
            Public Shared Operator /(ByVal a As Point3D, ByVal b As Double) As Point3D
                Return New Point3D(a.X / b, a.Y / b, a.Z / b)
            End Operator
            ''' <summary>
            ''' Exact comparison, so results that differ only by rounding compare unequal. A NaN
            ''' component makes = False and &lt;&gt; True.
            ''' </summary>
            Public Shared Operator =(ByVal a As Point3D, ByVal b As Point3D) As Boolean
                If a.X = b.X And a.Y = b.Y And a.Z = b.Z Then
                    Return True
                End If
                Return False
            End Operator
            Public Shared Operator <>(ByVal a As Point3D, ByVal b As Point3D) As Boolean
                If a.X = b.X And a.Y = b.Y And a.Z = b.Z Then
                    Return False
                End If
                Return True
            End Operator
#End Region ' IJ Class Operators

#Region "IJ Class Conversions"

            Public Function ToTV3DVECTOR() As MTV3D65.TV_3DVECTOR
                Dim V As MTV3D65.TV_3DVECTOR
                ' Double is narrowed to Single. Large coordinates lose detail: 100000001 becomes
                ' 100000000, and values beyond the Single range become infinity.
                V.x = CSng(X)
                V.y = CSng(Y)
                V.z = CSng(Z)
                Return V
            End Function

            ''' <summary>
            ''' Writes into Me. Called on a copy, such as a value read from a property, the change
            ''' is lost with the copy.
            ''' </summary>
            Public Sub FromTV3DVECTOR(ByVal V As MTV3D65.TV_3DVECTOR)
                Me.X = V.x
                Me.Y = V.y
                Me.Z = V.z
            End Sub

            Function ToTVUnitVector() As MTV3D65.TV_3DVECTOR
                Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me)
            End Function

            Function MakeUnitVector() As Point3D
                Dim T As Double
                T = Math.Sqrt(Me.X * Me.X + Me.Y * Me.Y + Me.Z * Me.Z)
                ' A zero vector comes back as zero instead of NaN, so the result is not always of
                ' unit length.
                If T = 0.0 Then
                    Return New Point3D(0, 0, 0)
                End If
                Return New Point3D(Me.X / T, Me.Y / T, Me.Z / T)
            End Function

#End Region ' IJ Class Conversions
        End Structure

        Public Structure RotationAxis
            ''' <summary>
            ''' determines the actual axis of rotation
            ''' </summary>
            ''' <remarks></remarks>
            Public Axis As Point3D
            ''' <summary>
            ''' direction of rotation about this Axis
            ''' </summary>
            ''' <remarks></remarks>
            Public Direction As Point3D
        End Structure

    End Module
End Namespace
