Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' A generated texture handed to a body by its full path, and the sky's texture load and on/off command.
<Collection("Program globals")>
Public Class BodyAndSkyTextureTests
    Public Sub New()
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        GetType(ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO).GetField("screenText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, New MTV3D65.TVScreen2DText)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        Global.AppState.TextureFactory = New MTV3D65.TVTextureFactory
    End Sub

    ' The appearance panel's Random button: the generated texture is saved to the temp folder and its full path set as the
    ' body's texture; the lookup takes that path, loads the file and the body keeps that path (it was "" before).
    <Fact> Public Sub GeneratedTextureBecomesTheBodysTexture()
        Dim b As New Body
        Dim file = IENJIHCKHAEMFFMGOIOBBCHEDEOKGHJGALKE.HGHPHCKMKDEENNALPEHFLOJPAOFCABJFJHPJ()
        b.Texture = file
        Assert.Equal(file, b.Texture)
        Assert.True(G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureByName(b.Texture) >= 0)
    End Sub

    ' The sky: a picture chosen in the background options is loaded as the rebuilt sky's texture before the views;
    ' the background key command hides it and shows it again.
    <Fact> Public Sub SkyLoadsItsPictureAndTogglesOnTheCommand()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "s3view5sky.png")
        Using bmp As New Drawing.Bitmap(8, 4)
            bmp.Save(file, Drawing.Imaging.ImageFormat.Png)
        End Using
        Global.Simulation.BodyInfo.Background.Load(file)
        G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.NNMHEGIPNJKJDOKJABLBIIJIOEKLNJGLNGMG()
        Assert.True(G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureByName(file) >= 0)
        Dim shown = G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK()
        Global.Gui.Commands.ToggleBackground()
        Assert.NotEqual(shown, G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK())
        Global.Gui.Commands.ToggleBackground()
        Assert.Equal(shown, G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK())
        Global.Simulation.BodyInfo.Background.Load("")
    End Sub
End Class
