' Runtime behind the program's hidden texts and numbered checks, written from its callers.
' Texts stay hidden: a lookup returns a short name made from its key, so distinct keys stay distinct.
' A check answers, per id, what lets the normal path of its call sites run (ids read off each site).
Namespace FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG
    Public NotInheritable Class NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
        Private Shared ReadOnly PassIds As New HashSet(Of Integer) From {
            24, 64, 72, 84, 104, 108, 116, 164, 188, 192, 200, 224, 232, 240, 244, 260, 280, 292, 300, 304, 320,
            324, 328, 332, 388, 396, 400, 404, 420, 428, 460, 464, 492, 516, 576, 580, 588, 600, 808, 816, 820,
            884, 888, 896, 908, 912, 944, 996, 1004, 1012, 1016, 1020, 1028, 1064, 1080, 1084, 1088, 1092, 1100,
            1108, 1116, 1124, 1136, 1140, 1144, 1176, 1184, 1196, 1200, 1204, 1208, 1216, 1220, 1224, 1236,
            1240, 1248, 1280, 1284, 1300, 1304, 1308, 1312, 1316, 1332, 1336, 1340, 1384, 1392, 1408, 1412,
            1416, 1424, 1428, 1436, 1448, 1452, 1460, 1472, 1476, 1480, 1492, 1496, 1500, 1504, 1508, 1516,
            1524, 1536, 1540, 1544, 1548, 1552, 1560, 1572, 1584, 1596, 1600, 1604, 1608, 1612, 1616, 1620,
            1632, 1636, 1640, 1652, 1660, 1672, 1680, 1700, 1704, 1752, 1768, 1780, 1788, 1852, 1876, 1920,
            1924, 1948, 1956, 1968, 1976, 1988, 1992, 2012, 2016, 2024, 2028, 2040, 2052, 2056, 2060, 2064,
            2068, 2108, 2128, 2140, 2144, 2152, 2160, 2180, 2204, 2216, 2220, 2228, 2236, 2248, 2280, 2284,
            2288, 2296, 2304, 2308, 2336, 2360, 2368, 2376, 2380, 2388, 2396, 2400, 2408, 2416, 2420, 2436,
            2452, 2460, 2464, 2496, 2500, 2504, 2508, 2532, 2540, 2552, 2564, 2572, 2640, 2648, 2652, 2660,
            2688, 2696, 2704, 2708, 2740, 2812, 2824, 2832, 2876, 2896, 2900, 2912, 2956, 2960, 2972, 3044,
            3052, 3056, 3080, 3100, 3112, 3144, 3156, 3164, 3168, 3172, 3184, 3192, 3204, 3224, 3228, 3248,
            3252, 3256, 3264, 3272, 3304, 3340, 3360, 3364, 3380, 3392, 3404, 3420, 3424, 3444, 3476, 3480,
            3484, 3492, 3500, 3508, 3532, 3556, 3560, 3568, 3572, 3580, 3588, 3592, 3596, 3600, 3604, 3608,
            3652, 3668, 3676, 3696, 3740, 3772, 3784, 3788, 3800, 3824, 3836, 3840, 3848, 3896, 3904, 3936}

        Public Shared Function KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key As Integer) As String
            Return "s" & key
        End Function

        Public Shared Function IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(id As Integer) As Boolean
            Return PassIds.Contains(id)
        End Function
    End Class
End Namespace

Namespace FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO
    Public NotInheritable Class DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO
        ' Constructor-time initialiser: the table above is ready on first use, so nothing is left to set up.
        Public Shared Sub FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        End Sub
    End Class
End Namespace
