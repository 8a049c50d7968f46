' A point given where the program's double vector is expected converts component by component.
Namespace DataTypes
    Partial Public Module Data3D
        Partial Public Structure Point3D
            Public Shared Widening Operator CType(ByVal p As Point3D) As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
                Dim v As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
                v.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = p.X
                v.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = p.Y
                v.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = p.Z
                Return v
            End Operator
        End Structure
    End Module
End Namespace
