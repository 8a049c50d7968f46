' Public settings a string is built from: the integer is the sub-segment count; the double and
' three singles are read into each mass point and segment.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    Public Class BDKMLACHDDGKEHOIEILDCFAAICHIGKIKDDOL

        'The number of sub-segments of a string.
        Public HFPMHEPJBOLLPBLNMBELICBEBJJIOPJKMHMK As Integer
        Public JJKCIBKIHGIIPFDBJCFNOBJMKMCNEMFGFAHH As Double
        Public KOPKLCPGGDHMEDABNHCJOJDENAANJFINAEIL As Single
        Public FINDEJKEOPILPGPNCCAMOCJLBIGAGNCKMAJG As Single
        Public ONINHBAFCAFGMFLEJGIFOOAHHJPMAACOJBFC As Single

    End Class

End Namespace
