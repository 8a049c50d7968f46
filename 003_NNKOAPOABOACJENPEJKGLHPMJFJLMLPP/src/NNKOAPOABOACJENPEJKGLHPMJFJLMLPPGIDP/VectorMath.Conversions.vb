' Conversions of the double vector to and from the engine's single-precision MTV3D65.TV_3DVECTOR.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Module VectorMath
        Partial Structure DVector3
            Public Sub New(ByVal v As MTV3D65.TV_3DVECTOR)
                FHJFAEHADBACPOLCAJKPNCDPMGJJNBHAJEGG(v)
            End Sub

            ' Sets this vector from an engine vector.
            Public Sub FHJFAEHADBACPOLCAJKPNCDPMGJJNBHAJEGG(ByVal v As MTV3D65.TV_3DVECTOR)
                FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = v.x
                EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = v.y
                NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = v.z
            End Sub

            ' Engine vector; doubles are rounded to single precision.
            Public Function HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA() As MTV3D65.TV_3DVECTOR
                Dim v As MTV3D65.TV_3DVECTOR
                v.x = CSng(FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
                v.y = CSng(EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP)
                v.z = CSng(NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
                Return v
            End Function

            Public Shared Widening Operator CType(ByVal v As MTV3D65.TV_3DVECTOR) As DVector3
                Return New DVector3(v)
            End Operator

            Public Shared Narrowing Operator CType(ByVal v As DVector3) As MTV3D65.TV_3DVECTOR
                Return v.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA()
            End Operator
        End Structure
    End Module
End Namespace
