' Double-precision 3D vector of the simulation (positions, velocities, forces), written from its callers.
' FALOFE…/EGEEOC…/NEJOKP… are x/y/z; the engine conversions are in VectorMath.Conversions.vb.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Module VectorMath

        ' Distance between two points.
        Public Function PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(ByVal a As DVector3, ByVal b As DVector3) As Double
            Return (a - b).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
        End Function

        <Serializable()>
        Public Partial Structure DVector3
            Public FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM As Double
            Public EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP As Double
            Public NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK As Double

            Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
                FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = x
                EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = y
                NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = z
            End Sub

            ' Readable names of the components, used by the files that call this type DVector3; not saved twice.
            <Xml.Serialization.XmlIgnore()>
            Public Property X As Double
                Get
                    Return FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
                End Get
                Set(ByVal value As Double)
                    FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = value
                End Set
            End Property

            <Xml.Serialization.XmlIgnore()>
            Public Property Y As Double
                Get
                    Return EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
                End Get
                Set(ByVal value As Double)
                    EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = value
                End Set
            End Property

            <Xml.Serialization.XmlIgnore()>
            Public Property Z As Double
                Get
                    Return NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
                End Get
                Set(ByVal value As Double)
                    NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = value
                End Set
            End Property

            Public Shared Function DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD() As DVector3
                Return New DVector3(0, 0, 0)
            End Function

            ' Length.
            Public Function EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() As Double
                Return Math.Sqrt(FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(Me))
            End Function

            ' Unit vector; a zero vector stays zero.
            Public Function HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() As DVector3
                Dim l As Double = EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
                If l = 0.0 Then Return Me
                Return Me / l
            End Function

            ' Scaled copy.
            Public Function AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(ByVal s As Double) As DVector3
                Return Me * s
            End Function

            ' Dot product.
            Public Function FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(ByVal v As DVector3) As Double
                Return FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * v.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * v.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * v.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
            End Function

            ' Angle to v in radians; 0 when either vector is zero.
            Public Function MCODNGMCODOFEPGGAPDBIMCMEHCOMEJKOHCJ(ByVal v As DVector3) As Double
                Dim l As Double = EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() * v.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
                If l = 0.0 OrElse Double.IsNaN(l) Then Return 0
                Return Math.Acos(Math.Max(-1.0, Math.Min(1.0, FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(v) / l)))
            End Function

            ' Distance between two points.
            Public Shared Function LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(ByVal a As DVector3, ByVal b As DVector3) As Double
                Return (a - b).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
            End Function

            ' Linear interpolation: t = 0 gives a, t = 1 gives b.
            Public Shared Function BDEEFNLEFNGOGAKAGOAFFMGEFHEHEGPLAEGN(ByVal t As Double, ByVal a As DVector3, ByVal b As DVector3) As DVector3
                Return a + (b - a) * t
            End Function

            Public Shared Operator +(ByVal a As DVector3, ByVal b As DVector3) As DVector3
                Return New DVector3(a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + b.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + b.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + b.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
            End Operator

            Public Shared Operator -(ByVal a As DVector3, ByVal b As DVector3) As DVector3
                Return a + b * -1.0
            End Operator

            Public Shared Operator *(ByVal a As DVector3, ByVal s As Double) As DVector3
                Return New DVector3(a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * s, a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * s, a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * s)
            End Operator

            Public Shared Operator *(ByVal s As Double, ByVal a As DVector3) As DVector3
                Return a * s
            End Operator

            Public Shared Operator /(ByVal a As DVector3, ByVal s As Double) As DVector3
                Return New DVector3(a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM / s, a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP / s, a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK / s)
            End Operator

            Public Shared Operator =(ByVal a As DVector3, ByVal b As DVector3) As Boolean
                Return a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = b.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM AndAlso a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = b.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP AndAlso a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = b.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
            End Operator

            Public Shared Operator <>(ByVal a As DVector3, ByVal b As DVector3) As Boolean
                Return Not a = b
            End Operator
        End Structure

        ' Rates of change of one RK4 stage: OGHLEN… of position, OHALAN… of velocity.
        Public Structure KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP
            Public OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK As DVector3
            Public OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF As DVector3
        End Structure

        ' Four-component value (x, y, z, w).
        Public Structure MLINCKMAPADDHEJHFCBCNJKJDLEFAKFAHDGK
            Public FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM As Double
            Public EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP As Double
            Public NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK As Double
            Public DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK As Double
        End Structure
    End Module
End Namespace
