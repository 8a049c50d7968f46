' VideoRecorder turns bitmaps into AVI files through AviFileWriter. The first Add_Frame after a
' stop opens a new file, and Stop_Capture closes it. Capture state lives in a shared flag outside
' the class: StartCapture, Stop_Capture and the low-disk path of Add_Frame set it, and IsCapturing
' reads it. AviFileWriter makes its native calls in a fixed order: Open creates the file, the
' first AddFrame sizes and creates the stream from that bitmap, each later AddFrame appends at the
' next index, and Close releases the stream, then the file.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class VideoRecorder

    ''' <summary>
    ''' Replaced with a fresh instance whenever Add_Frame opens a new file, so the writer's frame
    ''' index restarts at zero for each file.
    ''' </summary>
    Private AviWriter As AviFileWriter = New AviFileWriter
    ''' <summary>
    ''' True from the opening of a file in Add_Frame until Stop_Capture; while it is false, the next
    ''' Add_Frame opens a new file.
    ''' </summary>
    Private AviEnabled As Boolean
    ''' <summary>
    ''' Nothing here is Date.MinValue, which StartTime and Stop_Capture use to mean that no start
    ''' time has been taken yet.
    ''' </summary>
    Private AviStart As Date = Nothing
    ''' <summary>
    ''' Counted only by Render_Frame and cleared only by Reset, not by the frames Add_Frame writes.
    ''' </summary>
    Private AviFrames As Integer = 0
    Private fps_Renamed As Single = 30
    Private fpsSystem As Integer
    Public KeepWithinLimit As Boolean = False

    ''' <summary>
    ''' GetDiskFreeSpaceEx returns nonzero on success, so callers treat Result &gt; 0 as success.
    ''' </summary>
    'Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailable As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Long

    Public ReadOnly Property IsPaused() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Property FrameMultiplier() As Integer
        Get
            Return fpsSystem
        End Get
        Set(ByVal Value As Integer)
            fpsSystem = Value
        End Set
    End Property
    Public ReadOnly Property FrameDuration() As Double
        Get
            ' Seconds per frame: at 30 fps this is 1/30, about 0.0333; with FPS at 0 the Double
            ' division gives infinity rather than an error.
            Return 1 / fps_Renamed
        End Get
    End Property
    Public Property FPS() As Single
        Get
            Return fps_Renamed
        End Get
        Set(ByVal Value As Single)
            fps_Renamed = Value
        End Set
    End Property
    Public Function GetBytesFree(ByVal Drive As String) As Double
        Dim Result As Long, lpFreeBytesAvailable As Long, lpTotalNumberOfBytes As Long, lpTotalNumberOfFreeBytes As Long
        Result = GetDiskFreeSpaceEx(Drive, lpFreeBytesAvailable, lpTotalNumberOfBytes, lpTotalNumberOfFreeBytes)
        ' On success the total free byte count goes through the conversion call. On failure
        ' another call is made with a message and the drive, and the function returns its default
        ' 0, which HasEnoughDiskSpace reads as too little space.
        If Result > 0 Then GetBytesFree = AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.DCLCJDBPNAKJIDEEEDPHNIFMFAGOKEKNBKAH(lpTotalNumberOfFreeBytes) Else DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114688) & Drive, Nothing)
    End Function
    Public Function GetTotalBytes(ByVal pFolder As String) As Double
        Dim Result As Long, lpFreeBytesAvailable As Long, lpTotalNumberOfBytes As Long, lpTotalNumberOfFreeBytes As Long
        Result = GetDiskFreeSpaceEx(pFolder, lpFreeBytesAvailable, lpTotalNumberOfBytes, lpTotalNumberOfFreeBytes)
        If Result > 0 Then Return AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.DCLCJDBPNAKJIDEEEDPHNIFMFAGOKEKNBKAH(lpTotalNumberOfBytes)
        ' Unlike GetBytesFree, a failed query here throws instead of returning 0.
        Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114750))
    End Function
    ''' <summary>
    ''' Clears the start time and frame counter and restores 30 fps; it leaves the open writer and
    ''' the capture flag as they are.
    ''' </summary>
    Public Sub Reset()
        AviStart = Nothing
        AviFrames = 0
        fps_Renamed = 30
    End Sub
    Public Sub Render_Frame()
        AviFrames += 1
    End Sub
    Public ReadOnly Property FrameTime() As Double
        Get

            ' One frame's duration scaled by the multiplier: at 30 fps and a multiplier of 2 this
            ' is 2/30, about 0.0667 seconds.
            Return FrameDuration * FrameMultiplier

        End Get
    End Property
    Public ReadOnly Property VideoLength() As Double
        Get

            ' The Integer count divided by the Single rate; for example, 90 frames at 30 fps gives
            ' 3 seconds.
            Return FrameCount / FPS

        End Get
    End Property
    Public ReadOnly Property FrameCount() As Integer
        Get

            Return AviFrames

        End Get
    End Property
    Public ReadOnly Property StartTime() As Date
        Get
            ' The first read after a reset or stop fixes the start time to the current moment, so
            ' reading this property changes state.
            If AviStart = Nothing Then AviStart = Now
            Return AviStart
        End Get
    End Property
    Public ReadOnly Property HasEnoughDiskSpace() As Boolean
        Get
            ' The first three characters of the path give a drive root such as C:\. Anything under
            ' 30, in whatever unit the conversion returns, counts as too little, including the 0
            ' returned when the query fails.
            If GetBytesFree(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.IEFOBKPMMGLBDPOCFICBDOKMAEMOCMGHLEMH().Substring(0, 3)) < 30 Then Return False
            Return True
        End Get
    End Property
    Public Sub Add_Frame(ByVal b As Bitmap)
        Const AVI_FILTER As Integer = 1520
        ' Returns before doing anything when this check with 1520 is true.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(AVI_FILTER) Then Return
        ' A new writer and file are created on the first frame after each Stop_Capture. The file
        ' is opened at the current FPS, rounded to a whole number.
        If Not AviEnabled Then
            AviWriter = New AviFileWriter
            AviStart = Now
            ' CInt rounds halves to even, so 29.5 and 30.5 both open the file at 30. The file name
            ' joins a base path, the formatted start time and fixed strings.
            AviWriter.Open(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114808) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(AviStart, False) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114814), CInt(fps_Renamed))
            AviEnabled = True
        End If

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114826) & Application.ExecutablePath.Substring(0, 3), False)
        ' Space is checked only after the file is open; when it is too low, capture stops and this
        ' frame is dropped rather than written.
        If HasEnoughDiskSpace = False Then

            Stop_Capture()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DIGCODGEFLJHFFNDMNPFIHNCHKANFNIGNBIL = False
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114856), False)
            Return
        End If

        AviWriter.AddFrame(b)

    End Sub
    Public Function IsCapturing() As Boolean
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DIGCODGEFLJHFFNDMNPFIHNCHKANFNIGNBIL
    End Function
    Public Sub StartCapture()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DIGCODGEFLJHFFNDMNPFIHNCHKANFNIGNBIL = True
    End Sub
    Public Sub Stop_Capture()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DIGCODGEFLJHFFNDMNPFIHNCHKANFNIGNBIL = False

        ' Closing and clearing AviStart and AviEnabled makes the next Add_Frame start a new file;
        ' AviFrames is left as it is.
        AviWriter.Close()

        AviStart = Nothing
        AviEnabled = False


    End Sub

