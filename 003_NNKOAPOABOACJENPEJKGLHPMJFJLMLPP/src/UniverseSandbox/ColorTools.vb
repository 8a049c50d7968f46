' Colour helpers the material manager calls, written from its calls.
Public Module ColorTools
    ' The colour with its alpha reduced by the given transparency (0 keeps it, 1 makes it clear).
    Public Function ApplyTransparency(ByVal c As MTV3D65.TV_COLOR, ByVal transparency As Single) As MTV3D65.TV_COLOR
        c.a = Math.Max(0.0F, Math.Min(1.0F, c.a * (1.0F - transparency)))
        Return c
    End Function
End Module
