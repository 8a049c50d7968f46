' Stores a curve as control points in a SortedDictionary keyed by a Single parameter, and
' evaluates it by bracketing a parameter between four neighbouring keys and passing their point
' vectors to the shared BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN evaluator. Every lookup by rank walks
' the sorted keys, so rank means position in ascending key order. Mutating methods set needsSolve,
' and the solve method HMINELFLGICGPAECMHOEELNGILKOBCODHEFD turns that flag into per-segment chord
' sums, running sums, rates and accelerations. When needsSolve is set, the solve also rebuilds the
' companion curve AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN, whose points pair key times solverTime
' with running sums. Padding points at key -1 and at the largest key plus 5 come from
' LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH, and the solve reads the entry at key -1, so that padding
' must exist first.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO

    ''' <summary>
    ''' Point store keyed by curve parameter. Ascending key order is what every rank-based lookup,
    ''' bracket search and solve pass relies on.
    ''' </summary>
    Public BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN As SortedDictionary(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM)

    ''' <summary>
    ''' True after an odd number of reversals. It tells the next reversal to drop the -1 padding
    ''' before remapping keys. PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD clears it.
    ''' </summary>
    Private reversedOrder As Boolean
    ''' <summary>
    ''' Set by every method that adds, moves or edits a point. The solve runs when this or
    ''' forceSolve is set, and it rebuilds the companion curve only when this one is set.
    ''' </summary>
    Private needsSolve As Boolean

    ''' <summary>
    ''' Makes the solve recompute sums and rates with nothing changed. On its own it does not
    ''' trigger the companion rebuild. The solve clears it.
    ''' </summary>
    Private forceSolve As Boolean


    ''' <summary>
    ''' Companion curve of the same class, created on the first solve.
    ''' ENMCEKPAJCEJHANJMJCCKOHGOAHHPEGLMKGK fills it, EGHJHOAOCICKCLHCGFBJLMLHEOPONNOPIBCE searches
    ''' it, and MovePointKey repeats key moves on it.
    ''' </summary>
    Public AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO



    ''' <summary>
    ''' Set by MCJNFPPEJCIPPJAELMMMOBFCIGGLIADCEMLG as a position component over a key, or by a
    ''' solvi2 solve as the total running sum divided by 60.
    ''' </summary>
    Private solverTime As Double 'time used for solver increments
    ''' <summary>
    ''' Parameter step for chord sampling. At 0.006666667, a segment one key unit wide gets about
    ''' 150 samples.
    ''' </summary>
    Private solverStep As Single 'step used for solver increments


    ''' <summary>
    ''' Returned by Name. It prefixes the companion's name and the text written when a negative end
    ''' rate is found.
    ''' </summary>
    Private curveName As String

    Public Sub New(ByVal curveLabel As String)
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        ' Starts empty. There is no padding yet, so the solve cannot run until
        ' LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH or a caller adds key -1.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN = New SortedDictionary(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM)
        solverStep = 0.006666667F
        curveName = curveLabel
    End Sub

    Public Sub PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD() ' clear

        ' Only the points and reversedOrder are reset. needsSolve, forceSolve, solverTime and the
        ' companion curve keep their values.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Clear()

        ' With this False, a following reversal does not try to remove a -1 padding entry that
        ' Clear already dropped.
        reversedOrder = False

    End Sub


    Public Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(ByVal T As Single) ' removes item

        ' A missing key is ignored by SortedDictionary.Remove. needsSolve is not set here, so
        ' callers that remove points must mark the curve themselves.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Remove(T)

    End Sub


    Public Sub HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(ByVal X As Single, ByVal Y As String, ByVal Z As String, ByVal W As String)
        ' The string arguments are parsed by CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB with 0 as its
        ' second argument. Y becomes the first component, W the second and Z the third, so the
        ' last two strings are swapped relative to their names.
        Dim x1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(Y, 0)
        Dim y1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(W, 0)
        Dim z1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(Z, 0)

        ' Goes through the vector overload, which silently ignores an X that is already a key.
        HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(X, New VectorMath.DVector3(x1, y1, z1))

    End Sub

    Public Sub HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(ByVal X As Single, ByVal Y As String, ByVal Z As String, ByVal W As String, ByVal XD As Single, ByVal YD As Single, ByVal ZD As Single, ByVal XL As Single, ByVal YL As Single, ByVal ZL As Single)
        Dim x1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(Y, 0)
        Dim y1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(W, 0)
        Dim z1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(Z, 0)

        Dim t As New VectorMath.DVector3(x1, y1, z1)
        ' Same parsing and component order as the four-argument overload. The two sub-objects set
        ' next are later passed to the evaluator as the start point's MCPI set and the end point's
        ' KDKL set.
        Dim r As New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(t)

        ' XD, YD and ZD fill KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ, which the evaluator reads when
        ' this point ends a segment.
        r.KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM = XD
        r.KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN = YD
        r.KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA = ZD

        ' XL, YL and ZL fill MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, which the evaluator reads when
        ' this point starts a segment.
        r.MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM = XL
        r.MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN = YL
        r.MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA = ZL

        HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(X, r)

    End Sub

    Public Sub CBFBKBCBHHGBLBIAPJLLEOBJOIPBGOFCACNF(ByVal X As Single, ByVal type As String, ByVal T As Double, ByVal y As Single, ByVal z As Single)

        ' Builds the item from the type string, T and the two Singles, then adds it. A duplicate X
        ' is skipped without marking the curve.
        HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(X, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(type, T, y, z))

    End Sub

    Public Sub CBFBKBCBHHGBLBIAPJLLEOBJOIPBGOFCACNF(ByVal X As Single, ByVal type As String, ByVal t As String, ByVal y As Single, ByVal z As Single)

        ' Parses the string with CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB before forwarding to the
        ' Double overload.
        Dim t1 As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(t, 0)

        CBFBKBCBHHGBLBIAPJLLEOBJOIPBGOFCACNF(X, type, t1, y, z)

    End Sub


    ' secondary functions.

    Public Sub AOJCNGNHDPHMFBCBDAIEGMCIBCNMFAEABPAB(ByVal T As Integer, ByVal X As VectorMath.DVector3) ' full pos

        ' Replaces the point vector at rank T. The rank is found by counting keys in ascending
        ' order. A rank past the end leaves k at -1, so the entry at key -1 is the one read and
        ' written.
        Dim loc As Integer = 0
        Dim k As Single = -1
        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If loc = T Then
                k = R
                Exit For
            End If
            loc += 1
        Next


        ' Comparing first means writing an equal vector leaves needsSolve untouched and avoids a
        ' needless solve.
        If BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(k).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM <> X Then
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(k).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = X
            needsSolve = True
        End If


    End Sub

    Public Sub OFHNNEPBJFEOEAMPKLFDCAFNFKFPJDBHEIHD() 'reverse items order

        ' Returns without reversing when the shared IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check for
        ' &H320 returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H320) Then Exit Sub

        ' A new dictionary is filled and swapped in at the end, because the store cannot take new
        ' keys while its keys are being enumerated.
        Dim T As SortedDictionary(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) = New SortedDictionary(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM)


        ' The largest key, or 0 when no key is positive. Each key R maps to lastKey - R, which
        ' flips the order while keeping the spacing between keys.
        Dim lastKey As Single = EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB()

        ' After one reversal, the -1 padding added by that reversal is removed and lastKey drops
        ' by 1 before remapping. For example, keys 0, 2, 3 with lastKey 2 map to 2, 0, -1.
        If reversedOrder Then
            AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(-1)
            lastKey -= 1
        End If

        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys

            ' Example: keys 0, 1, 3 give lastKey 3 and new keys 3, 2, 0. The same items come out
            ' in reverse order once the sorted dictionary orders them.
            T.Add(lastKey - R, BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(R))

        Next

        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN = T

        If Not reversedOrder Then
            ' Only the first reversal adds padding. Passing True stops
            ' LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH after it adds key -1, with no end padding.
            LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH(True)
        End If

        reversedOrder = Not reversedOrder

        needsSolve = True

    End Sub

    ''' <summary>
    ''' Moves the point at rank T to key X by adding a copy under X and removing the old key. If X
    ''' is already a key, the add is skipped but the old key is still removed.
    ''' </summary>
    Private Sub MovePointKey(ByVal T As Integer, ByVal X As Single)


        ' Returns when the shared check for &H324 returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H324) Then Exit Sub

        Dim loc As Integer = 0

        Dim k As Single = -1
        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If loc = T Then
                If Not X = R Then
                    ' The item is fetched by rank T before the removal, while R still sits at that
                    ' rank.
                    HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(X, GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(T))
                    AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(R)
                    needsSolve = True

                    If AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN IsNot Nothing Then
                        ' Repeats the same rank and key on the companion curve with applifrel
                        ' False, so the companion's rank T moves to X as well.
                        AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.NEOLOHACEGEFBJJNKMBANAEMOLOAMCEOJAOL(T, X, False)
                    End If
                    ' Required as well as convenient: the store was just changed, so going on with
                    ' the For Each would make the enumerator throw.
                    Exit For
                End If
            End If
            loc += 1
        Next


    End Sub

    ''' <summary>
    ''' With applifrel, every point from rank T to the last shifts by X - key(T). A positive offset
    ''' works from the last rank down, so each moved key lands beyond the keys not yet moved; a
    ''' negative offset works up from rank T, so each moved key lands below the keys not yet
    ''' moved. Example: keys 0,1,2,3 with T 1 and X 1.5 give an offset of 0.5, moving 3 to 3.5, then
    ''' 2 to 2.5, then 1 to 1.5.
    ''' </summary>
    Public Sub NEOLOHACEGEFBJJNKMBANAEMOLOAMCEOJAOL(ByVal T As Integer, ByVal X As Single, ByVal applifrel As Boolean)

        If applifrel Then

            ' Offset measured from the current key at rank T. Every later rank shifts by the same
            ' amount.
            Dim IFRELVAL As Single = X - GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(T)

            ' Rank of the largest key, which is where the downward loop starts when the offset is
            ' positive.
            Dim last As Integer = AJNCMMCJDCBCEIKDBOBHLDFLGCHEHNLAJBJG(EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB())


            If IFRELVAL < 0 Then
                For I As Integer = T To last

                    MovePointKey(I, GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(I) + IFRELVAL)

                Next
            Else
                For I As Integer = last To T Step -1

                    MovePointKey(I, GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(I) + IFRELVAL)

                Next
            End If


        Else

            ' Without applifrel, only rank T moves, to the absolute key X.
            MovePointKey(T, X)

        End If


    End Sub


    ''' <summary>
    ''' Returns Nothing for a negative rank or a rank at or past Count.
    ''' </summary>
    Public Function GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(ByVal T As Integer) As IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM 'get item by pos

        Dim loc As Integer = 0

        Dim k As Single = -1
        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If loc = T Then
                Return BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(R)
            End If
            loc += 1
        Next

        Return Nothing

    End Function



    ''' <summary>
    ''' Rank of the first key at or above T. For keys 0, 1, 3 and T 2 it returns 2. When no key
    ''' reaches T, the function ends without a Return and gives the Integer default 0.
    ''' </summary>
    Public Function AJNCMMCJDCBCEIKDBOBHLDFLGCHEHNLAJBJG(ByVal T As Single) As Integer

        Dim loc As Integer = 0

        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If R >= T Then
                Return loc
            End If
            loc += 1
        Next

    End Function

    ''' <summary>
    ''' Key at rank T. An out-of-range rank falls through to the Single default 0.
    ''' </summary>
    Public Function GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(ByVal T As Integer) As Single

        Dim loc As Integer = 0

        Dim k As Single = -1
        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If loc = T Then
                Return R
            End If
            loc += 1
        Next

    End Function

    ''' <summary>
    ''' Converts a rank to its key and evaluates the Single overload there. An out-of-range rank
    ''' evaluates at parameter -1.
    ''' </summary>
    Public Function NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(ByVal T As Integer) As VectorMath.DVector3 ' get pos by point number

        Dim loc As Integer = 0


        Dim k As Single = -1
        For Each R As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys
            If loc = T Then
                k = R
                Exit For
            End If
            loc += 1
        Next

        Return NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(k)

    End Function


    ''' <summary>
    ''' Lets callers such as the insertion methods mark the curve dirty before calling the solve.
    ''' </summary>
    Public Property CEIBPFOHFOEJDKIGEOFEABPJAJFMCJCOGIEN() As Boolean
        Get
            Return needsSolve
        End Get
        Set(ByVal b As Boolean)
            needsSolve = b
        End Set
    End Property

    ''' <summary>
    ''' Forces the next solve to recompute sums and rates even when needsSolve is False.
    ''' </summary>
    Public Property FECAELBLNELOEKHHJDGEIGDEGHPDCIAEGFBI() As Boolean
        Get
            Return forceSolve
        End Get
        Set(ByVal b As Boolean)
            forceSolve = b
        End Set
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return curveName
        End Get

    End Property


    Public Sub MCJNFPPEJCIPPJAELMMMOBFCIGGLIADCEMLG()
        ' Leaves solverTime unchanged when there is no companion or the companion is empty.
        If AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN Is Nothing Then Return
        If AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Count = 0 Then Return

        Dim tmp As VectorMath.DVector3

        ' First companion key greater than 0, or 0 when there is none.
        Dim firstKey As Single = AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(0)

        tmp = AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(firstKey)
        ' Component FALO of the companion point divided by its key. A firstKey of 0 makes this
        ' Double division give Infinity or NaN rather than throw.
        solverTime = tmp.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM / firstKey

    End Sub

    ''' <summary>
    ''' Rebuilds the companion from this curve. Each key o becomes a companion point at (o times
    ''' solverTime, 0, running sum of the key before o).
    ''' </summary>
    Public Sub ENMCEKPAJCEJHANJMJCCKOHGOAHHPEGLMKGK()

        ' Note the Not: this method runs only when the shared check for &H328 returns True, the
        ' opposite polarity of most other guards here.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H328) Then Exit Sub

        For Each o As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys

            Dim loc As Integer = AJNCMMCJDCBCEIKDBOBHLDFLGCHEHNLAJBJG(o)
            ' Previous key. For the first key it is 0, so key 0 must exist or the read below
            ' throws KeyNotFoundException.
            Dim olenc As Single = FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(o)

            ' The third component is the running sum through the previous key's segment, which is
            ' the total chord sum reached at o.
            Dim tmp As New VectorMath.DVector3(o * solverTime, 0, BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(olenc).GADJBPKLNJOKHJGKFLMJMNFJHJFGHNMBHKPJ)

            ' Existing companion keys are updated in place, so their sub-objects are kept. Missing
            ' keys get a fresh item.
            If AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(o) Then
                ' Because o exists in the companion, the first key at or above o is o itself, so
                ' this rank addresses exactly that entry.
                Dim aapos As Integer = AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.AJNCMMCJDCBCEIKDBOBHLDFLGCHEHNLAJBJG(o)
                Dim aav As IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM = AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(aapos)

                aav.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = tmp

                ' Stores the item back under its key after its vector has been replaced.
                AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(o) = aav

            Else

                Dim aav As New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(tmp)
                AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(o, aav)


            End If

        Next


    End Sub

    ''' <summary>
    ''' Solves the curve: fills the segment sums, running sums, rates and accelerations, and
    ''' rebuilds the companion when needsSolve is set. With solvi2 True, the companion is emptied
    ''' first and solverTime is reset from the total.
    ''' </summary>
    Public Overloads Sub HMINELFLGICGPAECMHOEELNGILKOBCODHEFD(Optional ByVal solvi2 As Boolean = False)

        ' Returns when the shared check for &H32C returns True, leaving both flags set.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H32C) Then Exit Sub

        ' Nothing to do unless a point changed or a solve was forced.
        If Not (needsSolve Or forceSolve) Then
            Return
        End If
        ' The companion name is curveName followed by a string from
        ' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL.
        If AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN Is Nothing Then AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN = New PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO(curveName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC0C8))

        ' Starts at -1, so the first pass reads the entry at key -1. That padding must exist or
        ' the indexer throws KeyNotFoundException.
        Dim i As Single = -1

        ' solves just curv2 
        If solvi2 Then AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()

        Dim pos As Double = 0


        ' Each key t closes the segment from the previous key i to t. The chord sum is stored on
        ' the segment's start entry i. When -1 is the first key, its own pass covers -1 to -1 and
        ' stores 0.
        For Each t As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys

            ' BOGAKAOLHPPGLJHGIIODHDLNGHAGIGECOAFD samples the curve every solverStep from i to t
            ' and sums the measure between consecutive samples.
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(i).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC = _
                BOGAKAOLHPPGLJHGIIODHDLNGHAGIGECOAFD(i, t, solverStep)
            pos += BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(i).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

            ' The running sum stored on entry i includes i's own segment, so it is the total
            ' reached at the next key.
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(i).GADJBPKLNJOKHJGKFLMJMNFJHJFGHNMBHKPJ = pos

            i = t

        Next


        ' solverTime becomes the total chord sum divided by 60.
        If solvi2 Then solverTime = pos / 60

        pos = 0

        Dim last As Single = -1

        For Each t As Single In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys

            ' Skips the pass where t equals last, which happens only when the first key is -1.
            If Not t = last Then


                ' we adjust pos to take into account the 0 point added earlier
                ' when curve is equally spaced everywhere this adjustment is 0
                pos += BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(last).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

                ' Rewrites the running sum with the same total the first pass gave, so each entry
                ' ends its own segment.
                BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(last).GADJBPKLNJOKHJGKFLMJMNFJHJFGHNMBHKPJ = pos


                ' non equally spaced curve
                ' disalow res to prevent wild slopes

                Dim SLOPE_last As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(last).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI

                ' Key width of the segment from last to t.
                Dim dur As Double = t - last

                ' Average rate over the segment: chord sum per key unit.
                Dim sloped As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(last).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC / dur

                ' End rate that gives the segment its average rate under constant acceleration
                ' from SLOPE_last. Example: chord sum 4 over width 2 gives rate 2; with a start
                ' rate of 1, the end rate is 3 and acc is (3-1)/2 = 1.
                Dim slopem As Double = 2 * sloped - SLOPE_last
                Dim acc As Double = (slopem - SLOPE_last) / dur


                ' The first segment has no earlier rate, so the first real key takes the segment's
                ' average rate. A NaN average becomes 0.
                If last = -1 Then

                    If Double.IsNaN(sloped) Then
                        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = 0
                    Else
                        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = sloped
                    End If


                Else

                    ' The end rate and acceleration are stored on t, where the next segment reads
                    ' them as its start values.
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = slopem
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID = acc

                End If

            End If

            last = t

        Next

        ' solves and skews both together to take into account pos

        If needsSolve Then

            ' The companion rebuild happens only when needsSolve is set; forceSolve alone
            ' recomputes this curve and stops here.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.MFPGINDLLCKGKAHDCCMKHCPIHOJCNBCDMGAM()

            ENMCEKPAJCEJHANJMJCCKOHGOAHHPEGLMKGK()

            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.HMHLOJKLHLFCBHBJCKAABIKNAEKOKCGOOBBE Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.CNOPGJMPGOIHJHJKCDENGBEAGNIHIKNBNBKJ()
            End If

        End If


        ' Both flags are cleared even if ENMCEKPAJCEJHANJMJCCKOHGOAHHPEGLMKGK skipped the rebuild
        ' because of its own check.
        forceSolve = False
        needsSolve = False


    End Sub

    Public Sub PMIPHMCCCNOGIAMMMCCLGBALABMPNFHDOHCM(ByVal CPOSPREVDELTA As Double, ByVal DDX As Double, ByVal dt As Double, ByRef returnposn As Double, ByRef returnacc As Double)

        ' Average rate needed to cover DDX in dt.
        Dim CPOSNEW_MINDELTA As Double = DDX / dt

        ' End rate with constant acceleration, plus that acceleration. Example: start rate 1, DDX
        ' 4, dt 2 gives average 2, end rate 3 and acceleration 1. This is the same formula the
        ' solve uses.
        returnposn = 2 * CPOSNEW_MINDELTA - CPOSPREVDELTA
        returnacc = (returnposn - CPOSPREVDELTA) / dt

    End Sub


    Public Sub BMIDHFMKIPIHDPBBGAAEPBKFPFHOGDKIDEMH(ByVal T As Integer, ByVal F As Double, ByVal ZV As Double)


        ' Adds a point F key units before rank T, at the curve's current vector there. Example:
        ' key 3 and F 0.5 add a point at 2.5. ZV does not enter the calculation.
        Dim x As Single = GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(T)


        Dim chg As Single = x - F

        Dim pos As VectorMath.DVector3 = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(chg)


        ' Skipped without marking the curve when chg is already a key.
        HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(chg, pos)

    End Sub


    ''' <summary>
    ''' Adds one point DIST key units before rank T. Its vector comes from walking back from that
    ''' key until the chord sum passes CINCP times the key's own segment sum.
    ''' </summary>
    Private Sub InsertPointBefore(ByVal T As Integer, ByVal DIST As Double, ByVal CINCP As Double)

        'CASE FOR curvi2 type functions where incremental distances arent equal other ideally it should return  ditto

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H330) Then Exit Sub

        Dim _p(10) As VectorMath.DVector3
        Dim _a(10) As Single

        Dim fillto As Integer = -1

        ' Key at rank T, which becomes both the start of the backward walk and the base of the new
        ' key.
        Dim curspos As Single = GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(T)
        Dim curvpos As Single = CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(curspos)

        Dim previousvpos As Single = FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(curspos)

        ' Marking dirty and solving first makes the segment-sum fields read below current.
        CEIBPFOHFOEJDKIGEOFEABPJAJFMCJCOGIEN = True

        HMINELFLGICGPAECMHOEELNGILKOBCODHEFD()

        Dim OLDPREVLEN As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(previousvpos).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

        ' The segment sum stored on a key belongs to the segment that starts at that key, not the
        ' one before it.
        Dim CURVLED As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(curspos).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

        Dim XDELTA As Single

        Dim xx As Integer = 0

        XDELTA = curspos

        ' we dont really need to se _a(xx) unless we are using _a later 

        fillto += 1

        xx += 1
        ' With xx at 1, the new key is curspos - DIST. For example, key 4 and DIST 0.5 give 3.5.
        _a(fillto) = XDELTA - CSng(DIST * xx)


        ' Walks from curspos toward the previous key in steps of -0.00001 until the chord sum
        ' exceeds CURVLED times CINCP, and takes that parameter.
        Dim Yc As Single = LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(curspos, previousvpos, -0.00001F, CURVLED * CINCP)

        _p(fillto) = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(Yc)


        ' we then actual;ly stepp along in XX in positive direction

        CURVLED *= 2


        ' fillto reaches only 0, so exactly one point is added, or none if its key already exists.
        For I = 0 To fillto

            HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(_a(I), _p(I))

        Next


    End Sub


    ''' <summary>
    ''' Tries to add one point DIST key units after rank T. Its vector is taken where a
    ''' constant-acceleration model over the next segment first meets the CINCP conditions.
    ''' </summary>
    Public Sub DGPEHMOBOBDGHIPBABNFKKONMIJEONCIMGFP(ByVal T As Integer, ByVal DIST As Double, ByVal CINCP As Double)


        ' Runs only when the shared check for &H334 returns True.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H334) Then Exit Sub


        Dim _p(10) As VectorMath.DVector3
        Dim _a(10) As Single

        Dim fillto As Integer = -1


        Dim curspos As Single = GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(T)
        Dim curvpos As Single = CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(curspos)


        CEIBPFOHFOEJDKIGEOFEABPJAJFMCJCOGIEN = True

        HMINELFLGICGPAECMHOEELNGILKOBCODHEFD()


        ' Chord sum of the segment that starts at rank T, which bounds how far the scan below may
        ' go.
        Dim distavail As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(curspos).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC
        ' Scan step. It splits the segment into 100000000 parts, so the loop can run that many
        ' times before pc passes distavail.
        Dim lendi As Double = distavail / 100000000


        Dim last As Integer = AJNCMMCJDCBCEIKDBOBHLDFLGCHEHNLAJBJG(EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB())

        ' At the last rank there is no following segment, so the curve is extended by DIST
        ' instead. A message from the shared GEFF routine follows, and nothing else is added.
        If T = last Then

            ExtendEnd(CSng(DIST))

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC0D4))
            Return
        End If


        ' <0.00000001 is incase we are on final pt
        If distavail = 0 Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC0FA))
            Return
        End If

        Dim pc As Double = 0

        'THE CIRCULAR CASE
        Dim PREVIOUS_TNTYPERATE As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(curspos).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI
        ' Start rate and acceleration stored on rank T by the solve.
        Dim PREVIOUS_TNTYPEACCEL As Double = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(curspos).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID

        Dim doneplus As Boolean = False
        ' doneplus is fixed by the sign of CINCP. A point is accepted only once donemin matches
        ' it; with CINCP > 0, the computed acceleration must have turned positive.
        If CINCP > 0 Then doneplus = True

        Dim donemin As Boolean = False
        Dim xx As Integer = 0

        Do

            xx += 1

            pc += lendi

            If pc > distavail Then Exit Do

            Dim cpos_now As Double
            Dim cacc As Double

            ' cpos_now is the end rate 2*pc/DIST - start rate, and cacc its acceleration, as
            ' computed by PMIPHMCCCNOGIAMMMCCLGBALABMPNFHDOHCM.
            PMIPHMCCCNOGIAMMMCCLGBALABMPNFHDOHCM(PREVIOUS_TNTYPERATE, pc, DIST, cpos_now, cacc)


            ' Ratio of the trial acceleration to the acceleration the solve stored on rank T.
            Dim cspeed As Double = cacc / PREVIOUS_TNTYPEACCEL

            If cacc > 0 Then donemin = True

            ' Accepts the first pc where the end rate is positive, the sign condition holds and
            ' the ratio exceeds CINCP.
            If cpos_now > 0 AndAlso doneplus = donemin AndAlso cspeed > CINCP Then


                fillto += 1

                '   the CINCPES SHOULD BE CALCULATED ACCORDING TO THE ACTUAL INTERVAL

                _a(fillto) = LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(curspos, curvpos, 0.000001F, pc)

                ' Vector at the parameter where the chord sum from curspos toward curvpos reaches
                ' pc.
                _p(fillto) = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(_a(fillto))
                ' The stored key is rank T's key plus DIST, whatever parameter the vector came
                ' from.
                _a(fillto) = CSng(curspos + DIST)

                Exit Do
            End If
        Loop


        For I = 0 To fillto

            HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(_a(I), _p(I))

        Next


    End Sub


    ' returns prev. then next


    Public Sub LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(ByVal X As Single, ByRef y1 As Single, ByRef x1 As Single, ByRef x2 As Single, ByRef y2 As Single)


        ' Keys ascend, so the last key not above X wins and x1 becomes the bracket's start. An X
        ' below every key leaves x1 as the caller passed it.
        For Each R As KeyValuePair(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN ' we can put a binary serach here to speed it up
            If X >= R.Key Then
                x1 = R.Key
            End If
        Next


        ' Previous key, or 0 when x1 is the first key. Example: keys -1, 0, 1, 2, 7 and X 1.4 give
        ' y1 0, x1 1, x2 2, y2 7.
        y1 = FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(x1)
        ' The next-key lookup returns 0 when no key is larger, so near the end the bracket depends
        ' on the end padding.
        x2 = CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(x1) ' this also takes into account parametric 0 and 1 which needed to be hidden from end user (either Y1 and X1 would be wrong)


        y2 = CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(x2) ' this also takes into account parametric 0 and 1 which needed to be hidden from end user (either Y1 and X1 would be wrong)

    End Sub

    ''' <summary>
    ''' Searches for the parameter whose point's FALO component, divided by SPERPOINT, matches
    ''' POSINEEDED, and returns that point's NEJO component. The bracket keys are fixed from the
    ''' first parameter and are not recomputed as the parameter moves.
    ''' </summary>
    Public Function KHDMBPFOFFBEAABCPGCBDBKKJAOPLDKOOHGJ(ByVal POSINEEDED As Single, ByVal SPERPOINT As Double) As Double

        Dim iter As Integer
        Dim delta As Single
        Dim result As Double
        Dim lastPos As VectorMath.DVector3
        Dim pos As VectorMath.DVector3
        Dim acc As Single
        Dim param As Single
        Dim dt As Single
        Dim prevKey, startKey, endKey, nextKey As Single
        Dim lastDelta As Single
        Dim parap As Double

        ' When this shared check for &H338 returns True, setup is skipped and the first loop pass
        ' goes straight to the direction check with default values.
        Dim atCheck As Boolean = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H338)

        If Not atCheck Then

            ' Argument order gives prev, start, end and next keys around POSINEEDED.
            LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(POSINEEDED, prevKey, startKey, endKey, nextKey)

            param = POSINEEDED
            ' Convergence tolerance on delta.
            acc = 0.00001F
            delta = 0

            lastDelta = 0

            ' A zero scale would divide by zero in the delta below, so a message is posted and the
            ' Double default 0 is returned.
            If SPERPOINT = 0 Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC142), True)

                Return result
            End If

            Dim e As New JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL
            Dim EXT As New JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL

            iter = 0

        End If

        Do

            If Not atCheck Then

                iter += 1
                ' Gives up after 6000 steps with a message from the shared GEFF routine, then
                ' returns the last point reached.
                If iter > 6000 Then

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC16E) & POSINEEDED)
                    Exit Do

                End If

                ' The current parameter is converted with the bracket keys and the pair 0, 1, and
                ' the result is passed to the evaluator as its interpolation argument.
                parap = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(param, startKey, endKey, 0, 1)
                pos = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN( _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(prevKey).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(startKey).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(endKey).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(nextKey).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                   parap, _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(startKey).MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, _
                   BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(endKey).KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)

            End If

            ' check

            If atCheck OrElse dt > 0 Then

                ' goes away from
                If pos.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK < lastPos.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK Then
                    ' NEJO fell while the parameter rose. A message is posted and the search
                    ' continues.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC18E) & POSINEEDED)
                End If

            ElseIf dt < 0 AndAlso pos.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK > lastPos.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK Then ' coming round axis
                ' NEJO rose while the parameter fell. A message is posted and the search
                ' continues.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC1C4) & POSINEEDED)

            End If

            atCheck = False

            lastDelta = delta
            lastPos = pos

            ' Example: POSINEEDED 2, FALO 3 and SPERPOINT 2 give delta 2 - 1.5 = 0.5. The
            ' parameter then moves by 0.25.
            delta = CSng(POSINEEDED - pos.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM / SPERPOINT)

            If Math.Abs(delta) < acc Then Exit Do
            '(speperpoint needs to be larger if this function call is going to return desired results)

            If delta > 0 Then
                ' Each step moves half the remaining gap in the gap's own sign. dt keeps its sign
                ' for the direction checks on the next pass.
                dt = delta / 2
                param += dt
            End If
            If delta < 0 Then
                dt = delta / 2
                param += dt
            End If


        Loop

        Return pos.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK

    End Function


    ''' <summary>
    ''' Evaluates with brackets the caller already has: X1 previous, t start, X2 end, Y2 next.
    ''' PARAMATRIC goes to the evaluator unchanged. Each key must exist or its indexer throws
    ''' KeyNotFoundException.
    ''' </summary>
    Public Function NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(ByVal X1 As Single, ByVal t As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal PARAMATRIC As Double) As VectorMath.DVector3

        ' When the shared check for &H33C returns False, ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE is
        ' called on the first three entries. It is always called on Y2.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H33C) Then

            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X1).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

        End If

        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

        ' The start point's MCPI set and the end point's KDKL set go to the evaluator along with
        ' the four vectors.
        Dim t3d As VectorMath.DVector3 = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN( _
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                       BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                       BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                       BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                       PARAMATRIC, _
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, _
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)

        Return t3d
    End Function

    ''' <summary>
    ''' Evaluates at a curve parameter: brackets it with LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION,
    ''' converts it with the start and end keys and the pair 0, 1, then calls the shared evaluator.
    ''' </summary>
    Public Function NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(ByVal PARAMATRIC As Single) As VectorMath.DVector3
        ' accurate for relative t (the ones stored with the pos's)

        Dim X1, X2, Y2, t As Single

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H340) Then

            ' getbrackets
            ' does not handle x1 < first pt or x2  > last pt

            LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(PARAMATRIC, t, X1, X2, Y2)


            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X1).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

        End If

        ' ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE runs on the next-key entry even when the shared
        ' check skips the other three.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()

        Dim R As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(PARAMATRIC, X1, X2, 0, 1)

        Dim t3d As VectorMath.DVector3 = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN( _
                    BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(t).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                  BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                  BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                  BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                  R, BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X1).MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, _
                  BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)

        Return t3d
    End Function

    ''' <summary>
    ''' Sums the measure between consecutive samples taken every DX from AV to BV. Example: 0 to 1
    ''' by 0.25 samples five points and adds four pairs. Any tail short of BV past the last whole
    ''' step is not sampled.
    ''' </summary>
    Public Function BOGAKAOLHPPGLJHGIIODHDLNGHAGIGECOAFD(ByVal AV As Single, ByVal BV As Single, ByVal DX As Single) As Double

        Dim TOT As Double = 0

        Dim PLAST As VectorMath.DVector3
        Dim PNEW As VectorMath.DVector3

        Dim ti As Single
        Dim GOALS As Single = BV
        Dim step1 As Single = DX

        ' AV equal to BV gives one sample and a total of 0.
        For ti = AV To GOALS Step step1


            PLAST = PNEW
            PNEW = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(ti)

            ' The first sample only seeds PLAST, so no pair is added for it.
            If Not ti = AV Then

                TOT += VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(PLAST, PNEW)

            End If
        Next

        Return TOT

    End Function


    ''' <summary>
    ''' Walks from X2 toward Y2 in steps of INCP inside the bracket around SPU, and returns the
    ''' parameter where the chord sum first passes LENRQ. The search refines by restarting one step
    ''' back with a tenth of the step.
    ''' </summary>
    Public Function FGJDEDFCKCNNKNHCFAKFDDEHAKENHMNEEJAC(ByVal SPU As Single, ByVal X2 As Double, ByVal Y2 As Double, ByVal INCP As Double, ByVal LENRQ As Double) As Double

        Dim R As Double = 0
        Dim SEGLEN As Double = 0
        Dim RLAST As Double = 0

        Dim AP As Double = 0
        Dim LIMIT As Double = 0
        Dim STP As Double = 0

        Dim A1 As Single
        Dim B1 As Single
        Dim C1 As Single
        Dim D1 As Single

        Dim PCC1 As VectorMath.DVector3
        Dim PCC2 As VectorMath.DVector3

        ' When the shared check for &H344 returns True, setup and the first sample are skipped.
        Dim midway As Boolean = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H344)

        If Not midway Then

            PCC1 = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

            ' Brackets are fixed once around SPU, and every sample uses them through the
            ' five-argument evaluator.
            LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(SPU, A1, B1, C1, D1)

            LIMIT = Y2
            STP = INCP
            AP = X2

        End If

        Do

            If Not midway Then

                ' Positive steps stop once AP passes LIMIT from below; negative steps stop once it
                ' passes from above.
                If Not If(STP >= 0, AP <= LIMIT, AP >= LIMIT) Then Exit Do

                PCC1 = PCC2

                PCC2 = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(A1, B1, C1, D1, AP)

                ' The first sample at X2 has no earlier point, so no segment is added for it.
                If Not AP = X2 Then
                    SEGLEN = VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(PCC1, PCC2)
                    R += SEGLEN
                End If

            End If

            midway = False

            If (R > LENRQ) Then

                ' Takes back the segment that overshot, leaving R at the sum reached one step
                ' earlier.
                R -= SEGLEN

                ' Below 0.00001 the step is fine enough, so the result is the sample before the
                ' overshoot.
                If Math.Abs(INCP) < 0.00001 Then

                    If INCP > 0 Then
                        Return AP - INCP
                    Else
                        Return AP + INCP
                    End If

                Else

                    ' Example: LENRQ 5 with sums 2, 4, 6 at steps of 0.1 overshoots at the third
                    ' sample. The walk restarts one step back with step 0.01 and needs 1 more.
                    Return FGJDEDFCKCNNKNHCFAKFDDEHAKENHMNEEJAC(SPU, AP - INCP, Y2, INCP / 10, LENRQ - R)

                End If

            End If


            RLAST = LENRQ - R

            ' AP grows by repeated addition.
            AP += STP

        Loop

        ' getdist should always bracket
        Return 1

    End Function

    ''' <summary>
    ''' Same bracket walk as FGJDEDFCKCNNKNHCFAKFDDEHAKENHMNEEJAC, but each sample brackets itself
    ''' through the Single evaluator. Refinement stops once the step is under 0.1. Every call shown
    ''' here passes a step below 0.1, so those calls return after one pass.
    ''' </summary>
    Public Function LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(ByVal X1 As Single, ByVal X2 As Single, ByVal INCP As Single, ByVal LENRQ As Double) As Single

        Dim R As Double = 0
        Dim SEGLEN As Double = 0
        Dim RLAST As Double = 0

        Dim AP As Single = 0
        Dim LIMIT As Single = 0
        Dim STP As Single = 0
        Dim stepCount As Integer = 0

        Dim PCC1 As VectorMath.DVector3
        Dim PCC2 As VectorMath.DVector3

        ' When the shared check for &H348 returns True, setup is skipped.
        Dim midway As Boolean = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H348)

        If Not midway Then

            PCC1 = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

            STP = INCP
            LIMIT = X2
            AP = X1

        End If

        Do

            If Not midway Then

                If Not If(STP >= 0, AP <= LIMIT, AP >= LIMIT) Then Exit Do

                PCC1 = PCC2

                PCC2 = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(AP)

                ' The first sample at X1 only seeds PCC2.
                If Not AP = X1 Then
                    SEGLEN = VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(PCC1, PCC2)
                    R += SEGLEN
                End If

            End If

            midway = False

            If (R > LENRQ) Then

                R -= SEGLEN


                ' getdist should always bracket
                If Math.Abs(INCP) < 0.1 Then
                    ' A positive step returns the sample before the overshoot. A negative step
                    ' returns AP + INCP, one step further along the negative direction.
                    If INCP > 0 Then
                        Return AP - INCP
                    Else
                        Return AP + INCP
                    End If

                    ' they both return the same answer

                Else
                    ' Restarts one step back with a tenth of the step and the remaining length.
                    Return LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(AP - INCP, AP, INCP / 10, LENRQ - R)
                End If


            End If


            RLAST = LENRQ - R

            stepCount += 1
            ' AP is recomputed from X1 and the step count, so Single rounding does not build up
            ' over many steps.
            AP = X1 + stepCount * STP

        Loop

        ' Returned when the walk reaches X2 without the chord sum passing LENRQ.
        Return X2

    End Function

    ''' <summary>
    ''' Forward scan from X1 to X2 by DX. It returns the first sample where the running chord sum
    ''' reaches LENRQ, or X2 if none does. A LENRQ of 0 or less returns X1 at once, since R starts
    ''' at 0.
    ''' </summary>
    Public Function DEHNOKHMCHMIPHHCDOKJLIIICELLKIDDBKNA(ByVal X1 As Single, ByVal X2 As Single, ByVal DX As Single, ByVal LENRQ As Double) As Single

        Dim PCC1 As VectorMath.DVector3 = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

        Dim R As Double = 0
        Dim R2 As Double = 0
        Dim PCC2 As VectorMath.DVector3
        Dim GOALP As Single
        Dim ACTT As Double

        For GOALP = X1 To X2 Step DX

            PCC1 = PCC2
            PCC2 = NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(GOALP)

            ' The first sample at X1 only seeds PCC2.
            If Not GOALP = X1 Then
                R2 = VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(PCC1, PCC2)
                R += R2
            End If


            If R >= LENRQ Then
                Return GOALP
            End If

            ACTT = R - LENRQ


        Next

        Return X2
    End Function

    ''' <summary>
    ''' Splits span X1 in half. Y1 is taken as the start rate and Z1 as the acceleration on the
    ''' first half; the second half takes whatever average rate covers the rest of DIST. The result
    ''' is the distance reached at X2.
    ''' </summary>
    Private Function SplitDistance(ByVal KP As Integer, ByVal DIST As Double, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Z1 As Double, ByVal Z2 As Double) As Double
        ' DONT TRUST THIS ONE

        Dim k As Integer
        Dim d As Double
        Dim DG As Double
        Dim V1 As Double
        Dim O1 As Double
        Dim AV As Double
        Dim av1 As Double
        Dim FL1 As Double
        Dim fl2 As Double
        Dim MND As Double
        Dim axw As Double

        ' When the shared check for &H34C returns True, the half-span setup is skipped and d stays
        ' 0.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H34C) Then

            k = 2

            d = X1 / k

            DG = d

            V1 = Z1 * 1
            O1 = Y1 + V1 * d
            ' Average of the start and mid rates times the half span, i.e. the distance covered in
            ' the first half.
            AV = ((Y1 + O1) / 2) * d
            av1 = AV / d
            FL1 = DIST - AV
            fl2 = FL1 / d
            ' The end rate that gives the second half its average rate fl2, under constant
            ' acceleration from O1.
            MND = (2 * fl2) - O1
            axw = (MND - O1) / d

        End If

        ' gi is the part of X2 inside the first half, co the part beyond it.
        Dim gi As Double = X2

        Dim co As Double = 0

        If gi > d Then
            gi = d
            co = X2 - d

        End If

        ' Above 2, KP halves on each recursion, and the part of X2 being measured is split again
        ' inside the half it falls in.
        If KP > 2 Then

            If co = 0 Then
                Dim xx As Double = SplitDistance( _
                    CInt(KP / 2), av1 * gi, d, gi, Y1, V1, Z2)

                Return xx
            End If

            Dim xr As Double = SplitDistance( _
                CInt(KP / 2), DIST - av1 * gi, d, co, O1, axw, V1)

            Return xr + av1 * gi

        End If

        ' Example: X1 2, Y1 1, Z1 1, DIST 5 give d 1, O1 2, first-half distance 1.5 and
        ' second-half rate 3.5. X2 1.5 then gives 1.5 + 3.5 × 0.5 = 3.25.
        SplitDistance = av1 * gi + fl2 * co

    End Function


    ''' <summary>
    ''' Like SplitDistance, but the split is at half the distance rather than half the span. AW is
    ''' the time to cover DIST/2 from rate Y1 under acceleration Z1, and the rest of X1 covers the
    ''' remaining half.
    ''' </summary>
    Private Function SplitDistanceAccel( _
                                  ByVal KP As Integer, ByVal DIST As Double, ByVal X1 As Double, _
                                  ByVal X2 As Double, ByVal Y1 As Double, _
                                  ByVal Z1 As Double, ByVal Z2 As Double) As Double

        Dim k As Integer
        Dim d As Double
        Dim V1 As Double
        Dim AW As Double
        Dim D2 As Double
        Dim O1 As Double
        Dim AV As Double
        Dim av1 As Double
        Dim FL1 As Double
        Dim fl2 As Double
        Dim MND As Double
        Dim axw As Double
        Dim gi As Double
        Dim co As Double

        ' When this shared check for &H350 returns True, the setup is skipped and the split below
        ' uses default values.
        Dim atSplit As Boolean = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H350)

        If Not atSplit Then

            k = 2

            ' Half of the distance, which the first part must cover.
            d = DIST / k



            ' APPLIES TO ALL CASES

            V1 = Z1 * 1

            ' Solves Y1*t + V1*t²/2 = d for t. A zero V1 divides by zero, and in Double that gives
            ' Infinity or NaN rather than an exception.
            AW = (Math.Sqrt(((2 * (1 * V1) * d) + ((Y1 ^ 2)))) - Y1) / (1 * V1)

            D2 = X1 - AW

            O1 = Y1 + V1 * AW


            ' Equals d when AW is exact, since this is the distance covered in time AW.
            AV = ((Y1 + O1) / 2) * AW

            av1 = AV / AW


            FL1 = DIST - AV
            fl2 = FL1 / D2

            MND = (2 * fl2) - O1
            ' Example: DIST 4, Y1 1, Z1 2 and X1 3 give d 2, AW 1, O1 3, D2 2, second-half average
            ' 1 and acceleration -2.
            axw = (MND - O1) / D2

            gi = X2

            co = 0

        End If

        ' Split X2 at AW. Continuing the example, X2 2 gives gi 1 and co 1.
        If atSplit OrElse gi > AW Then
            gi = AW
            co = X2 - AW


        End If

        If KP > 2 Then

            If co = 0 Then
                Dim xx As Double = SplitDistanceAccel( _
                    CInt(KP / 2), av1 * gi, AW, gi, Y1, V1, Z2)

                Return xx
            End If


            ' Above 2, KP halves on each recursion, and the part beyond AW is measured with the
            ' second part's start rate and acceleration.
            Dim xr As Double = SplitDistanceAccel( _
            CInt(KP / 2), DIST - av1 * gi, D2, co, O1, axw, V1)

            Return xr + av1 * gi


        End If

        ' X2 inside the first part: average of the start rate and the rate at gi, times gi.
        If co = 0 Then

            Dim v2 As Double = (Y1 + V1 * gi)
            Dim av2 As Double = (Y1 + v2) / 2

            Dim full As Double = av2 * gi

            Return full

        End If

        Dim V3 As Double = O1 + axw * co


        Dim aw3 As Double = (V3 + O1) / 2

        ' First part's distance plus the average of O1 and the rate at co, times co. In the
        ' example this is 2 + 2 × 1 = 4, the full DIST.
        SplitDistanceAccel = AV + (aw3 * co)


    End Function


    Public Function CNPAIIPJFFBEAJLFLEHOEDEGBLBFHJNLLAFF(ByVal CPOSPREVDELTA As Double, ByVal CPOSCUR As Double, ByVal WL As Double, ByVal NP As Double, ByVal INCP As Double) As Double


        Dim CPOSNEW_MINDELTA As Double

        Return CPOSNEW_MINDELTA

    End Function

    ''' <summary>
    ''' Evaluates at parameter choose by arc position. The companion curve turns choose into a
    ''' running chord sum, the sum is turned into a parameter inside the bracket by a chord walk,
    ''' and the evaluator runs there.
    ''' </summary>
    Public Function EGHJHOAOCICKCLHCGFBJLMLHEOPONNOPIBCE(ByVal choose As Single) As VectorMath.DVector3

        Dim T1 As Double
        Dim T2, t3, t4 As Double
        Dim T5, t6 As Double
        Dim T8 As Double

        Dim x1 As Single
        Dim X2, X3 As Single
        Dim y2 As Single


        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H354) Then

            ' Out order gives x1 previous, X2 start, X3 end and y2 next.
            LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(choose, x1, X2, X3, y2)


            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(x1).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X3).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(y2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()


            ' Companion lookup scaled by solverTime. The companion must already exist, which the
            ' first solve ensures.
            T1 = AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN.KHDMBPFOFFBEAABCPGCBDBKKJAOPLDKOOHGJ(choose, solverTime)

            ' Chord sum still needed past the previous key's stored running sum.
            T2 = T1 - BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(x1).GADJBPKLNJOKHJGKFLMJMNFJHJFGHNMBHKPJ

            t3 = T2 / BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

            t4 = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC - T2

            ' Walks from the start key toward the end key every solverStep until the chord sum
            ' passes T2.
            T5 = LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(X2, X3, solverStep, T2)

        End If

        t6 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(T5, X2, X3, 0, 1)

        T8 = t6

        ' For choose below 15, a converted value outside 0 to 1 posts a message through
        ' FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK. Evaluation still goes ahead.
        If choose < 15 AndAlso (T8 > 1 Or T8 < 0) Then

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC1FA), True)

        End If

        Dim Q As VectorMath.DVector3 = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(x1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                 BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                 BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X3).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                 BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(y2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
                   T8, BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, _
               BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X3).KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)


        Return Q

    End Function

    ''' <summary>
    ''' Evaluates at parameter choose with the constant-acceleration model the solve stored. It
    ''' computes how much of the segment's chord sum is covered at choose, and uses that share as
    ''' the interpolation argument.
    ''' </summary>
    Public Function BDKJEHDCCJJHPALJCCNPMEDKIODNMNJLNKLJ(ByVal choose As Single, Optional ByVal useweighteddist As Boolean = False) As VectorMath.DVector3

        Dim T1 As Double
        Dim T2, rate, T4 As Double
        Dim T5 As Double
        Dim T8 As VectorMath.DVector3
        Dim YDOT As Double


        Dim dist1 As Double

        Dim x1, Y1 As Single
        Dim X2 As Single
        Dim y2 As Single

        Dim nx2 As Double

        Dim acc1 As Double

        Dim s1 As Double
        Dim s As Double


        Dim act1 As Double

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H358) Then

            ' Out order gives x1 previous, Y1 start, X2 end and y2 next.
            LPPLBGKDDLHGJJJOHPKPAJOILNFIJHPAEION(choose, x1, Y1, X2, y2)


            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(x1).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(y2).ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()



            ' Start rate stored on the segment's start key by the solve.
            s = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI

            dist1 = X2 - Y1

            rate = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC / dist1

            ' End rate and acceleration for the segment, by the same formula the solve uses.
            nx2 = (2 * rate) - s

            acc1 = (nx2 - s) / dist1

            act1 = choose - Y1

            ' Rate at choose and average rate since the segment start. Example: start rate 1,
            ' chord sum 4, width 2 give end rate 3 and acceleration 1. Offset 1 then gives rate 2,
            ' average 1.5, covered 1.5 and share 0.375. Offset 2 gives share 1.
            T1 = s + acc1 * act1

            s1 = (s + T1) / 2

            ' A negative end rate records a message built from curveName, the start key and the
            ' end key in a shared field. Only the first is kept, because the field is written only
            ' while it is Nothing.
            If nx2 < 0 AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.GKBKHCOLCOAINEHAJEAEBCICJNCHGOHPGFIG Is Nothing Then

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.GKBKHCOLCOAINEHAJEAEBCICJNCHGOHPGFIG = curveName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC21E) & Y1 & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC268) & X2

            End If

        End If

        YDOT = s1 * act1

        T2 = YDOT / BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC

        ' When the shared flag or useweighteddist is set, the share is replaced by the parameter a
        ' chord walk finds for the covered amount, converted with the start and end keys.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.FGIJEPMHGBAJKGHJKOIHLKMDNJHNCFMDOAAG Or useweighteddist Then

            T5 = LBDCPJDCACGAPFCIABOIGJGPFDNALNPGIMCN(Y1, X2, solverStep, YDOT)

            T2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(T5, Y1, X2, 0, 1)

        End If

        If choose < 15 AndAlso (T2 > 1 Or T2 < 0) Then

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&HC274), True)

        End If

        T4 = T2


        T8 = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(x1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
         BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
         BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
         BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(y2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, _
         T4, BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(Y1).MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, _
         BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(X2).KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)

        Return T8

    End Function


#Region "GET/SET"

    ' DOES NOT INCLUDE END POINT
    Public ReadOnly Property HMDCGCDBDFGMGMDANEDOBPKBHFODFNIGACID() As Integer
        Get
            ' Counts every stored key, padding entries included.
            Return BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Count
        End Get
    End Property


    ' blank dupe

    Public Sub CBFBKBCBHHGBLBIAPJLLEOBJOIPBGOFCACNF(ByVal X As Single, ByVal type As String)
        ' An existing key returns without replacing the point or marking the curve dirty.
        If BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(X) Then Exit Sub
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(X, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(type))
        needsSolve = True
    End Sub


    Public Sub HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(ByVal X As Single, ByVal A As IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM)

        ' Duplicate keys are skipped without touching needsSolve.
        If BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(X) Then Exit Sub

        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(X, A)
        needsSolve = True

    End Sub

    Public Sub HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(ByVal X As Single, ByVal h As VectorMath.DVector3)

        ' Duplicate keys are skipped without touching needsSolve.
        If BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(X) Then Exit Sub

        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(X, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(h))
        needsSolve = True

    End Sub


    ''' <summary>
    ''' Appends a point T key units after the largest key, extended linearly from the last two
    ''' points. Example: last key 3 at (4,0,0), previous at (2,0,0) and T 0.5 add key 3.5 at
    ''' (6,0,0).
    ''' </summary>
    Private Sub ExtendEnd(ByVal T As Single)

        ' Largest key, never below 0.
        Dim i As Single = EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB()

        Dim prev As Single = FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(i)

        Dim t3d As VectorMath.DVector3 = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(i).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM - BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(prev).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM

        ' SortedDictionary.Add throws if i + T is already a key, for example when T is 0.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(i + T, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(i).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM + t3d))
        needsSolve = True

    End Sub

    ''' <summary>
    ''' Adds padding so brackets exist at both ends: a point at key -1, then unless add_to_end is
    ''' True, a point at the largest key plus 5. Key 0 must exist, since the front padding reads it.
    ''' </summary>
    Public Sub LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH(Optional ByVal add_to_end As Boolean = False)

        ' Returns without padding when the shared check for &H35C returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&H35C) Then Exit Sub


        'DISTANCE FROM LAST POINT TO SECOND LAST POINT

        Dim FIRSTPT As Single = 0


        Dim CHG As VectorMath.DVector3

        ' Returns the smallest key when it is at most 0.001, otherwise 0. With 0 as the first key,
        ' CHG is a zero vector and the -1 padding copies key 0's vector.
        Dim LAST As Single = EJHCEHBEELHFKJCPANCPGHELHBAGEKGIPBGH(0.001F)


        CHG = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(LAST).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM - BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(FIRSTPT).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM

        ' SEARCHING FOR 0

        If Not BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(-1) Then
            BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(-1, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(FIRSTPT).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM - CHG))
        End If

        needsSolve = True


        ' The reversal passes True, so it gets only the front padding.
        If add_to_end Then Exit Sub

        ' SEARCHING FOR LAST ELEEMNT

        LAST = EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB()
        ' Example: keys 0, 1, 2 give LAST 2 and FIRSTPT 1. The new point at key 7 is key 2's
        ' vector plus the step from key 1 to key 2.
        FIRSTPT = FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(LAST)


        CHG = BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(LAST).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM - BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(FIRSTPT).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM


        ' Each call that reaches here adds another end point 5 past the current largest key,
        ' previous padding included.
        BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Add(LAST + 5, New IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM(BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(LAST).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM + CHG))

    End Sub

    ''' <summary>
    ''' Key just before k. Both a missing k and the first key give 0: the function default in one
    ''' case, PT0's starting value in the other.
    ''' </summary>
    Public Function FEIHNKPAALHIMJHKJABOHHBHPLGGCHOAGFBG(ByVal k As Single) As Single ' prev key

        Dim PT0 As Single


        For Each R As KeyValuePair(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN
            If k = R.Key Then Return PT0
            PT0 = R.Key
        Next

    End Function

    ''' <summary>
    ''' Keys ascend, so this returns the smallest key when it is at or below k. Otherwise no key
    ''' matches and the Single default 0 comes back.
    ''' </summary>
    Public Function EJHCEHBEELHFKJCPANCPGHELHBAGEKGIPBGH(ByVal k As Single) As Single


        For Each R As KeyValuePair(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN


            If k >= R.Key Then Return R.Key

        Next

    End Function

    ''' <summary>
    ''' First key strictly above k, or the Single default 0 when none is.
    ''' </summary>
    Public Function CBFOIACLKCCLNOHJHJPBGFDJPCAJHHKLBNBI(ByVal k As Single) As Single ' next key

        For Each R As KeyValuePair(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN
            If k < R.Key Then Return R.Key
        Next

    End Function


    ''' <summary>
    ''' RETVAL starts at 0, so an empty store or one with only negative keys gives 0.
    ''' </summary>
    Public Function EJBKMNKOFNNPLGMJNHPPOJGFPMFECMPFABMB() As Single ' largest kay, 0 based

        Dim RETVAL As Single = 0

        For Each R As KeyValuePair(Of Single, IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM) In BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN

            If R.Key > RETVAL Then
                RETVAL = R.Key
            End If

        Next
        Return RETVAL

    End Function
#End Region

End Class
End Namespace
