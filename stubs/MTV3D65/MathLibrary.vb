' Stand-in for the TrueVision3D 6.5 library (MTV3D65): vector, matrix, quaternion and plane maths, written from the program's calls.
' Conventions follow Direct3D: left-handed, row vectors (v * M), angles in the unit chosen by TVEngine.SetAngleSystem.
Namespace MTV3D65

    Friend Module M3
        Friend Degrees As Boolean = True

        Friend Function Rad(ByVal a As Single) As Double
            Return If(Degrees, a * Math.PI / 180.0, a)
        End Function

        Friend Function FromRad(ByVal r As Double) As Single
            Return CSng(If(Degrees, r * 180.0 / Math.PI, r))
        End Function

        Friend Function Vec(ByVal x As Double, ByVal y As Double, ByVal z As Double) As TV_3DVECTOR
            Return New TV_3DVECTOR(CSng(x), CSng(y), CSng(z))
        End Function

        Friend Function Dot(ByVal a As TV_3DVECTOR, ByVal b As TV_3DVECTOR) As Single
            Return a.x * b.x + a.y * b.y + a.z * b.z
        End Function

        Friend Function Cross(ByVal a As TV_3DVECTOR, ByVal b As TV_3DVECTOR) As TV_3DVECTOR
            Return Vec(a.y * b.z - a.z * b.y, a.z * b.x - a.x * b.z, a.x * b.y - a.y * b.x)
        End Function

        Friend Function Norm(ByVal a As TV_3DVECTOR) As TV_3DVECTOR
            Dim l As Double = Math.Sqrt(Dot(a, a))
            If l = 0 Then Return a
            Return Vec(a.x / l, a.y / l, a.z / l)
        End Function

        Friend Function Ident() As TV_3DMATRIX
            Dim m As New TV_3DMATRIX
            m.m11 = 1 : m.m22 = 1 : m.m33 = 1 : m.m44 = 1
            Return m
        End Function

        Friend Function ToArr(ByVal m As TV_3DMATRIX) As Single()
            Return {m.m11, m.m12, m.m13, m.m14, m.m21, m.m22, m.m23, m.m24, m.m31, m.m32, m.m33, m.m34, m.m41, m.m42, m.m43, m.m44}
        End Function

        Friend Function FromArr(ByVal a() As Single) As TV_3DMATRIX
            Dim m As TV_3DMATRIX
            m.m11 = a(0) : m.m12 = a(1) : m.m13 = a(2) : m.m14 = a(3)
            m.m21 = a(4) : m.m22 = a(5) : m.m23 = a(6) : m.m24 = a(7)
            m.m31 = a(8) : m.m32 = a(9) : m.m33 = a(10) : m.m34 = a(11)
            m.m41 = a(12) : m.m42 = a(13) : m.m43 = a(14) : m.m44 = a(15)
            Return m
        End Function

        Friend Function Mul(ByVal ma As TV_3DMATRIX, ByVal mb As TV_3DMATRIX) As TV_3DMATRIX
            Dim a = ToArr(ma), b = ToArr(mb), r(15) As Single
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    Dim s As Single = 0
                    For k As Integer = 0 To 3
                        s += a(i * 4 + k) * b(k * 4 + j)
                    Next
                    r(i * 4 + j) = s
                Next
            Next
            Return FromArr(r)
        End Function

        ' General 4x4 inverse by Gauss-Jordan elimination; returns the input unchanged when singular.
        Friend Function Inv(ByVal m As TV_3DMATRIX, ByRef det As Single) As TV_3DMATRIX
            Dim a = ToArr(m), r = ToArr(Ident())
            Dim d As Double = 1
            For c As Integer = 0 To 3
                Dim p As Integer = c
                For i As Integer = c + 1 To 3
                    If Math.Abs(a(i * 4 + c)) > Math.Abs(a(p * 4 + c)) Then p = i
                Next
                If a(p * 4 + c) = 0 Then det = 0 : Return m
                If p <> c Then
                    d = -d
                    For j As Integer = 0 To 3
                        Dim t = a(c * 4 + j) : a(c * 4 + j) = a(p * 4 + j) : a(p * 4 + j) = t
                        t = r(c * 4 + j) : r(c * 4 + j) = r(p * 4 + j) : r(p * 4 + j) = t
                    Next
                End If
                Dim pv As Single = a(c * 4 + c)
                d *= pv
                For j As Integer = 0 To 3
                    a(c * 4 + j) /= pv : r(c * 4 + j) /= pv
                Next
                For i As Integer = 0 To 3
                    If i <> c Then
                        Dim f As Single = a(i * 4 + c)
                        For j As Integer = 0 To 3
                            a(i * 4 + j) -= f * a(c * 4 + j) : r(i * 4 + j) -= f * r(c * 4 + j)
                        Next
                    End If
                Next
            Next
            det = CSng(d)
            Return FromArr(r)
        End Function

        Friend Function Xf(ByVal v As TV_3DVECTOR, ByVal m As TV_3DMATRIX) As TV_3DVECTOR
            Dim w As Single = v.x * m.m14 + v.y * m.m24 + v.z * m.m34 + m.m44
            If w = 0 Then w = 1
            Return Vec((v.x * m.m11 + v.y * m.m21 + v.z * m.m31 + m.m41) / w, (v.x * m.m12 + v.y * m.m22 + v.z * m.m32 + m.m42) / w, (v.x * m.m13 + v.y * m.m23 + v.z * m.m33 + m.m43) / w)
        End Function

        Friend Function RotAxis(ByVal axis As TV_3DVECTOR, ByVal r As Double) As TV_3DMATRIX
            Dim n = Norm(axis), c = Math.Cos(r), s = Math.Sin(r), t = 1 - c
            Dim m = Ident()
            m.m11 = CSng(t * n.x * n.x + c) : m.m12 = CSng(t * n.x * n.y + s * n.z) : m.m13 = CSng(t * n.x * n.z - s * n.y)
            m.m21 = CSng(t * n.x * n.y - s * n.z) : m.m22 = CSng(t * n.y * n.y + c) : m.m23 = CSng(t * n.y * n.z + s * n.x)
            m.m31 = CSng(t * n.x * n.z + s * n.y) : m.m32 = CSng(t * n.y * n.z - s * n.x) : m.m33 = CSng(t * n.z * n.z + c)
            Return m
        End Function

        ' Yaw about Y, pitch about X, roll about Z, applied roll first: M = Rz * Rx * Ry.
        Friend Function YawPitchRoll(ByVal yaw As Double, ByVal pitch As Double, ByVal roll As Double) As TV_3DMATRIX
            Return Mul(Mul(RotAxis(Vec(0, 0, 1), roll), RotAxis(Vec(1, 0, 0), pitch)), RotAxis(Vec(0, 1, 0), yaw))
        End Function

        ' Angles (x = pitch, y = yaw, z = roll) in engine units, inverse of YawPitchRoll.
        Friend Function Euler(ByVal m As TV_3DMATRIX) As TV_3DVECTOR
            Dim sp As Double = Math.Max(-1.0, Math.Min(1.0, -m.m32))
            Dim pitch = Math.Asin(sp), yaw As Double, roll As Double
            If Math.Abs(sp) < 0.99999 Then
                yaw = Math.Atan2(m.m31, m.m33) : roll = Math.Atan2(m.m12, m.m22)
            Else
                yaw = Math.Atan2(-m.m13, m.m11) : roll = 0
            End If
            Return New TV_3DVECTOR(FromRad(pitch), FromRad(yaw), FromRad(roll))
        End Function

        Friend Function QuatToMat(ByVal q As TV_3DQUATERNION) As TV_3DMATRIX
            Dim m = Ident()
            m.m11 = 1 - 2 * (q.y * q.y + q.z * q.z) : m.m12 = 2 * (q.x * q.y + q.z * q.w) : m.m13 = 2 * (q.x * q.z - q.y * q.w)
            m.m21 = 2 * (q.x * q.y - q.z * q.w) : m.m22 = 1 - 2 * (q.x * q.x + q.z * q.z) : m.m23 = 2 * (q.y * q.z + q.x * q.w)
            m.m31 = 2 * (q.x * q.z + q.y * q.w) : m.m32 = 2 * (q.y * q.z - q.x * q.w) : m.m33 = 1 - 2 * (q.x * q.x + q.y * q.y)
            Return m
        End Function

        Friend Function MatToQuat(ByVal m As TV_3DMATRIX) As TV_3DQUATERNION
            Dim q As TV_3DQUATERNION, t As Double = m.m11 + m.m22 + m.m33, s As Double
            If t > 0 Then
                s = Math.Sqrt(t + 1) * 2
                q.w = CSng(s / 4) : q.x = CSng((m.m23 - m.m32) / s) : q.y = CSng((m.m31 - m.m13) / s) : q.z = CSng((m.m12 - m.m21) / s)
            ElseIf m.m11 > m.m22 AndAlso m.m11 > m.m33 Then
                s = Math.Sqrt(1 + m.m11 - m.m22 - m.m33) * 2
                q.x = CSng(s / 4) : q.w = CSng((m.m23 - m.m32) / s) : q.y = CSng((m.m12 + m.m21) / s) : q.z = CSng((m.m31 + m.m13) / s)
            ElseIf m.m22 > m.m33 Then
                s = Math.Sqrt(1 + m.m22 - m.m11 - m.m33) * 2
                q.y = CSng(s / 4) : q.w = CSng((m.m31 - m.m13) / s) : q.x = CSng((m.m12 + m.m21) / s) : q.z = CSng((m.m23 + m.m32) / s)
            Else
                s = Math.Sqrt(1 + m.m33 - m.m11 - m.m22) * 2
                q.z = CSng(s / 4) : q.w = CSng((m.m12 - m.m21) / s) : q.x = CSng((m.m31 + m.m13) / s) : q.y = CSng((m.m23 + m.m32) / s)
            End If
            Return q
        End Function

        ' Rotation part of m (rows normalised to drop scale) with the translation cleared.
        Friend Function RotOnly(ByVal m As TV_3DMATRIX) As TV_3DMATRIX
            Dim x = Norm(Vec(m.m11, m.m12, m.m13)), y = Norm(Vec(m.m21, m.m22, m.m23)), z = Norm(Vec(m.m31, m.m32, m.m33))
            Return Basis(x, y, z, New TV_3DVECTOR)
        End Function

        Friend Function Basis(ByVal x As TV_3DVECTOR, ByVal y As TV_3DVECTOR, ByVal z As TV_3DVECTOR, ByVal p As TV_3DVECTOR) As TV_3DMATRIX
            Dim m As TV_3DMATRIX
            m.m11 = x.x : m.m12 = x.y : m.m13 = x.z
            m.m21 = y.x : m.m22 = y.y : m.m23 = y.z
            m.m31 = z.x : m.m32 = z.y : m.m33 = z.z
            m.m41 = p.x : m.m42 = p.y : m.m43 = p.z : m.m44 = 1
            Return m
        End Function

        ' Orientation whose Z (look) axis points along dir, Y kept near world up.
        Friend Function LookRot(ByVal dir As TV_3DVECTOR) As TV_3DMATRIX
            Dim z = Norm(dir), up = Vec(0, 1, 0)
            If Math.Abs(Dot(z, up)) > 0.9999 Then up = Vec(0, 0, 1)
            Dim x = Norm(Cross(up, z))
            Return Basis(x, Cross(z, x), z, New TV_3DVECTOR)
        End Function
    End Module

    Public Class TVMathLibrary

        Public Sub TVVec3Add(ByRef vOut As TV_3DVECTOR, ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR)
            vOut = v1 + v2
        End Sub

        Public Sub TVVec3Subtract(ByRef vOut As TV_3DVECTOR, ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR)
            vOut = v1 - v2
        End Sub

        Public Sub TVVec3Scale(ByRef vOut As TV_3DVECTOR, ByVal v As TV_3DVECTOR, ByVal s As Single)
            vOut = v * s
        End Sub

        Public Sub TVVec3Cross(ByRef vOut As TV_3DVECTOR, ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR)
            vOut = Cross(v1, v2)
        End Sub

        Public Sub TVVec3Normalize(ByRef vOut As TV_3DVECTOR, ByVal v As TV_3DVECTOR)
            vOut = Norm(v)
        End Sub

        Public Function TVVec3Dot(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As Single
            Return Dot(v1, v2)
        End Function

        Public Function VDotProduct(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As Single
            Return Dot(v1, v2)
        End Function

        Public Function TVVec3Distance(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As Single
            Dim d = v1 - v2
            Return CSng(Math.Sqrt(Dot(d, d)))
        End Function

        Public Function GetDistanceVec3D(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As Single
            Return TVVec3Distance(v1, v2)
        End Function

        Public Function GetDistance2D(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As Single
            Return CSng(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2))
        End Function

        Public Function VCompare(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As Boolean
            Return v1.x = v2.x AndAlso v1.y = v2.y AndAlso v1.z = v2.z
        End Function

        Public Function Deg2Rad(ByVal fDegrees As Single) As Single
            Return CSng(fDegrees * Math.PI / 180.0)
        End Function

        ' Heading of the (x, z) direction about the Y axis, matching TVMatrixRotationY.
        Public Function Direction2Ang(ByVal fX As Single, ByVal fZ As Single) As Single
            Return FromRad(Math.Atan2(fX, fZ))
        End Function

        Public Function MoveAroundPoint(ByVal vCenter As TV_3DVECTOR, ByVal fRadius As Single, ByVal fAngleH As Single, ByVal fAngleV As Single) As TV_3DVECTOR
            Dim h = Rad(fAngleH), vv = Rad(fAngleV)
            Return vCenter + Vec(fRadius * Math.Cos(vv) * Math.Cos(h), fRadius * Math.Sin(vv), fRadius * Math.Cos(vv) * Math.Sin(h))
        End Function

        Public Sub TVVec3TransformCoord(ByRef vOut As TV_3DVECTOR, ByVal v As TV_3DVECTOR, ByVal m As TV_3DMATRIX)
            vOut = Xf(v, m)
        End Sub

        Public Sub TVMatrixIdentity(ByRef mOut As TV_3DMATRIX)
            mOut = Ident()
        End Sub

        Public Sub TVMatrixMultiply(ByRef mOut As TV_3DMATRIX, ByVal m1 As TV_3DMATRIX, ByVal m2 As TV_3DMATRIX)
            mOut = Mul(m1, m2)
        End Sub

        Public Sub TVMatrixInverse(ByRef mOut As TV_3DMATRIX, ByRef fDeterminant As Single, ByVal m As TV_3DMATRIX)
            mOut = Inv(m, fDeterminant)
        End Sub

        Public Sub TVMatrixTranslation(ByRef mOut As TV_3DMATRIX, ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mOut = Ident() : mOut.m41 = x : mOut.m42 = y : mOut.m43 = z
        End Sub

        Public Sub TVMatrixScaling(ByRef mOut As TV_3DMATRIX, ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mOut = Ident() : mOut.m11 = x : mOut.m22 = y : mOut.m33 = z
        End Sub

        Public Sub TVMatrixRotationX(ByRef mOut As TV_3DMATRIX, ByVal fAngle As Single)
            mOut = RotAxis(Vec(1, 0, 0), Rad(fAngle))
        End Sub

        Public Sub TVMatrixRotationY(ByRef mOut As TV_3DMATRIX, ByVal fAngle As Single)
            mOut = RotAxis(Vec(0, 1, 0), Rad(fAngle))
        End Sub

        Public Sub TVMatrixRotationZ(ByRef mOut As TV_3DMATRIX, ByVal fAngle As Single)
            mOut = RotAxis(Vec(0, 0, 1), Rad(fAngle))
        End Sub

        Public Sub TVMatrixRotationAxis(ByRef mOut As TV_3DMATRIX, ByVal vAxis As TV_3DVECTOR, ByVal fAngle As Single)
            mOut = RotAxis(vAxis, Rad(fAngle))
        End Sub

        Public Sub TVMatrixRotationYawPitchRoll(ByRef mOut As TV_3DMATRIX, ByVal fYaw As Single, ByVal fPitch As Single, ByVal fRoll As Single)
            mOut = YawPitchRoll(Rad(fYaw), Rad(fPitch), Rad(fRoll))
        End Sub

        Public Sub TVMatrixRotationQuaternion(ByRef mOut As TV_3DMATRIX, ByVal q As TV_3DQUATERNION)
            mOut = QuatToMat(q)
        End Sub

        ' Left-handed view matrix looking from vEye at vAt.
        Public Sub TVMatrixLookAt(ByRef mOut As TV_3DMATRIX, ByVal vEye As TV_3DVECTOR, ByVal vAt As TV_3DVECTOR, ByVal vUp As TV_3DVECTOR)
            Dim z = Norm(vAt - vEye), x = Norm(Cross(vUp, z)), y = Cross(z, x)
            mOut = Basis(Vec(x.x, y.x, z.x), Vec(x.y, y.y, z.y), Vec(x.z, y.z, z.z), Vec(-Dot(x, vEye), -Dot(y, vEye), -Dot(z, vEye)))
            mOut.m14 = 0 : mOut.m24 = 0 : mOut.m34 = 0
        End Sub

        Public Sub TVEulerAnglesFromMatrix(ByRef vAngles As TV_3DVECTOR, ByVal m As TV_3DMATRIX)
            vAngles = Euler(m)
        End Sub

        Public Sub TVQuaternionNormalize(ByRef qOut As TV_3DQUATERNION, ByVal q As TV_3DQUATERNION)
            Dim l As Single = CSng(Math.Sqrt(q.x * q.x + q.y * q.y + q.z * q.z + q.w * q.w))
            If l > 0 Then q.x /= l : q.y /= l : q.z /= l : q.w /= l
            qOut = q
        End Sub

        Public Sub TVQuaternionInverse(ByRef qOut As TV_3DQUATERNION, ByVal q As TV_3DQUATERNION)
            Dim n As Single = q.x * q.x + q.y * q.y + q.z * q.z + q.w * q.w
            If n > 0 Then q.x = -q.x / n : q.y = -q.y / n : q.z = -q.z / n : q.w /= n
            qOut = q
        End Sub

        ' Rotation q1 followed by q2 (the Hamilton product q2 * q1).
        Public Sub TVQuaternionMultiply(ByRef qOut As TV_3DQUATERNION, ByVal q1 As TV_3DQUATERNION, ByVal q2 As TV_3DQUATERNION)
            Dim r As TV_3DQUATERNION
            r.w = q2.w * q1.w - q2.x * q1.x - q2.y * q1.y - q2.z * q1.z
            r.x = q2.w * q1.x + q2.x * q1.w + q2.y * q1.z - q2.z * q1.y
            r.y = q2.w * q1.y - q2.x * q1.z + q2.y * q1.w + q2.z * q1.x
            r.z = q2.w * q1.z + q2.x * q1.y - q2.y * q1.x + q2.z * q1.w
            qOut = r
        End Sub

        Public Sub TVPlaneFromPointNormal(ByRef pOut As TV_PLANE, ByVal vPoint As TV_3DVECTOR, ByVal vNormal As TV_3DVECTOR)
            pOut.Normal = vNormal
            pOut.Dist = -Dot(vPoint, vNormal)
        End Sub

        Public Function TVPlaneIntersectLine(ByRef vOut As TV_3DVECTOR, ByVal p As TV_PLANE, ByVal vStart As TV_3DVECTOR, ByVal vEnd As TV_3DVECTOR) As Boolean
            Dim d = vEnd - vStart, den As Single = Dot(p.Normal, d)
            If den = 0 Then Return False
            vOut = vStart + d * (-(Dot(p.Normal, vStart) + p.Dist) / den)
            Return True
        End Function

        ' Screen position of a world point through the engine's current camera and viewport.
        Public Sub Project3DPointTo2D(ByVal vPoint As TV_3DVECTOR, ByRef fX As Single, ByRef fY As Single, Optional ByVal bClip As Boolean = False)
            Dim cam = Scene3D.ActiveCamera
            Dim c = Xf(vPoint, Mul(cam.ViewMatrix(), cam.GetProjectionMatrix()))
            fX = (c.x + 1) / 2 * Scene3D.ViewWidth()
            fY = (1 - c.y) / 2 * Scene3D.ViewHeight()
        End Sub

        ' World point under screen (fX, fY) at projected depth fZ (0 = near plane, 1 = far plane).
        Public Sub Project2DPointTo3D(ByVal fX As Single, ByVal fY As Single, ByVal fZ As Single, ByRef vOut As TV_3DVECTOR)
            Dim cam = Scene3D.ActiveCamera
            vOut = Xf(Vec(fX / Scene3D.ViewWidth() * 2 - 1, 1 - fY / Scene3D.ViewHeight() * 2, fZ), Inv(Mul(cam.ViewMatrix(), cam.GetProjectionMatrix()), 0))
        End Sub

    End Class

End Namespace
