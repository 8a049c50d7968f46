Imports System.IO
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Camera control, bookmarks and paths; key records; screenshots to PNG, movie frames to AVI, texture fonts.
Public Class CameraCaptureAndInputTests
    Public Sub New()
        If N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing Then N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        If N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC Is Nothing Then N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        If N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH Is Nothing Then N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        If N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP Is Nothing Then N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = New MTV3D65.TVEngine
        If N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE Is Nothing Then N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        If N.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG Is Nothing Then N.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New MTV3D65.TVMathLibrary
        If N.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA Is Nothing Then N.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
    End Sub

    ' The screenshot the render loop takes when asked: a PNG file under the screenshot folder.
    <Fact> Public Sub ScreenshotIsWrittenAsPng()
        Dim name = "shot-" & Guid.NewGuid().ToString("N")
        FAEPDPIHKBENLIFHGNFBCDKMMFFAIAAIKJEE.AKLEMBBCPBDALAIONNAEKPNOJCOFBGLKJLNB(name, True, False, "")
        Dim file = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.IGDCPPGJLKCBBAIJFJGGJLIMDPMOBMIMKOEM(name, "")
        Assert.True(IO.File.Exists(file), file)
        Assert.Equal(New Byte() {&H89, &H50, &H4E, &H47}, IO.File.ReadAllBytes(file).Take(4).ToArray())
        IO.File.Delete(file)
    End Sub

    ' Movie frames: each is saved as a PNG and handed to the recorder, which writes one uncompressed AVI file
    ' and closes it when capture stops.
    <Fact> Public Sub MovieFramesAreWrittenToAnAvi()
        Dim dir = Path.Combine(Path.GetTempPath(), "avi-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim title = N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE
        N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE = dir & Path.DirectorySeparatorChar ' the movie file's name starts with it
        Dim rec = N.HJGKDLJLPLFIEAJNJCMCDDAIFMHLFJGAIBAH
        rec.FKHKJFFBLOLAHNHIHGDDLJKIOMMEFJMOIGLO()
        Dim frames As New List(Of String)
        For i = 1 To 3
            Dim name = "frame-" & Guid.NewGuid().ToString("N")
            FAEPDPIHKBENLIFHGNFBCDKMMFFAIAAIKJEE.AKLEMBBCPBDALAIONNAEKPNOJCOFBGLKJLNB(name, True, True, "")
            frames.Add(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.OBMADMGHDDHPDICOIIODCNBGMFMBNAAPMPFH(name, ""))
        Next
        rec.BOCFFGOEAAMJIKDGDJJLKPENIBOFLIKNAPLD()
        N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE = title
        Assert.False(rec.IHMIFNCLLPCBHNFMCCLJCBGNMLIFIAAFPAHJ())
        Assert.All(frames, Sub(f) Assert.True(IO.File.Exists(f)))
        frames.ForEach(Sub(f) IO.File.Delete(f))
        Dim bytes = IO.File.ReadAllBytes(Directory.GetFiles(dir).Single())
        Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        Assert.Equal("AVI ", Text.Encoding.ASCII.GetString(bytes, 8, 4))
        Assert.Equal(bytes.Length - 8, BitConverter.ToInt32(bytes, 4))
        Assert.Equal(3, BitConverter.ToInt32(bytes, 48)) ' total frames in the main header
        Directory.Delete(dir, True)
    End Sub

    ' A camera bookmark keeps the view angles and distance; a slot never saved (no distance) changes nothing.
    <Fact> Public Sub CameraBookmarkRestoresTheView()
        Dim cam As New ViewCamera
        cam.LBCJPEOPBCMPMLABBHPMMAGHCOCNICNJKIHA(500.0)
        cam.CDBAJFOABHICJABFEFMANDIGDNMMDPMFKLED(30, 10)
        cam.DEDKGHLNKMOMOHALADAGCLMKNJFFOLLJFFDF(3)
        cam.CDBAJFOABHICJABFEFMANDIGDNMMDPMFKLED(0, -40)
        cam.BNLEBHBPDIGCIHJJBDBJJMEMFDGFNDEFNGBD(4)
        Assert.Equal(-40.0F, cam.V)
        cam.BNLEBHBPDIGCIHJJBDBJJMEMFDGFNDEFNGBD(3)
        Assert.Equal(10.0F, cam.V)
    End Sub

    ' Orbit camera control: a drag turns the view by its amount from where it is, the wheel zooms in by a quarter
    ' of the distance (a tenth when fine) and out by a half.
    <Fact> Public Sub DragTurnsAndWheelZoomsFromTheCurrentView()
        Dim cam As New ViewCamera
        cam.LBCJPEOPBCMPMLABBHPMMAGHCOCNICNJKIHA(100.0)
        cam.CDBAJFOABHICJABFEFMANDIGDNMMDPMFKLED(30, 10)
        cam.OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(6, 3)
        cam.OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(0, 0, 1)
        cam.OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
        Assert.Equal(7.0F, cam.V)
        Assert.Equal(75.0, cam.IAIOKHAEDCMLDNDEPOHKNFIIDDPHLOIIFBAE, 9)
        cam.OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(0, 0, -1)
        cam.OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
        Assert.Equal(112.5, cam.IAIOKHAEDCMLDNDEPOHKNFIIDDPHLOIIFBAE, 9)
        cam.OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(0, 0, 1, True)
        cam.OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
        Assert.Equal(101.25, cam.IAIOKHAEDCMLDNDEPOHKNFIIDDPHLOIIFBAE, 9)
    End Sub

    ' A camera path runs through its keyframes and between evenly spaced ones in a line keeps to the line.
    <Fact> Public Sub CameraPathPassesThroughItsKeyframes()
        Dim path = EvenPath()
        Assert.Equal(20.0, path.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(2.0F).X, 6)
        Dim mid = path.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(1.5F)
        Assert.Equal({15.0, 0.0, 0.0}, {mid.X, Math.Round(mid.Y, 6), Math.Round(mid.Z, 6)})
    End Sub

    ' Reversing a path twice gives back its keys and points.
    <Fact> Public Sub ReversingAPathTwiceRestoresIt()
        Dim path = EvenPath()
        Dim keys = path.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys.ToArray()
        path.OFHNNEPBJFEOEAMPKLFDCAFNFKFPJDBHEIHD()
        Assert.Equal(40.0, path.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(1).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.X, 6)
        path.OFHNNEPBJFEOEAMPKLFDCAFNFKFPJDBHEIHD()
        Assert.Equal(keys, path.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys.ToArray())
        Assert.Equal(10.0, path.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(2).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.X, 6)
    End Sub

    Private Shared Function EvenPath() As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
        Dim path As New PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO("test")
        For k = -1 To 4
            path.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(k, New VectorMath.DVector3(10 * k, 0, 0))
        Next
        Return path
    End Function

    ' A skin font is read once from its XML character table and image, then found again by name in any case;
    ' a font without files gives -1.
    <Fact> Public Sub TextureFontLoadsOnceFromItsFiles()
        If N.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN Is Nothing Then N.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        If N.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO Is Nothing Then N.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = New MTV3D65.TVTextureFactory
        Dim dir = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.GetUIPath(), name = "font" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(Path.GetDirectoryName(dir & name))
        Dim entry = "<entry><x1>0</x1><x2>0.5</x2><y1>0</y1><y2>1</y2><asciicode>{0}</asciicode></entry>"
        IO.File.WriteAllText(dir & name & ".xml", "<font>" & String.Format(entry, 65) & String.Format(entry, 66) & "</font>")
        Using b As New Bitmap(8, 8)
            b.Save(dir & name & ".png", Imaging.ImageFormat.Png)
        End Using
        Dim id = TextureFont.LoadCustomFont(name)
        Assert.Equal(id, TextureFont.LoadCustomFont(name.ToUpperInvariant()))
        Dim count As Integer, chars(9) As MTV3D65.TV_TEXTUREFONT_CHAR
        N.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN.TextureFont_GetFontData(id, count, chars)
        Assert.Equal(2, count)
        Assert.Equal({65, 66}, {chars(0).iAsciiChar, chars(1).iAsciiChar})
        Assert.Equal(0.5F, chars(1).fX2)
        Assert.Equal(-1, TextureFont.LoadCustomFont("missing" & name))
        IO.File.Delete(dir & name & ".xml") : IO.File.Delete(dir & name & ".png")
    End Sub

    ' One key or button record over the frames: counted once per press, "pressed" only on its
    ' first frame, released only in a later frame, and a second quick press at the same place is a double click.
    <Fact> Public Sub KeyRecordFollowsPressHoldAndRelease()
        Dim input As New InputManager With {.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE = New InputManager.DPCBDIGOLFNKMFPCFBIIMFMNEBPIEIHIMGOP}
        Dim key As New InputManager.LGOBANJCBMPAGJENCJBAGMCADBLOHPANEAMF
        Dim frame = Sub(down As Byte)
                        N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
                        input.EKDNCPHMFAAONCIAGIGDIMDFLJFFLNPOFOMA(key, down, 0)
                    End Sub
        frame(1)
        Assert.True(key.CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ And key.MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM)
        frame(1)
        Assert.Equal(1, key.AMHCBGLJOIACHGLDDPOKJFPJGFPFHIOALPCB)
        Assert.False(key.MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM)
        frame(0)
        Assert.False(key.CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ)
        Assert.True(key.AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH)
        Assert.False(key.BGGCOFJKOAMPIKNKJNGFEEMGPHCJLNDACANO)
        frame(1)
        Assert.Equal(2, key.AMHCBGLJOIACHGLDDPOKJFPJGFPFHIOALPCB)
        Assert.True(key.BGGCOFJKOAMPIKNKJNGFEEMGPHCJLNDACANO)
    End Sub

    ' A press and a release within the same frame: the release waits for a later frame.
    <Fact> Public Sub ReleaseInThePressFrameWaits()
        Dim input As New InputManager With {.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE = New InputManager.DPCBDIGOLFNKMFPCFBIIMFMNEBPIEIHIMGOP}
        Dim key As New InputManager.LGOBANJCBMPAGJENCJBAGMCADBLOHPANEAMF
        N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        input.EKDNCPHMFAAONCIAGIGDIMDFLJFFLNPOFOMA(key, 1, 0)
        input.EKDNCPHMFAAONCIAGIGDIMDFLJFFLNPOFOMA(key, 0, 0)
        Assert.True(key.CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ)
        N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        input.EKDNCPHMFAAONCIAGIGDIMDFLJFFLNPOFOMA(key, 0, 0)
        Assert.False(key.CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ)
    End Sub

    ' The Wii remote: with none to be found, the input start leaves it unconnected and its light calls do nothing.
    <Fact> Public Sub WiiRemoteStaysUnconnectedWhenNoneIsFound()
        Dim remote As New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.WiiRemote
        remote.HIMLIMOONEBLOEKKJELHJBKPIEINLCIKDABI()
        Assert.False(remote.Connected)
        remote.KLKIACGOMPMHNIOMHKDEBLOFCPDDNPKJGFDB(True, True, False, False)
    End Sub
End Class
