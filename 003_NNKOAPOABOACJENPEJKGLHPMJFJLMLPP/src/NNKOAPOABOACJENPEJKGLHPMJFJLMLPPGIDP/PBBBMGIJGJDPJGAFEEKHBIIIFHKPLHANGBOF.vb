' Builds small textures in memory for the GUI and measures text width. The two texture functions
' draw a bitmap with System.Drawing and encode it as PNG into a byte array. They pin that array,
' pass its address and length to the engine's memory data source, load the texture and return its
' id. Each one first runs a check on the texture name and returns 0 when that check is True. The
' text helper works on its own, using a style's default font.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.IO
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class PBBBMGIJGJDPJGAFEEKHBIIIFHKPLHANGBOF
    ''' <summary>
    ''' Only the x component of the renderer's measured size is returned, so the text height is
    ''' discarded. The font comes from the style's Default state.
    ''' </summary>
    Public Shared Function JPLEMJNPLEFDOJPHILKFNPHGLKBLKDMBFHDB(ByVal text As String, ByVal styleName As String) As Integer
        Return Squid.GUI.Renderer.GetTextSize(text, Squid.GUI.Renderer.GetFont(Squid.GUI.GetStyle(styleName).[Default].Font)).x
    End Function
    Public Shared Function NPPFCDIBLHNLFPFEFIGGMMCGAKFPLLMINGDF(ByVal textureName As String) As Integer
        Dim ghk As Bitmap
        Dim j3 As Integer

        ' When this check on the name returns True, the function exits with 0 (the Integer
        ' default) and builds no bitmap.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.JPBLDHKAKCGJFIHOBOFAFDPJOHGGFGMNFFGP(textureName) Then
            Exit Function
        End If

        ' A new 32bpp ARGB bitmap starts fully transparent. Any name other than "default" or "red"
        ' therefore loads a blank 100 by 20 texture.
        ghk = New Bitmap(100, 20, PixelFormat.Format32bppArgb)
        Select Case textureName
            Case "default"
                ' i from 4 to 97 and d from 9 to 12 map to pixels x 3 to 96 and y 8 to 11, a strip
                ' 94 wide and 4 tall. The colour's first argument is derived from i with the
                ' bounds 4, 97, 0 and 1, so it varies across the columns.
                For i = 4 To 97
                    For d = 9 To 12
                        ghk.SetPixel(i - 1, d - 1, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(i, 4, 97, 0, 1)), 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC())
                    Next
                Next
                ' Overwrites the strip's four corner pixels and passes 0.5F to the colour
                ' conversion. The left pair uses first argument 0 and the right pair uses 1.
                ghk.SetPixel(3, 8, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(0, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(3, 11, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(0, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(96, 8, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(1, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(96, 11, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(1, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
            Case "red"
                ' Same strip and corners as the "default" case, but drawn from a different colour
                ' source.
                For i = 4 To 97
                    For d = 9 To 12
                        ghk.SetPixel(i - 1, d - 1, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(i, 4, 97, 0, 1)), 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC())
                    Next
                Next
                ghk.SetPixel(3, 8, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(0, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(3, 11, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(0, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(96, 8, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(1, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
                ghk.SetPixel(96, 11, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(1, 1, 0).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(0.5F))
        End Select
        Dim ms() As Byte
        Dim ms2 As New MemoryStream()
        ghk.Save(ms2, ImageFormat.Png)
        ms = ms2.ToArray()
        ' Pinning stops the garbage collector from moving the array while the native data source
        ' holds its address.
        Dim pin As GCHandle = GCHandle.Alloc(ms, GCHandleType.Pinned)
        Dim bytesPtr2 As IntPtr = Marshal.UnsafeAddrOfPinnedArrayElement(ms, 0)
        Dim strImgSource As String = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetDataSourceFromMemory(bytesPtr2.ToInt64(), ms.Length)

        ' 32-bit mode is set before loading so that the drawn alpha survives for the alpha-channel
        ' colour key used next.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.DGHMGMEEHMHPFJNNOPIIMFKPGIGMEAEFKBGO(JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM.TV_TEXTUREMODE_32BITS)
        j3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.LoadTexture(strImgSource, textureName, 100, 20, CONST_TV_COLORKEY.TV_COLORKEY_USE_ALPHA_CHANNEL)
        ' The array is unpinned only after LoadTexture returns, because an earlier Free could let
        ' the buffer move while it is still being read.
        pin.Free()

        Return j3

    End Function

    Public Shared Function CEPOADHJHICIGGGNGABFFADKEEILOECPIOPC() As Integer
        Dim ghk As Bitmap

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.JPBLDHKAKCGJFIHOBOFAFDPJOHGGFGMNFFGP("") Then
            Exit Function
        End If

        ' The two-argument Bitmap constructor defaults to 32bpp ARGB. The loops fill all 1000
        ' pixels (x 0 to 99, y 0 to 9) with one colour, giving a solid block.
        ghk = New Bitmap(100, 10)
        For i = 1 To 100
            For d = 1 To 10
                ghk.SetPixel(i - 1, d - 1, New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.FHLDFLMIJOMANGNIDECICMCBJCJDIGABHPGI).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC())
            Next
        Next
        Dim ms2 As New MemoryStream()
        ghk.Save(ms2, ImageFormat.Png)
        Dim ms As Byte() = ms2.ToArray()
        Dim pin As GCHandle = GCHandle.Alloc(ms, GCHandleType.Pinned)
        Dim bytesPtr2 As IntPtr = Marshal.UnsafeAddrOfPinnedArrayElement(ms, 0)
        Dim strImgSource As String = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetDataSourceFromMemory(bytesPtr2.ToInt64(), ms.Length)

        ' Unlike the strip texture, this one loads in compressed mode, with an empty name and no
        ' explicit size or colour key.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.DGHMGMEEHMHPFJNNOPIIMFKPGIGMEAEFKBGO(JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM.TV_TEXTUREMODE_COMPRESSED)
        Dim id As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.LoadTexture(strImgSource, "")
        pin.Free()
        Return id
    End Function

End Class
End Namespace
