Imports System.Drawing
Imports System.IO
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG As New TextureStore

    ' Named textures of the engine's texture factory: presence, removal, load mode, texture files
    ' found in the content and user folders, and one-colour textures.
    Public Class TextureStore
        Private mode As Integer = -1

        Private Shared Function Factory() As TVTextureFactory
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        End Function

        ' Removes the texture of that name; an unknown name does nothing.
        Public Sub NAPALIINFLPCIEJFHMIDCNLFBPNDODCCCOKM(ByVal name As String)
            Dim i As Integer = Factory().GetTextureByName(name)
            If i >= 0 Then Factory().DeleteTexture(i)
        End Sub

        Public Function JPBLDHKAKCGJFIHOBOFAFDPJOHGGFGMNFFGP(ByVal name As String) As Boolean
            Return Factory().GetTextureByName(name) >= 0
        End Function

        ' Sets the load mode of the next textures; the factory hears only of a change.
        Public Sub DGHMGMEEHMHPFJNNOPIIMFKPGIGMEAEFKBGO(ByVal m As JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM)
            If mode = m Then Exit Sub
            Select Case m
                Case JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM.TV_TEXTUREMODE_COMPRESSED : Factory().SetTextureMode(CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_COMPRESSED)
                Case JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM.TV_TEXTUREMODE_32BITS : Factory().SetTextureMode(CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_32BITS)
                Case Else : Factory().SetTextureMode(CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_16BITS)
            End Select
            mode = m
        End Sub

        ' Path of the texture file of that name in the content or user folder, tried as given and
        ' then with each image extension; "" when there is none. A full path (a generated texture's) is taken as is.
        Public Function HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(ByVal name As String, ByVal showError As Boolean) As String
            If Path.IsPathRooted(name) AndAlso System.IO.File.Exists(name) Then Return name
            Dim exts() As String = {FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98302), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98314), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98326), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98338), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98352), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98364)}
            Return Util.FindFile(name, {Util.GetContentPath(), Util.GetUserDataPath()}, exts, showError)
        End Function

        ' Loads the texture file of that name and returns the name it is loaded under: its bare file name, or a
        ' full path as given (a file outside those folders is found again only by it, as a saved body is); ""
        ' when the name is empty or no file is found.
        Public Function IBFPFKAIHAHCPDKHGCDLFBBGCOAKPCJMDIMO(ByVal name As String, ByVal showError As Boolean) As String
            If name Is Nothing OrElse name = "" Then Return ""
            Dim path As String = HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(name, showError)
            If path = "" Then Return ""
            Dim file As New FileInfo(path)
            Dim key As String = If(path = name, path, file.Name)
            If Not JPBLDHKAKCGJFIHOBOFAFDPJOHGGFGMNFFGP(key) Then Factory().LoadTexture(file.FullName, key)
            Return key
        End Function

    End Class
End Module
End Namespace
