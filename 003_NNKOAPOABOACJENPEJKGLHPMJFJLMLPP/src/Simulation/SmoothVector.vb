' Bundles three SmoothValue components into one 3D value and forwards every setter, reset and
' update to X, Y and Z in turn, so the axes stay in the same mode and state. Getters rebuild a
' Vector3D or a TV_3DVECTOR from the three components. Valid and RelaxRate read only the X
' component, so they assume all three were set together through this class.
Namespace Simulation
Public Class SmoothVector

    Public X As New SmoothValue
    Public Y As New SmoothValue
    Public Z As New SmoothValue

    Sub InitializeAll()
        X.InitializeIt()
        Y.InitializeIt()
        Z.InitializeIt()
    End Sub

    ''' <summary>
    ''' This is a Sub, not an override of Object.Equals. It passes each component of Object1 to the
    ''' matching component's Equals, one axis at a time.
    ''' </summary>
    Sub Equals(ByVal Object1 As SmoothVector)
        X.Equals(Object1.X)
        Y.Equals(Object1.Y)
        Z.Equals(Object1.Z)
    End Sub

    Sub SetAll(ByVal Value As VectorMath.Vector3D)
        X.SetAll(Value.X)
        Y.SetAll(Value.Y)
        Z.SetAll(Value.Z)
    End Sub

    Sub SetToZero(ByVal Value As VectorMath.Vector3D)
        X.SetToZero(Value.X)
        Y.SetToZero(Value.Y)
        Z.SetToZero(Value.Z)
    End Sub

    Sub SetToOne(ByVal Value As VectorMath.Vector3D)
        X.SetToOne(Value.X)
        Y.SetToOne(Value.Y)
        Z.SetToOne(Value.Z)
    End Sub

    WriteOnly Property Mode As SmoothValue.SmoothingMode
        Set(ByVal newValue As SmoothValue.SmoothingMode)
            X.Mode = newValue
            Y.Mode = newValue
            Z.Mode = newValue
        End Set
    End Property

    ''' <summary>
    ''' Reads X alone, which matches Y and Z only while validity is set through this property and
    ''' not on a component directly.
    ''' </summary>
    Property Valid As Boolean
        Get
            Return X.Valid
        End Get
        Set(ByVal newValue As Boolean)
            X.Valid = newValue
            Y.Valid = newValue
            Z.Valid = newValue
        End Set
    End Property

    ReadOnly Property Speed As VectorMath.Vector3D
        Get
            Dim Result As VectorMath.Vector3D
            Result.X = X.Speed
            Result.Y = Y.Speed
            Result.Z = Z.Speed
            Return Result
        End Get
    End Property

    Property Target As VectorMath.Vector3D
        Get
            Dim Result As VectorMath.Vector3D
            Result.X = X.Target
            Result.Y = Y.Target
            Result.Z = Z.Target
            Return Result
        End Get
        Set(ByVal newValue As VectorMath.Vector3D)
            X.Target = newValue.X
            Y.Target = newValue.Y
            Z.Target = newValue.Z
        End Set
    End Property

    Sub ClearAll()
        X.Clear()
        Y.Clear()
        Z.Clear()
    End Sub

    ReadOnly Property IsChanging As Boolean
        Get
            ' Or does not short-circuit, so all three IsChanging getters are evaluated, and the
            ' vector counts as changing when any axis is.
            Return X.IsChanging Or Y.IsChanging Or Z.IsChanging
        End Get
    End Property

    Sub AddToAll(ByVal Value As VectorMath.Vector3D)
        X.AddTo(Value.X)
        Y.AddTo(Value.Y)
        Z.AddTo(Value.Z)
    End Sub

    Sub RelaxIt()
        X.RelaxIt()
        Y.RelaxIt()
        Z.RelaxIt()
    End Sub

    ''' <summary>
    ''' Like Valid, the getter reports X's rate as the rate of the whole vector.
    ''' </summary>
    Property RelaxRate As Double
        Get
            Return X.RelaxRate
        End Get
        Set(ByVal newValue As Double)
            X.RelaxRate = newValue
            Y.RelaxRate = newValue
            Z.RelaxRate = newValue
        End Set
    End Property

    Property Value As VectorMath.Vector3D
        Get
            Return New VectorMath.Vector3D(X.Value, Y.Value, Z.Value)
        End Get
        Set(ByVal newValue As VectorMath.Vector3D)
            X.Value = newValue.X
            Y.Value = newValue.Y
            Z.Value = newValue.Z
        End Set
    End Property

    Property TVValue As MTV3D65.TV_3DVECTOR
        Get
            ' Each Double component is narrowed to Single for the engine vector, so precision
            ' beyond Single is lost. The setter widens the values back to Double without loss.
            Return TVHelper.NewVector(CType(X.Value, Single), CType(Y.Value, Single), CType(Z.Value, Single))
        End Get
        Set(ByVal newValue As MTV3D65.TV_3DVECTOR)
            X.Value = newValue.x
            Y.Value = newValue.y
            Z.Value = newValue.z
        End Set
    End Property

End Class
End Namespace
