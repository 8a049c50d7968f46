' Two classes live here: a panel and a background connectivity checker. The panel's setup method
' gives four of its fields their caption strings and runs setup on four others. Its layout method
' sizes and places the panel between two elements reached through shared state. Its update method
' passes each frame on to those four children only while the panel is visible. The checker starts
' a BackgroundWorker that asks wininet whether any connection exists and, if so, resolves a host
' name. It reports progress through public Boolean flags that other code polls.
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.ComponentModel
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports LFMLODFEACGIELHPHJMPHNJBCHDCJHMEIKCN
Imports FDCDHGCJCJHAHKGNIENEPKOAEECJJPMELGPE
Imports JMLAKPDGHGDEMJFADCAINNLMLABBGFNJHNEG
Imports MNOHIDOJENACAKBEPNLEKJNGOJDKPJICAMCL
Imports AEGFBBMLHCGDKFKICGEGCPFJEPCHEHLIJNJI
Imports COEMABFFJNGOOFBHHMMMKFCEDLDJINHFFFGE
Imports DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
Imports JEEHMNOJLJMFMOLELMCHGIAKLHFIGHNKMNONA
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class JODEGBGJPFGAINPCENEILAJHNCFEDGAOHBNL
    Inherits FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN

    Private WithEvents Box As LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA
    Private WithEvents Close As GuiButton

    Public HHPJOFLHCHCKINHHJLCNJBILJMCPNJPMONDD As FKKHHKOCEAMPFJBKOAFNCBIFGOGKNFCMAEOP
    Public IDAMGJEGFCEEDKAFFNIHLOAEMOGPCKGJOPGJ As DLGCKKCEPLCLAEICKGFAAPAJNNOGDAKMJPPO
    Public FDCICGGDKBJLKLJLLOKPICKBPIHCFLCDFEBN As AONKGOFGIBAALIILOOGAICCDHMDOEJGLEOLM
    Public DFPMOCHKAAKNGFKBCEHAEGAIEDKFLIAOHKJA As ILEPCJDLDGHNNOGNHPHAEJGNGDCDOOHAAICL
    Public AJEJFLNFJPKADFOELINFANNLGNIEALBKJMGD As NMLLNBIGBGJHMLDBLLDGBFBGCANNGEBPIDMH
    Public FCCHHEOOIGCBGKPNIPHGLGIMHKIOCOJEJPGK As LPJNHBHNAOABLDMHLGIDFOLJLKBCCJAGKDJP

    Public FJPFFBCLNOLKDOFFMOGIIBJAHOHEFFAODBIM As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Public GAEGJDFJNKIAKOKFNLIJGLBBIKJMFGLEGCNJ As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Public BKIKAKJCFCANFNEDBFJIKEHJIBBCOEOEFDOK As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Public PJIMDOAGFAHIKAPIOBAGBEHMHAMOFFGPMEHD As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Public HILGMBCJNBDLOPBCDEEAPHMEDKFPKDAKPFEA As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Public MPFJEAJCNIMJEGJNBBHNIOCONEGPMBLCKGBF As IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF


    ''' <summary>
    ''' Passes each of four fields a fixed caption string, then runs the same-named setup on the
    ''' other four child fields. It should run before the first update, which uses those children.
    ''' </summary>
    Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        FJPFFBCLNOLKDOFFMOGIIBJAHOHEFFAODBIM.HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL("SORT COMBATANTS")
        GAEGJDFJNKIAKOKFNLIJGLBBIKJMFGLEGCNJ.HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL("SORT PLANETS")
        BKIKAKJCFCANFNEDBFJIKEHJIBBCOEOEFDOK.HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL("GARRISON")
        PJIMDOAGFAHIKAPIOBAGBEHMHAMOFFGPMEHD.HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL("DIPLOMACY")
        HHPJOFLHCHCKINHHJLCNJBILJMCPNJPMONDD.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        FDCICGGDKBJLKLJLLOKPICKBPIHCFLCDFEBN.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        IDAMGJEGFCEEDKAFFNIHLOAEMOGPCKGJOPGJ.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        FCCHHEOOIGCBGKPNIPHGLGIMHKIOCOJEJPGK.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
    End Sub

    Public Sub CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
        Box.CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
    End Sub
    Public Sub KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        ' Layout is only done when this call with the given argument returns True; otherwise size
        ' and position stay as they were.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3848) Then
            Try
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK IsNot Nothing Then
                    Dim MaxBoxWidth As Integer = 250
                    ' The height fills the gap between two elements: the lower one's top, minus
                    ' the upper one's bottom edge, minus 20. For example, with the upper element
                    ' at y 100 and 40 tall and the lower at y 600, the height is 600 - 140 - 20 =
                    ' 440.
                    Dim MaxBoxHeight As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.ANIONCNGAPMCMBLBGFCIONDHKMHMGMFKPAPI.Position.y - (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.Position.y + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.Size.y) - 20
                    Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(MaxBoxWidth, MaxBoxHeight)
                    ' The panel starts 10 below the upper element, at y 150 in the example, so it
                    ' ends at 590, 10 above the lower element.
                    Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(30, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.Position.y + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.Size.y + 10)
                    ' The inner box is 15 narrower and 20 shorter than the panel, 235 by 420 in
                    ' the example.
                    Box.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(MaxBoxWidth - 15, MaxBoxHeight - 20)
                    ' This reads Me.Size just after it was set, so Close sits 25 in from the right
                    ' edge (x 225 for width 250) and 5 from the top.
                    Close.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Size.x - 25, 5)
                    ' Brought to front so Close draws above the box where they overlap.
                    Close.BringToFront()
                End If
            Catch e As Exception
            End Try
        End If
    End Sub

    Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        ' Base update always runs, so hidden panels still get base processing; the children are
        ' skipped while hidden.
        Me.BaseUpdate()
        If Me.Visible Then
            HHPJOFLHCHCKINHHJLCNJBILJMCPNJPMONDD.INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()
            FDCICGGDKBJLKLJLLOKPICKBPIHCFLCDFEBN.INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()
            IDAMGJEGFCEEDKAFFNIHLOAEMOGPCKGJOPGJ.INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()
            FCCHHEOOIGCBGKPNIPHGLGIMHKIOCOJEJPGK.INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()
        End If
    End Sub

    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
    End Sub

    ''' <summary>
    ''' Clicking Close calls a shared routine, then the same-named method on an object reached
    ''' through shared state.
    ''' </summary>
    Private Sub Close_MouseClick(ByVal sender As Squid.Control) Handles Close.OnMouseClick
        DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
    End Sub
