' Animates a color by keeping separate hue, saturation and brightness values that each move toward
' a target. Most members forward the same call or setting to all three AnimatedValue instances, so
' the three channels stay in step. The cached RGB color is rebuilt only when Advance runs or HSV
' is assigned. Color and ColorVector therefore show the state as of the most recent of those two
' calls.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    ''' <summary>
    ''' Makes HSV the default property, for example in a designer property grid.
    ''' </summary>
    <System.ComponentModel.DefaultProperty("HSV")>
    Public Class AnimatedColor

        ''' <summary>
        ''' The hue value.
        ''' </summary>
        Public H As AnimatedValue

        ''' <summary>
        ''' The saturation value.
        ''' </summary>
        Public S As AnimatedValue

        ''' <summary>
        ''' The brightness value.
        ''' </summary>
        Public V As AnimatedValue

        ''' <summary>
        ''' Private member that stores this color.
        ''' </summary>
        Private mColor As MTV3D65.TV_COLOR

        ''' <summary>
        ''' Creates a new Color.
        ''' </summary>
        Public Sub New()
            ' All other members use these three objects, so they must exist before any other call.
            Me.H = New AnimatedValue()
            Me.S = New AnimatedValue()
            Me.V = New AnimatedValue()
        End Sub

        Public Sub SetInitial(ByVal a As HsvColor)
            H.SetInitial(a.H)
            S.SetInitial(a.S)
            V.SetInitial(a.V)
        End Sub

        Public Sub Decrease(ByVal a As HsvColor)
            H.Decrease(a.H)
            S.Decrease(a.S)
            V.Decrease(a.V)
        End Sub

        ''' <summary>
        ''' Write-only because the value goes to all three channels and there is no single value to
        ''' read back.
        ''' </summary>
        Public WriteOnly Property Mode As AnimatedValue.InterpolationMode
            Set(ByVal a As AnimatedValue.InterpolationMode)
                H.Mode = a
                S.Mode = a
                V.Mode = a
            End Set
        End Property

        Public Property Animated As Boolean
            Get
                ' Reads hue only, since the setter always writes the same value to all three
                ' channels.
                Return H.Animated
            End Get
            Set(ByVal a As Boolean)
                H.Animated = a
                S.Animated = a
                V.Animated = a
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the HSV value the color moves toward.
        ''' </summary>
        Public Property Target As HsvColor
            Get
                Dim a As HsvColor
                ' The setter can store a hue target outside the unit range, so it is wrapped again
                ' before it is returned.
                a.H = CSng(MathHelper.WrapUnit(H.Target))
                a.S = CSng(S.Target)
                a.V = CSng(V.Target)
                Return a
            End Get
            Set(ByVal a As HsvColor)
                ' Unless this option is set, the assignment is ignored and all three targets stay
                ' as they were.
                If Options.Current.IsSet(1480) Then
                    ' Moves the target hue by one so the hue goes the short way around the circle.
                    ' For example, with a current hue of 0.9 and a target of 0.1, the target
                    ' becomes 1.1, a change of 0.2 instead of -0.8.
                    H.Value = MathHelper.WrapUnit(H.Value)
                    If a.H > H.Value + 0.5 Then
                        a.H = a.H - 1.0F
                    End If
                    If a.H < H.Value - 0.5 Then
                        a.H = a.H + 1.0F
                    End If
                    H.Target = a.H
                    S.Target = a.S
                    V.Target = a.V
                End If
            End Set
        End Property

        ''' <summary>
        ''' Checks if each value will change.
        ''' </summary>
        ''' <returns>True if a value will change. False otherwise.</returns>
        Public ReadOnly Property IsChanging As Boolean
            Get
                ' Or evaluates all three channels and is true when any of them is still changing.
                Return H.IsChanging Or S.IsChanging Or V.IsChanging
            End Get
        End Property

        Public Sub Increase(ByVal a As HsvColor)
            H.Increase(a.H)
            S.Increase(a.S)
            V.Increase(a.V)
        End Sub

        Public Sub Advance()
            H.Advance()
            S.Advance()
            V.Advance()

            ' Only the hue is wrapped before conversion. The cached RGB color is rebuilt once
            ' after all three channels have advanced.
            Dim t As Single = CSng(MathHelper.WrapUnit(H.Value))
            mColor = ColorConversion.HsvToRgb(t, CSng(S.Value), CSng(V.Value), 1.0F)
        End Sub

        Public Property Rate As Double
            Get
                ' Like Animated, this reads hue only and relies on the setter to keep the channels
                ' equal.
                Return H.Rate
            End Get
            Set(ByVal a As Double)
                H.Rate = a
                S.Rate = a
                V.Rate = a
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the current HSV value of the color.
        ''' </summary>
        Public Property HSV As HsvColor
            Get
                Dim t As Single = CSng(MathHelper.WrapUnit(H.Value))
                Dim a As HsvColor = New HsvColor(t, CSng(S.Value), CSng(V.Value))
                Return a
            End Get
            Set(ByVal value As HsvColor)
                ' Sets the current values directly and refreshes the cached RGB color at once, so
                ' Color is valid without calling Advance.
                H.Value = value.H
                S.Value = value.S
                V.Value = value.V

                mColor = ColorConversion.HsvToRgb(CSng(H.Value), CSng(S.Value), CSng(V.Value), 1.0F)
            End Set
        End Property

        ''' <summary>
        ''' Gets the RGB color.
        ''' </summary>
        Public ReadOnly Property Color As MTV3D65.TV_COLOR
            Get
                Return mColor
            End Get
        End Property

        ''' <summary>
        ''' Gets the RGB color as a 4D vector.
        ''' </summary>
        Public ReadOnly Property ColorVector As MTV3D65.TV_4DVECTOR
            Get
                ' Packs the channels in the order r, g, b, a.
                Dim vec4 As MTV3D65.TV_4DVECTOR = New MTV3D65.TV_4DVECTOR(mColor.r, mColor.g, mColor.b, mColor.a)
                Return vec4
            End Get
        End Property

    End Class

End Namespace
