' The group's particles in its saved "dust" entry (XmlSerializer): its active particles are written, and the read list
' becomes its particles, from which the dust list's setter (HLJNHB…) sizes the mesh.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class DustGroup
    <Xml.Serialization.XmlElement("particle")> Public Property Particles As IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ()
        Get
            Return CCHAACNMCAPMIJPMGBJFFGMBFJMHFOBAGJGM()
        End Get
        Set(value As IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())
            FEIBJGFMPMLKCBDHKLKAKBMOAJIGJBILPFJK(value)
        End Set
    End Property
End Class
End Namespace
