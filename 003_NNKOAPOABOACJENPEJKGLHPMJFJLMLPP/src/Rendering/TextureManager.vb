' Wraps a global texture factory and GUI renderer so textures can be loaded, looked up, deleted
' and created by name. Name lookups return an index, and a negative index means no texture has
' that name; DeleteTexture and TextureExists both test for that. The Quality setter switches the
' factory's texture mode, and LoadTextures sets High before its loads. LoadGuiTextures registers
' fixed GUI images, then sends each icon definition through LoadGuiTexture, which finds a file
' with FindTextureFile and registers it under its file name.
Namespace Rendering
Partial Public Class TextureManager
    Public Sub New()
        Startup.Guard.Initialize()
    End Sub

    Public Sub DeleteTexture(ByVal a As String)
        Dim b As Integer = AppGlobals.TextureFactory.GetTextureByName(a)

        ' A negative index means no texture has this name, so nothing is deleted and no error is
        ' raised.
        If b >= 0 Then
            AppGlobals.TextureFactory.DeleteTexture(b)
        End If
    End Sub

    Public Function TextureExists(ByVal a As String) As Boolean
        Dim b As Integer = AppGlobals.TextureFactory.GetTextureByName(a)

        If b >= 0 Then
            Return True
        End If

        Return False
    End Function

    Public Property Quality() As TextureQuality
        Get
            Return currentQuality
        End Get
        Set(ByVal a As TextureQuality)
            ' The setter acts only when the value changes, so assigning the current quality never
            ' calls SetTextureMode again. A value outside the three cases still updates
            ' currentQuality but leaves the mode unchanged.
            If currentQuality <> a Then
                Select Case a
                    Case TextureQuality.Low
                        AppGlobals.TextureFactory.SetTextureMode(MTV3D65.CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_COMPRESSED)

                    Case TextureQuality.Medium
                        AppGlobals.TextureFactory.SetTextureMode(MTV3D65.CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_16BITS)

                    Case TextureQuality.High
                        AppGlobals.TextureFactory.SetTextureMode(MTV3D65.CONST_TV_TEXTUREMODE.TV_TEXTUREMODE_32BITS)
                End Select

                currentQuality = a
            End If
        End Set
    End Property

    Private currentQuality As TextureQuality

    Public Sub LoadTextures()
        ' Nothing is loaded unless flag 1280 is set.
        If Protection.StringStore.IsFlagSet(1280) Then
            ' Only these first two loads are guarded: their errors are reported and loading goes
            ' on. A failure in any later load propagates to the caller.
            Try
                AppGlobals.Textures.Quality = TextureQuality.High
                AppGlobals.TextureFactory.LoadTexture(FileHelper.GetResourcePath(Protection.StringStore.GetString(97086)), Protection.StringStore.GetString(97134))
                AppGlobals.TextureFactory.LoadTexture(FileHelper.GetResourcePath(Protection.StringStore.GetString(97156)), Protection.StringStore.GetString(97204))
            Catch ex As Exception
                AppGlobals.ErrorLog.Report(Protection.StringStore.GetString(97226), ex)
            End Try
            ' Because the setter skips equal values, this assignment changes the mode only if the
            ' one inside the Try did not take effect.
            AppGlobals.Textures.Quality = TextureQuality.High

            ' Each path is the directory string joined directly to a stored file string. The
            ' second argument is the name the texture is loaded under.
            AppGlobals.TextureFactory.LoadTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97316), Protection.StringStore.GetString(97346))
            AppGlobals.TextureFactory.LoadTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97368), Protection.StringStore.GetString(97404))
            AppGlobals.TextureFactory.LoadTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97424), Protection.StringStore.GetString(97462))
            AppGlobals.TextureFactory.LoadTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97492), Protection.StringStore.GetString(97530))
            AppGlobals.TextureFactory.LoadTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97560), Protection.StringStore.GetString(97590))

            AppGlobals.TextureFactory.LoadTexture(Folders.SurvivalDir() & Protection.StringStore.GetString(97612), Protection.StringStore.GetString(97646))
            AppGlobals.TextureFactory.LoadTexture(Folders.SurvivalDir() & Protection.StringStore.GetString(97680), Protection.StringStore.GetString(97708))
        End If
    End Sub

    Public Sub LoadGuiTextures()
        If Protection.StringStore.IsFlagSet(1284) Then
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97736), Protection.StringStore.GetString(97764))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97784), Protection.StringStore.GetString(97816))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97840), Protection.StringStore.GetString(97886))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(97922), Protection.StringStore.GetString(97966))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(98000), Protection.StringStore.GetString(98044))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(98078), Protection.StringStore.GetString(98120))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(98154), Protection.StringStore.GetString(98192))
            AppGlobals.GuiRenderer.AddTexture(Folders.ChallengeDir() & Protection.StringStore.GetString(98222), Protection.StringStore.GetString(98266))

            ' The index starts at 1, so element 0 of IconDefinitions is never loaded. If the array
            ' holds only element 0, the loop runs zero times.
            For i = 1 To AppGlobals.IconDefinitions.GetUpperBound(0)
                LoadGuiTexture(AppGlobals.IconDefinitions(i).Texture, True)
            Next
        End If
    End Sub

    Public Function LoadGuiTexture(ByVal a As String, ByVal b As Boolean) As String
        ' In VB, Nothing compares equal to "", so both null and empty input fall through to return
        ' "".
        If Not a Is Nothing And Not a = "" Then
            Dim c As String = FindTextureFile(a, b)

            ' FindTextureFile signals no match with "", in which case nothing is registered.
            If c <> "" Then
                Dim myFileInfo As IO.FileInfo = New IO.FileInfo(c)

                AppGlobals.GuiRenderer.AddTexture(myFileInfo.FullName, myFileInfo.Name)

                ' The caller gets back the bare file name, which is the key the texture was
                ' registered under.
                Return myFileInfo.Name
            End If
        End If

        Return ""
    End Function

    Public Function FindTextureFile(ByVal a As String, ByVal e As Boolean) As String
        ' Both folders are searched with the six filters. Which of several matches is chosen is
        ' left to Folders.GetMostRecentFile.
        Dim directories = {Folders.ChallengeDir(), Folders.UserDir()}
        Dim filters = {Protection.StringStore.GetString(98302), Protection.StringStore.GetString(98314), Protection.StringStore.GetString(98326), Protection.StringStore.GetString(98338), Protection.StringStore.GetString(98352), Protection.StringStore.GetString(98364)}

        Return Folders.GetMostRecentFile(a, directories, filters, e)
    End Function

    Public Function CreateTexture(ByVal a As Integer, ByVal b As Integer) As Integer
        Return AppGlobals.TextureFactory.CreateTexture(a, b)
    End Function

    Public Function CreateSolidTexture(ByVal a As Integer, ByVal b As Integer, ByVal e As String) As Integer
        ' The bitmap is a b-by-b square. A size of 0 makes the Bitmap constructor throw.
        Using myBitmap = New System.Drawing.Bitmap(b, b)

        ' The 1-based counters are shifted down by one to match 0-based pixel coordinates, so b =
        ' 4 fills pixels 0 to 3 on each axis.
        For i = 1 To b
            For j = 1 To b
                ' The colour is rebuilt from the same value a for every pixel, so the whole
                ' texture is one colour.
                Dim curColor = New PackedColor(a)
                myBitmap.SetPixel(i - 1, j - 1, curColor.ToColor())
            Next
        Next

        ' Returning inside Using still disposes the bitmap, but only after LoadFromBitmap has
        ' returned, under the name e.
        Return TextureConverter.LoadFromBitmap(myBitmap, e, False)
        End Using
    End Function
End Class
End Namespace
