' Movie recording: the names the program calls the recorder by, free disk space, the AVI file calls, and the per-frame movie shot.
Imports System.IO
Imports System.Runtime.InteropServices
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class VideoRecorder
    Public Function HLPICBPLIPLJHKPNNGHDKIJIKHPHKAHMKJHA() As Integer
        Return FrameMultiplier
    End Function
    Public Sub KPFCIANPFOGJNMLEJIGFLOEBNBOOBDNGCOHG(ByVal frames As Integer)
        FrameMultiplier = frames
    End Sub
    Public Sub FKHKJFFBLOLAHNHIHGDDLJKIOMMEFJMOIGLO()
        StartCapture()
    End Sub
    Public Sub BOCFFGOEAAMJIKDGDJJLKPENIBOFLIKNAPLD()
        Stop_Capture()
    End Sub
    Public Sub MHJFHMCNAOEPFCDFLEDMIEHOGDHNJIFFNMHN()
        Reset()
    End Sub
    Public Sub KOHCGPNHALLFPBCFKHPGDICJANFOBPEGMBAP()
        Render_Frame()
    End Sub
    Public Function IHMIFNCLLPCBHNFMCCLJCBGNMLIFIAAFPAHJ() As Boolean
        Return IsCapturing()
    End Function
    Public Function NKOPLHOMHHJCJHPKMNHCDDJHINHAHALCHNKG() As Boolean
        Return IsPaused
    End Function
    Public Function ALMLAANAEODFBFLOMNAPKIFMJIDPDBNIFDAJ() As Boolean
        Return HasEnoughDiskSpace
    End Function
    Public Function CCKCLHHJBNFMPCLMNKJKNNGCACPIJCPIJFIH() As Double
        Return FrameDuration
    End Function
    Public Function BCEKNDABGLNKAJHLHMOCPBGEAGOFGFIAOIPA() As Double
        Return VideoLength
    End Function
    Public Function OHAAJEJGFHBLOOGNNHDMALAOKHAMLAINANPD() As Integer
        Return FrameCount
    End Function
    Public Function OFLMAMJMBDOIBNILOMKIBMAHFDPEACHJCMCA() As Date
        Return StartTime
    End Function

    ' Free and total bytes of the drive holding the folder (in place of the kernel32 call, which Mono lacks); 0 on failure.
    Private Function GetDiskFreeSpaceEx(ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailable As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Long
        Try
            Dim d As New DriveInfo(Path.GetPathRoot(Path.GetFullPath(lpDirectoryName)))
            lpFreeBytesAvailable = d.AvailableFreeSpace : lpTotalNumberOfBytes = d.TotalSize : lpTotalNumberOfFreeBytes = d.TotalFreeSpace
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class

Partial Public Class FAEPDPIHKBENLIFHGNFBCDKMMFFAIAAIKJEE
    ' One movie frame: the numbered shot that the recorder's frame divisor lets through; True when it was taken.
    Public Shared Function DIGCODGEFLJHFFNDMNPFIHNCHKANFNIGNBIL() As Boolean
        Return TakeProfilerScreenshot()
    End Function
    ' Single shot (the render loop's screenshot flags) and the layer series.
    Public Shared Sub AKLEMBBCPBDALAIONNAEKPNOJCOFBGLKJLNB(Optional ByVal szFilenameOverride As String = "", Optional ByVal addDate As Boolean = True, Optional ByVal isSong As Boolean = False, Optional ByVal suffix As String = "")
        TakeScreenshot(szFilenameOverride, addDate, isSong, suffix)
    End Sub
    Public Shared Sub DAJHDDOECEFJAHFPADGGDMEGOJJDDPPLDKHH()
        TakeScreenshotSeries()
    End Sub
End Class