End Class

Public Class DJAAHPMMILIGJNCJNNIIEHKMFPABAMLNIMNH

    ''' <summary>
    ''' Declares the wininet call used below: a nonzero result means some connection exists, and the
    ''' flags it writes to p0 are ignored.
    ''' </summary>
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" Alias _
          "InternetGetConnectedState" (ByRef p0 As Integer, ByVal p1 As Integer) As Integer

    Private connectionWorker As BackgroundWorker

    ''' <summary>
    ''' Result of the DNS lookup; stays False when no connection is found or the check is cancelled.
    ''' </summary>
    Public KOBDFFNOKBNACJHNEDGILGFIBCNJNMCGPHDH As Boolean
    ''' <summary>
    ''' Set to True only when a worker pass runs to its end without cancellation.
    ''' </summary>
    Public MEKDLNPFMIPNPEMAHIPABLJIFFFBMKBMNOIJ As Boolean

    Private checkStartTime As Double
    ''' <summary>
    ''' True from the start of a check until the worker ends or sees cancellation.
    ''' </summary>
    Public GDMAKBDJHLNMFMIIDPGDDHCPFGLPBGCOOEBA As Boolean

    Public ReadOnly Property KMCILKGCNKIHIONHGMIHGIBHHBGAKLGMGNBP As Double
        Get
            ' Derived from the timestamp stored when the latest check began.
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OGIMDGOGKHEAFABPBAFGEFGMIKJGBIMKPHMD(checkStartTime)
        End Get
    End Property

    ''' <summary>
    ''' Cancellation is enabled here, so the cancel method's condition always holds.
    ''' </summary>
    Public Sub New()

        connectionWorker = New BackgroundWorker()
        connectionWorker.WorkerReportsProgress = True
        connectionWorker.WorkerSupportsCancellation = True
        AddHandler connectionWorker.DoWork, AddressOf Worker_DoWork
        AddHandler connectionWorker.ProgressChanged, AddressOf Worker_ProgressChanged
        AddHandler connectionWorker.RunWorkerCompleted, AddressOf Worker_RunWorkerCompleted

    End Sub

    Public Sub EMOINBNJKLKFAMKFDNBJLEFIDFMLFPCIACEG()
        ' A call while a check is running is ignored, so only one check runs at a time.
        If Not connectionWorker.IsBusy Then
            ' All flags are reset before the worker starts, so pollers never see a result from an
            ' earlier check as the new one.
            GDMAKBDJHLNMFMIIDPGDDHCPFGLPBGCOOEBA = True
            MEKDLNPFMIPNPEMAHIPABLJIFFFBMKBMNOIJ = False
            KOBDFFNOKBNACJHNEDGILGFIBCNJNMCGPHDH = False
            checkStartTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
            connectionWorker.RunWorkerAsync()
        End If
    End Sub
    Public Sub GEADEOPMEPDJPLEJKAMKCEINLBHBIAAJBMLD()
        ' Only requests cancellation; the worker checks for it once, between the connection test
        ' and the DNS lookup.
        If connectionWorker.WorkerSupportsCancellation = True Then
            connectionWorker.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Shared, so the connection test works without an instance.
    ''' </summary>
    Public Shared Function HPAICOOKEBBALKDNKFBPPJBMPAKAFDLMEFJK() As Boolean
        Dim Description As Integer
        Return InternetGetConnectedState(Description, 0) <> 0
    End Function

    Public Function EICECHEFIFFIOKBINEFDHHMBDOMCKKDEOGNJ() As Boolean
        Try
            ' The host entry is not used; success of the resolution alone counts as reachability,
            ' and any exception returns False.
            Dim hostEntry As IPHostEntry = Dns.GetHostEntry("microsoft.com")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' Traced: with no connection the result stays False, and the pass still ends with
        ' completed True and running False. With a connection but cancel pending, the pass stops
        ' and completed stays False.
        KOBDFFNOKBNACJHNEDGILGFIBCNJNMCGPHDH = False
        If (HPAICOOKEBBALKDNKFBPPJBMPAKAFDLMEFJK()) Then
            If worker.CancellationPending Then
                e.Cancel = True
                GDMAKBDJHLNMFMIIDPGDDHCPFGLPBGCOOEBA = False
                Return
            End If
            KOBDFFNOKBNACJHNEDGILGFIBCNJNMCGPHDH = EICECHEFIFFIOKBINEFDHHMBDOMCKKDEOGNJ()
        End If
        MEKDLNPFMIPNPEMAHIPABLJIFFFBMKBMNOIJ = True
        GDMAKBDJHLNMFMIIDPGDDHCPFGLPBGCOOEBA = False
    End Sub
    ''' <summary>
    ''' Neither the cancelled nor the error case takes any action; the flags set in DoWork are the
    ''' only outcome.
    ''' </summary>
    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Cancelled Then
        ElseIf Not (e.Error Is Nothing) Then
        End If
    End Sub
    Private Sub Worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
    End Sub

End Class
End Namespace
