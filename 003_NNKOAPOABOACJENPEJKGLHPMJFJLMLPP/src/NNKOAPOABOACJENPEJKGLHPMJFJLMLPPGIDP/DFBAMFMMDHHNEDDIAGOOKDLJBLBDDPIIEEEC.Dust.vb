Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' Dust and ring groups, 1-based like the bodies.
    Public PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND As DustGroup() = New DustGroup(0) {}

    Public Function BHLJIALPPKNKPOEBMIFLAPFMPKKFFCHGDEFF() As Integer
        If PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND Is Nothing Then Return 0
        Return PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.GetUpperBound(0)
    End Function

    ' Position and velocity of a body relative to its primary.
    Public Structure NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB
        Public BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO As VectorMath.DVector3
        Public GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI As VectorMath.DVector3
    End Structure

    ' Orbital elements; angles in degrees.
    Public Structure CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Public PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA As Double ' semi-major axis
        Public ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF As Double ' eccentricity
        Public ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL As Double ' inclination
        Public LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA As Double ' argument of periapsis
        Public OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD As Double ' ascending node
        Public AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI As Double ' mean anomaly
        Public BAPEFDOEPHPGPMGHDNEJOHBCNNMHLJICIPKC As Double ' true anomaly
        Public LMFDCIDHLJAACDKPHJHKGABBLIMJHKOOEDDE As Double ' eccentric anomaly
        Public HHCLLHNJABJBPDHICKIEFNPNLCLLAFNPPCEP As Double ' true longitude
        Public MCIECGMLHCEFNCDIGJBAFEEOPKJIAMDLDKEG As Double ' periapsis distance
        Public EJNENEIPPEKGBLKPMBCFAAEHJBALGIAMFNEJ As Double ' apoapsis distance
        Public DKDNLJECMEIDHMNMLINPABCHLBJBKBFLFBBE As Double ' a times e
        Public JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM As Double ' period
        Public MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP As Integer ' primary body
        Public GCDGCGHJDHEJBEFONGJDIFEKIBHDMMKHKJFP As Boolean ' semi-major axis still to be derived from the period
    End Structure
End Module
End Namespace