End Class

Public Class AviFileWriter
    ''' <summary>
    ''' 0 means no file is open, and IntPtr.Zero below means no stream; Close uses both to decide
    ''' what to release.
    ''' </summary>
    Private pFile As Integer = 0
    Private pStream As IntPtr = IntPtr.Zero
    Private frameRate As UInt32 = 0
    Private Frames As Integer = 0
    Private frameWidth As Integer = 0
    Private frameHeight As Integer = 0
    ''' <summary>
    ''' Holds the row stride in bytes of the first frame, not the whole frame; a frame's byte count
    ''' is this value times frameHeight.
    ''' </summary>
    Private frameSize As UInt32 = 0
    Private fccType As UInt32 = 1935960438
    Private fccHandler As UInt32 = 1668707181
    Public Sub Open(ByVal sFile As String, ByVal fps As Integer)
        ' Kept for CreateStream, which runs on the first AddFrame; a negative fps would make CUInt
        ' throw.
        Me.frameRate = CUInt(fps)
        CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.BADPNADJCDEAOHFJLMDPGGLHOCCJDHHFCLOO()
        ' The file handle comes back through pFile; any nonzero return throws with the code
        ' appended.
        Dim nRet As Integer = CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.NCMCNBCGELDCNKMFHGCBNJLIPKBEPGPIENFH(pFile, sFile, 4097, 0)
        If nRet <> 0 Then Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114938) & nRet.ToString())

    End Sub
    Public Sub AddFrame(ByVal bmp As Bitmap)
        Const AVI_FILTER As Integer = 1524

        ' Unlike the checks with 1520 and 1528, this one skips the frame when the check is false.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(AVI_FILTER) Then Return
        ' Flips the caller's bitmap in place, so the first row in memory becomes the bottom row of
        ' the image, and the caller keeps it flipped.
        bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
        ' Locking as 24-bit RGB pads each row to a multiple of 4 bytes; for example, width 101
        ' gives 303 bytes of pixels and a stride of 304.
        Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.[ReadOnly], PixelFormat.Format24bppRgb)
        Try
        ' The first frame fixes stride, width and height for the whole stream; later frames are
        ' read with these sizes, so they must match.
        If Frames = 0 Then
            frameSize = CUInt(data.Stride)
            frameWidth = bmp.Width
            frameHeight = bmp.Height
            CreateStream()
        End If
        ' Writes one frame at index Frames. The size is computed in Long: 640x480 has a stride of
        ' 1920 and 921600 bytes, and CInt throws if the product exceeds Integer.MaxValue.
        Dim nRet As Integer = CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.EBAILMDHLIHGOILGKKJJDOHHGLPNECMJNAKC(pStream, Frames, 1, data.Scan0, CInt(CLng(CULng(frameSize)) * CLng(frameHeight)), 0, 0, 0)
        If nRet <> 0 Then Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(114986) & nRet.ToString())
        Finally
            ' Runs even when the write throws, so the bitmap is not left locked.
            bmp.UnlockBits(data)
        End Try
        ' Advanced only after a successful write, so a failed frame leaves its index for the next
        ' one.
        Frames += 1
    End Sub
    Public Sub Close()
        ' The stream is released before the file it was created on. Each handle is cleared, so a
        ' second Close skips both releases, but the final call still runs every time.
        If Me.pStream <> IntPtr.Zero Then
            CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.HPIDGFBNFAAOKCIPKILEBELENFCCDFEBJFEI(Me.pStream)
            Me.pStream = IntPtr.Zero
        End If

        If Me.pFile <> 0 Then
            CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.BJDPOELFKDAGJFNHPJAGHJBCNDGFNGLCABNO(Me.pFile)
            Me.pFile = 0
        End If
        ' Pairs with the call made at the start of Open.
        CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.EILLAPNGCKPCFOLLGBFHKGKCHLMHLNCDPJGI()
    End Sub
    Private Sub CreateStream()
        ' Returns without creating a stream when this check with 1528 is true.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1528) Then Return

        Dim info As CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.HCIGNDNECNPOGDLDGNNJOPMMLMCLBLBHLJOI = Nothing
        info.CINAHMOCGFPPMJFOGJANBCPEPIEIHIKOAHCH = Me.fccType
        info.ELCOKLAHECBAIFALHJIPIBIMGBFNJEHFLKFD = Me.fccHandler
        info.NNJPBDFLMGEDGFOIMKFDNLMAJDAJICENENIE = 1
        info.NLGHLIBOKEIJOAAIABEEOAIFGFFKBCOBJHNL = Me.frameRate
        ' Byte size of the first frame; for example, 1920x1080 at 24 bits has a stride of 5760,
        ' giving 6220800.
        info.LOBGKGFHLMLGPOHOCCFPPCENLNCOCOMHILGM = CUInt(Me.frameHeight * CLng(CULng(Me.frameSize)))
        info.NHOOFNLBFEHNOCPIPDICDFMHAGOFKKAMDPLD = 10000
        info.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.PHPPGKFJOEGJONLLKFCCNONDMKLFCNHNEDCA = CUInt(Me.frameHeight)
        info.FGNFMFKHMBHBNGJBLPCMJGMBDPKMJNCHGMCJ.KEEFBKMHBKMKLPOJJAFFLAGJCMMMLBOMFGLL = CUInt(Me.frameWidth)
        info.MOKJPKCIFMEMGAABGNKJHKKBJGFNONGMGEKI = New UShort(63) {}
        ' Creates the stream on the open file and returns its handle in pStream.
        Dim nRet As Integer = CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.POAKAIGFECACGMPPHNLJDOCGBAAEFFLHEIOE(Me.pFile, Me.pStream, info)
        If nRet <> 0 Then Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115040) & nRet.ToString())
        Dim b As CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.GEAINMMNOAPCCKHBBGGKCLDDIPCEJKPHJOBG = Nothing
        ' The header records its own marshalled size, then the first frame's width and height, 1,
        ' 24 bits per pixel and the same byte size as above.
        b.BMGJEHNMMJBHKPFENNHIINHJPHMHNBIPAAJF = CUInt(Marshal.SizeOf(b))
        b.OPJNGIFNABFDHOJFOIFOBLONEMAHPGPPJMDP = Me.frameWidth
        b.KBMAHPAEBDOKLEBJFPEJDNIINNAIMCDBMONC = Me.frameHeight
        b.DFFPPGEGBAOOOCEMNGAOHIKKELLGFNMLBBCN = 1
        b.JKFFGAKIDNOKLGDNIDODENNGNLIAMAPDHDDE = 24
        b.KAJHFEHNJHPMHDGPMDNLGICFDLEEAFOJICNI = CUInt(CLng(CULng(Me.frameSize)) * Me.frameHeight)
        ' Sets the stream format at position 0 from that header; as with the calls above, a
        ' nonzero code throws.
        nRet = CNLDCEEEMACLENEBDMDKAIPBIJEINEPDPOPF.HNGLBKIPMNEMPLFGMEKPJEBCECBFEGKMJKFG(Me.pStream, 0, b, Marshal.SizeOf(b))
        If nRet <> 0 Then Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115104) & nRet.ToString())
    End Sub
End Class
End Namespace