' Video-for-Windows file calls (AVIFileOpen, AVIFileCreateStream, AVIStreamSetFormat, AVIStreamWrite, releases) done in
' managed code: they write an uncompressed AVI file (RIFF, one video stream, index).
Public Module CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF
    Public Structure FrameRect
        Public left, top, KEEFBKMHBKMKLPOJJAFFLAGJCMMMLBOMFGLL, PHPPGKFJOEGJONLLKFCCNONDMKLFCNHNEDCA As UInt32
    End Structure

    ' Stream header: type, handler, scale, rate, buffer size, quality, frame rectangle, name.
    Public Structure HCIGNDNECNPOGDLDGNNJOPMMLMCLBLBHLJOI
        Public CINAHMOCGFPPMJFOGJANBCPEPIEIHIKOAHCH, ELCOKLAHECBAIFALHJIPIBIMGBFNJEHFLKFD, NNJPBDFLMGEDGFOIMKFDNLMAJDAJICENENIE, NLGHLIBOKEIJOAAIABEEOAIFGFFKBCOBJHNL As UInt32
        Public LOBGKGFHLMLGPOHOCCFPPCENLNCOCOMHILGM, NHOOFNLBFEHNOCPIPDICDFMHAGOFKKAMDPLD As UInt32
        Public FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ As FrameRect
        Public MOKJPKCIFMEMGAABGNKJHKKBJGFNONGMGEKI As UShort()
    End Structure

    ' BITMAPINFOHEADER (40 bytes).
    <StructLayout(LayoutKind.Sequential)> Public Structure GEAINMMNOAPCCKHBBGGKCLDDIPCEJKPHJOBG
        Public BMGJEHNMMJBHKPFENNHIINHJPHMHNBIPAAJF As UInt32
        Public OPJNGIFNABFDHOJFOIFOBLONEMAHPGPPJMDP, KBMAHPAEBDOKLEBJFPEJDNIINNAIMCDBMONC As Integer
        Public DFFPPGEGBAOOOCEMNGAOHIKKELLGFNMLBBCN, JKFFGAKIDNOKLGDNIDODENNGNLIAMAPDHDDE As Short
        Public Compression, KAJHFEHNJHPMHDGPMDNLGICFDLEEAFOJICNI As UInt32
        Public XPelsPerMeter, YPelsPerMeter As Integer
        Public ClrUsed, ClrImportant As UInt32
    End Structure

    Private Class AviFile
        Public Stream As FileStream, Info As HCIGNDNECNPOGDLDGNNJOPMMLMCLBLBHLJOI, Format As GEAINMMNOAPCCKHBBGGKCLDDIPCEJKPHJOBG
        Public ReadOnly Sizes As New List(Of Integer), Offsets As New List(Of Integer)
    End Class
    Private ReadOnly Files As New Dictionary(Of Integer, AviFile)
    Private NextHandle As Integer

    Public Sub BADPNADJCDEAOHFJLMDPGGLHOCCJDHHFCLOO()
    End Sub
    Public Sub EILLAPNGCKPCFOLLGBFHKGKCHLMHLNCDPJGI()
    End Sub

    ' Opens (creates) the file; the handle also serves as the stream handle.
    Public Function NCMCNBCGELDCNKMFHGCBNJLIPKBEPGPIENFH(ByRef pFile As Integer, ByVal sFile As String, ByVal mode As Integer, ByVal handler As Integer) As Integer
        Try
            NextHandle += 1
            Files(NextHandle) = New AviFile With {.Stream = New FileStream(sFile, FileMode.Create, FileAccess.ReadWrite)}
            pFile = NextHandle
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function POAKAIGFECACGMPPHNLJDOCGBAAEFFLHEIOE(ByVal pFile As Integer, ByRef pStream As IntPtr, ByRef info As HCIGNDNECNPOGDLDGNNJOPMMLMCLBLBHLJOI) As Integer
        If Not Files.ContainsKey(pFile) Then Return -1
        Files(pFile).Info = info
        pStream = New IntPtr(pFile)
        Return 0
    End Function

    ' Sets the frame format and writes the headers; the frame counts and sizes are filled in on release.
    Public Function HNGLBKIPMNEMPLFGMEKPJEBCECBFEGKMJKFG(ByVal pStream As IntPtr, ByVal lPos As Integer, ByRef format As GEAINMMNOAPCCKHBBGGKCLDDIPCEJKPHJOBG, ByVal cbFormat As Integer) As Integer
        Dim f As AviFile = Nothing
        If Not Files.TryGetValue(pStream.ToInt32(), f) Then Return -1
        f.Format = format
        WriteHeaders(f, 0, 0)
        Return 0
    End Function

    ' Appends one frame of cb bytes read from lpBuffer.
    Public Function EBAILMDHLIHGOILGKKJJDOHHGLPNECMJNAKC(ByVal pStream As IntPtr, ByVal lStart As Integer, ByVal lSamples As Integer, ByVal lpBuffer As IntPtr, ByVal cbBuffer As Integer, ByVal dwFlags As Integer, ByVal plSampWritten As Integer, ByVal plBytesWritten As Integer) As Integer
        Dim f As AviFile = Nothing
        If Not Files.TryGetValue(pStream.ToInt32(), f) OrElse f.Stream.Length = 0 Then Return -1
        Dim data(cbBuffer - 1) As Byte
        Marshal.Copy(lpBuffer, data, 0, cbBuffer)
        Dim w As New BinaryWriter(f.Stream)
        f.Stream.Seek(0, SeekOrigin.End)
        f.Offsets.Add(CInt(f.Stream.Position) - 220)
        f.Sizes.Add(cbBuffer)
        w.Write(Text.Encoding.ASCII.GetBytes("00db")) : w.Write(cbBuffer) : w.Write(data)
        If cbBuffer Mod 2 = 1 Then w.Write(CByte(0))
        Return 0
    End Function

    Public Function HPIDGFBNFAAOKCIPKILEBELENFCCDFEBJFEI(ByVal pStream As IntPtr) As Integer
        Return 0
    End Function

    ' Writes the index, fills in the counts and closes the file.
    Public Function BJDPOELFKDAGJFNHPJAGHJBCNDGFNGLCABNO(ByVal pFile As Integer) As Integer
        Dim f As AviFile = Nothing
        If Not Files.TryGetValue(pFile, f) Then Return 0
        Files.Remove(pFile)
        If f.Stream.Length > 0 Then
            Dim w As New BinaryWriter(f.Stream)
            f.Stream.Seek(0, SeekOrigin.End)
            Dim moviSize As Integer = CInt(f.Stream.Position) - 220
            w.Write(Text.Encoding.ASCII.GetBytes("idx1")) : w.Write(16 * f.Sizes.Count)
            For i As Integer = 0 To f.Sizes.Count - 1
                w.Write(Text.Encoding.ASCII.GetBytes("00db")) : w.Write(&H10) : w.Write(f.Offsets(i)) : w.Write(f.Sizes(i))
            Next
            WriteHeaders(f, f.Sizes.Count, moviSize)
        End If
        f.Stream.Close()
        Return 0
    End Function

    ' RIFF 'AVI ' with LIST hdrl (avih, LIST strl (strh, strf)) then LIST movi at offset 212.
    Private Sub WriteHeaders(ByVal f As AviFile, ByVal frames As Integer, ByVal moviSize As Integer)
        Dim i = f.Info, b = f.Format, w As New BinaryWriter(f.Stream)
        Dim fcc = Function(s As String) Text.Encoding.ASCII.GetBytes(s)
        Dim rate As UInt32 = Math.Max(1UI, i.NLGHLIBOKEIJOAAIABEEOAIFGFFKBCOBJHNL), scale As UInt32 = Math.Max(1UI, i.NNJPBDFLMGEDGFOIMKFDNLMAJDAJICENENIE)
        f.Stream.Seek(0, SeekOrigin.Begin)
        w.Write(fcc("RIFF")) : w.Write(CInt(Math.Max(f.Stream.Length, 224)) - 8) : w.Write(fcc("AVI "))
        w.Write(fcc("LIST")) : w.Write(192) : w.Write(fcc("hdrl"))
        w.Write(fcc("avih")) : w.Write(56) : w.Write(CInt(1000000L * scale \ rate)) : w.Write(0) : w.Write(0) : w.Write(&H10) : w.Write(frames) : w.Write(0) : w.Write(1)
        w.Write(b.KAJHFEHNJHPMHDGPMDNLGICFDLEEAFOJICNI) : w.Write(b.OPJNGIFNABFDHOJFOIFOBLONEMAHPGPPJMDP) : w.Write(Math.Abs(b.KBMAHPAEBDOKLEBJFPEJDNIINNAIMCDBMONC)) : w.Write(New Byte(15) {})
        w.Write(fcc("LIST")) : w.Write(116) : w.Write(fcc("strl"))
        w.Write(fcc("strh")) : w.Write(56) : w.Write(i.CINAHMOCGFPPMJFOGJANBCPEPIEIHIKOAHCH) : w.Write(i.ELCOKLAHECBAIFALHJIPIBIMGBFNJEHFLKFD) : w.Write(0) : w.Write(0) : w.Write(0)
        w.Write(scale) : w.Write(rate) : w.Write(0) : w.Write(frames) : w.Write(i.LOBGKGFHLMLGPOHOCCFPPCENLNCOCOMHILGM) : w.Write(i.NHOOFNLBFEHNOCPIPDICDFMHAGOFKKAMDPLD) : w.Write(0)
        w.Write(CShort(i.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.left)) : w.Write(CShort(i.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.top)) : w.Write(CShort(i.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.KEEFBKMHBKMKLPOJJAFFLAGJCMMMLBOMFGLL)) : w.Write(CShort(i.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.PHPPGKFJOEGJONLLKFCCNONDMKLFCNHNEDCA))
        w.Write(fcc("strf")) : w.Write(40) : w.Write(40UI) : w.Write(b.OPJNGIFNABFDHOJFOIFOBLONEMAHPGPPJMDP) : w.Write(b.KBMAHPAEBDOKLEBJFPEJDNIINNAIMCDBMONC) : w.Write(b.DFFPPGEGBAOOOCEMNGAOHIKKELLGFNMLBBCN) : w.Write(b.JKFFGAKIDNOKLGDNIDODENNGNLIAMAPDHDDE)
        w.Write(b.Compression) : w.Write(b.KAJHFEHNJHPMHDGPMDNLGICFDLEEAFOJICNI) : w.Write(b.XPelsPerMeter) : w.Write(b.YPelsPerMeter) : w.Write(b.ClrUsed) : w.Write(b.ClrImportant)
        w.Write(fcc("LIST")) : w.Write(Math.Max(moviSize, 4)) : w.Write(fcc("movi"))
        w.Flush()
    End Sub
End Module
End Namespace
