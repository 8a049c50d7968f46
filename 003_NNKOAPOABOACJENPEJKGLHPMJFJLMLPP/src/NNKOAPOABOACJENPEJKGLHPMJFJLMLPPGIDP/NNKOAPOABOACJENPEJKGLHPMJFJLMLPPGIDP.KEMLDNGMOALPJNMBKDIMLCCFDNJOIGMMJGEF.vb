Imports AwesomiumDotNet
Imports System.IO
Imports System.Runtime.InteropServices
Imports DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Layout, focus and child controls come from Squid.Frame; DrawStyle is the drawing hook overridden
''' here.
''' </summary>
Public Class KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF : Inherits Squid.Frame

    ''' <summary>
    ''' Zero-size text box added to Controls in setup; it holds GUI focus while the page has
    ''' keyboard focus, so key events reach KeyPressFrame_OnKeyEvent and losing focus reaches
    ''' KeyPressFrame_OnLostFocus.
    ''' </summary>
    Private WithEvents KeyPressFrame As Squid.TextBox
    ''' <summary>
    ''' Drawn by DrawStyle 15 pixels above the frame's top edge, centred horizontally;
    ''' BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN is called on its DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
    ''' member on page-frame navigation and LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP when loading
    ''' finishes.
    ''' </summary>
    Private loadingSpinner As IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
    ''' <summary>
    ''' Created only in setup; only KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA checks webViewCreated, so
    ''' every other member that uses the view assumes setup has already run.
    ''' </summary>
    Private WithEvents webView As WebView
    ''' <summary>
    ''' Placed in RootPanel.Content by UpdatePageHeight and sized 20 pixels wide by the page height,
    ''' so the panel's scroll range follows the page length rather than the frame's height.
    ''' </summary>
    Private scrollSpacer As Squid.Frame
    ''' <summary>
    ''' Assigned only through NCHNPAOHABJBPMAPAMLODFKCNAMCJAMCACIC;
    ''' GNHLINELHCJPNNLNFEFCOBNEMDLIDJKLCDCB and WebView_FinishLoading use it without testing
    ''' hasRootPanel, so it must be attached before those run.
    ''' </summary>
    Private WithEvents RootPanel As ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO
    Public MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG As String ' The URL the WebView is currently displaying.
    ''' <summary>
    ''' Set to the current URL once a load fully finishes, so it holds no value until the first
    ''' finished load; EPKLBGCPGKLCGLHKAMLGGDHAMNGOFHEFPHJI tests its prefix.
    ''' </summary>
    Public AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG As String
    Private isLoading As Boolean ' True if a page is loading.
    Private loadInPageFrame As Boolean ' True if loading should display in the PageFrame.
    Private skipLoadingBar As Boolean ' True if PageFrame loading should't show the loading bar.
    Private loadingProcessedHtml As Boolean ' True while the processed HTML of the page is loading.
    Public HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL As Boolean ' True while a page is navigating; the WebView is not rendered then.
    ''' <summary>
    ''' Mode flag read in setup, on first render, in BeginNavigation and in FinishLoading: when set,
    ''' the view takes the frame's height and the first texture-name pair, and URL changes are
    ''' reported to NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.
    ''' </summary>
    Public MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN As Boolean
    ''' <summary>
    ''' Second mode flag: the view is created 100 pixels tall with the second texture-name pair, and
    ''' WebView_FinishLoading swaps textures on every load instead of only when the URL changed.
    ''' Setup checks it after the first flag, so if both are set its size and names win.
    ''' </summary>
    Public DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF As Boolean
    Public GHMDJEFPDGJCDBOKPMJCPPLBAADLJFOGLPKB As Integer
    Private hasRootPanel As Boolean
    Private frameworkIndex As Integer
    ''' <summary>
    ''' Names under which the two textures are created; both are passed to
    ''' NAPALIINFLPCIEJFHMIDCNLFBPNDODCCCOKM before each re-creation under the same names.
    ''' </summary>
    Private textureNameA As String
    Private textureNameB As String
    ''' <summary>
    ''' Cleared by HJEFJPIDFLCHBHHNNIPKBMCPOFMFEOOGGDAE at each navigation, so InjectScripts runs
    ''' its scripts once per page, on the first dirty render.
    ''' </summary>
    Private scriptsInjected As Boolean
    ''' <summary>
    ''' False until the first height read after a navigation; only later reads that find a different
    ''' height set pendingScroll, so a page's first measurement never re-applies an old scroll
    ''' offset.
    ''' </summary>
    Private pageSized As Boolean
    ''' <summary>
    ''' Texture handles returned by CreateTexture; DrawStyle draws nothing while the first is 0 or
    ''' less, which holds until KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA first creates them.
    ''' </summary>
    Public JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO As Integer
    Public KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK As Integer
    ''' <summary>
    ''' Selects the texture CJEDPIHGCLOFAOFAHBFOGENEBEDDMOIABCLM writes to: False selects
    ''' JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO, True selects KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK.
    ''' DrawStyle draws the selected texture last, so newly copied pixels are on top; SwapTextures
    ''' flips it.
    ''' </summary>
    Public OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG As Boolean
    ''' <summary>
    ''' Fade objects for the first and second textures; DrawStyle multiplies each texture's alpha by
    ''' its object's OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL value, and the per-frame method calls
    ''' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL on both.
    ''' </summary>
    Public CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Public OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Private viewWidth As Integer ' The width of the WebView.
    Private viewHeight As Integer ' The height of the WebView.
    Private pixels() As Integer ' Array containing pixels from the last render result. Used to draw the WebView texture.
    Private webViewCreated As Boolean ' True if this WebView has been created.
    Private defaultWidth As Integer ' The default width of the WebView.
    Private lastSize As Integer
    Private pageTitle As String
    Private scrollScale As Single
    Private spareFlag1 As Boolean
    Private spareFlag2 As Boolean
    ''' <summary>
    ''' Set while a size change has not yet reached the WebView; both per-frame methods call
    ''' KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA again as long as it is True.
    ''' </summary>
    Private resizePending As Boolean
    Private spareFlag3 As Boolean
    ''' <summary>
    ''' Size the WebView actually has, from CreateWebView or the last Resize; it lags viewWidth and
    ''' viewHeight while a resize is deferred.
    ''' </summary>
    Private viewWidthApplied As Integer
    Private viewHeightApplied As Integer
    ''' <summary>
    ''' Size the textures were last created at; because both start at 0, the first resize check
    ''' always creates the textures.
    ''' </summary>
    Private textureWidth As Integer
    Private textureHeight As Integer
    ''' <summary>
    ''' Two-phase switch: the call that detects a size change only sets it, and Resize is attempted
    ''' on a later call, never in the detecting call itself.
    ''' </summary>
    Private resizeDelayed As Boolean
    Private scrollPosition As Integer ' This variables must be set before scrolling so both the Webview and VScroll are updated.
    ''' <summary>
    ''' Set from the argument of the per-frame method each frame and used as a multiplier on both
    ''' textures' alpha in DrawStyle.
    ''' </summary>
    Private viewOpacity As Single
    Private isSelected As Boolean
    Public KHJLGGINPLBGDBMDFIANDPHDBNHMCCHENMDM As Boolean ' True if this page is the current (selected) page.
    Public KHMDNJNLNIHMIEPAMDICNPEKNFBAANLEKBLB As Integer
    Private lastUrl As String ' The last URL.
    Private needsHeightUpdate As Boolean ' True if the page height should be read again.
    ''' <summary>
    ''' Page height and, on the next field, page width as last read from the page by
    ''' UpdatePageHeight; HJEFJPIDFLCHBHHNNIPKBMCPOFMFEOOGGDAE resets both to the frame's height at
    ''' each navigation.
    ''' </summary>
    Public MFIPEBJMGCCCLNLDKAAJGFIBAHCGIFCAFBBM As Single
    Public EDHDBPCHGDFCGEECIIAGKLEPAPMNKBEGFLIH As Single
    ''' <summary>
    ''' Panel scroll offset captured when the page height changed; the next per-frame call scrolls
    ''' RootPanel by its negation and clears it, so 0 means nothing is pending.
    ''' </summary>
    Private pendingScroll As Integer
    ''' <summary>
    ''' Backing value of HasKeyboardFocus.
    ''' </summary>
    Private keyboardFocused As Boolean
    ''' <summary>
    ''' Last focus state reported by WebView_ChangeKeyboardFocus; while True, the per-frame method
    ''' gives KeyPressFrame focus again every frame.
    ''' </summary>
    Private pageHasFocus As Boolean

    ''' <summary>
    ''' Attaches the scroll panel the page is mirrored into. KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA
    ''' only requests a height read, and the per-frame methods only sync scroll and measure the
    ''' page, when hasRootPanel is True.
    ''' </summary>
    Public Sub NCHNPAOHABJBPMAPAMLODFKCNAMCJAMCACIC(ByRef panel As ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO)
        RootPanel = panel
        hasRootPanel = True
    End Sub

    ''' <summary>
    ''' Setup, run before any per-frame call; the body runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2268) returns False. It prepares the spinner and fresh
    ''' fade objects, picks the creation size and texture names from the mode flags, creates the
    ''' WebView and wires its events.
    ''' </summary>
    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2268) Then
            loadingSpinner.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(True, 0, 0, 1, 1)
            loadingSpinner.KFNDCGGJCLOLMLDFPICCAELPDMCFAPDDDFFK()
            loadingSpinner.CANANAPJFFHALCJLOICDAHHHENOJHHJCBINO()
            loadingSpinner.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
            ' New fade objects start with the first texture selected as the render target.
            OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG = False
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            ' The key sink is zero-sized, so it never covers the page but can still hold GUI
            ' focus.
            Controls.Add(KeyPressFrame)
            KeyPressFrame.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            ' Width comes from this global here and in every later resize; only the height follows
            ' the frame.
            defaultWidth = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GCJOGJOGGFMJACGNHNPCKHACKNMADEHJOEAK
            Me.AllowFocus = True
            ' If neither mode flag is set, viewWidth and viewHeight are still 0 when CreateWebView
            ' is called and the texture names stay unset.
            If MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN Then
                viewWidth = defaultWidth
                viewHeight = Me.Size.y
                textureNameA = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131532)
                textureNameB = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131564)
            End If
            If DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF Then
                viewWidth = defaultWidth
                viewHeight = 100
                textureNameA = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131602)
                textureNameB = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131630)
                CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()
            End If
            webView = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GFMNBPKOGBIBCCLAKGBIENGHJDOBIOAOOBMK.CDABBOKKGAJKOBBLHDMDPEIFJOLPBKMIELHO.CreateWebView(viewWidth, viewHeight, True)
            ' Recording the created size as applied lets the first resize check compare against
            ' the WebView's real size.
            viewHeightApplied = viewHeight
            viewWidthApplied = viewWidth
            AddHandler webView.BeginNavigation, AddressOf WebView_BeginNavigation
            AddHandler webView.FinishLoading, AddressOf WebView_FinishLoading
            AddHandler webView.ChangeCursor, AddressOf WebView_ChangeCursor
            AddHandler webView.ChangeTargetUrl, AddressOf WebView_ChangeTargetUrl
            AddHandler webView.ReceiveTitle, AddressOf WebView_ReceiveTitle
            ' The tooltip and title handlers have empty bodies, so those events arrive and change
            ' nothing.
            AddHandler webView.ChangeTooltip, AddressOf WebView_ChangeTooltip
            AddHandler webView.ChangeKeyboardFocus, AddressOf WebView_ChangeKeyboardFocus
            webViewCreated = True
            ' This first call creates both textures, since textureWidth and textureHeight are
            ' still 0; in the 100-pixel mode it also starts a deferred resize to the frame's
            ' height.
            KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        End If
    End Sub

    Public ReadOnly Property OEMBLCFHGAODDMAMLFGADBOGEPGMKEANIPMA As Integer
        Get
            Return frameworkIndex
        End Get
    End Property

    ''' <summary>
    ''' Recomputes the target size from the frame and brings the pixel buffer, textures and WebView
    ''' in line with it; the body runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2272) returns
    ''' False, and it returns at once before setup. Height is the frame's height capped at the
    ''' global JHHGAHLHBKMIJALNIPNJLGMHAPEHGBGOAICI limit; a 900-pixel frame under a 720 cap gives
    ''' viewHeight 720.
    ''' </summary>
    Public Sub KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2272) Then
            If Not webViewCreated Then
                Return
            End If
            ' A new size can change the page's layout, so the page height is read again after the
            ' next copy.
            If hasRootPanel Then
                needsHeightUpdate = True
            End If
            viewWidth = defaultWidth
            viewHeight = Me.Size.y
            If viewHeight > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.JHHGAHLHBKMIJALNIPNJLGMHAPEHGBGOAICI Then
                viewHeight = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.JHHGAHLHBKMIJALNIPNJLGMHAPEHGBGOAICI
            End If
            ' Buffer and textures are rebuilt only when the target size differs from the textures'
            ' size, so repeated calls at an unchanged size skip this block.
            If textureWidth <> viewWidth Or textureHeight <> viewHeight Then
                ' One Integer per pixel, sized for the larger of the new size and the size the
                ' WebView still renders at until its resize is applied. For example, 800 x 600
                ' gives 480000 elements, upper bound 479999. This must match the 4-byte depth and
                ' the row pitch passed to Render.
                ReDim pixels(Math.Max(viewWidth, viewWidthApplied) * Math.Max(viewHeight, viewHeightApplied) - 1)
                textureWidth = viewWidth
                textureHeight = viewHeight
                ' Both names pass through NAPALIINFLPCIEJFHMIDCNLFBPNDODCCCOKM before
                ' CreateTexture uses them again below.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.NAPALIINFLPCIEJFHMIDCNLFBPNDODCCCOKM(textureNameA)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.NAPALIINFLPCIEJFHMIDCNLFBPNDODCCCOKM(textureNameB)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.DGHMGMEEHMHPFJNNOPIIMFKPGIGMEAEFKBGO(CType(2, JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM))
                JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.CreateTexture(viewWidth, viewHeight, True, textureNameA)
                KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.CreateTexture(viewWidth, viewHeight, True, textureNameB)
            End If
            ' Worked trace while the WebView stays dirty: call 1 sets resizeDelayed and
            ' resizePending; call 2 clears resizeDelayed and leaves the resize pending; call 3
            ' sets resizeDelayed again; so Resize is attempted on every second call until one
            ' finds IsDirty False.
            If viewWidthApplied <> viewWidth Or viewHeightApplied <> viewHeight Then
                If resizeDelayed Then
                    resizeDelayed = False
                    If Not webView.IsDirty() Then
                        ' A log line is written through ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC each
                        ' time a resize is actually applied.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131664), False)
                        webView.Resize(viewWidth, viewHeight)
                        ' The applied size changes only here, so the pixel buffer keeps room for
                        ' the old size until the WebView has really been resized.
                        viewHeightApplied = viewHeight
                        viewWidthApplied = viewWidth
                        resizePending = False
                    Else
                        resizePending = True
                    End If
                Else
                    resizeDelayed = True
                    resizePending = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a screen x coordinate to one relative to the frame's left edge; mouse x 250 with
    ''' Location.x 200 gives 50, the value passed to InjectMouseMove.
    ''' </summary>
    Public Function EGIJCBPMDKDLGGDPMOKNDPDMDOAKGFANEOCO(x As Integer) As Integer
        Return x - Me.Location.x
    End Function

    ''' <summary>
    ''' Same conversion for y against the frame's top edge; mouse y 130 with Location.y 100 gives
    ''' 30.
    ''' </summary>
    Public Function HENPCAPHKDNAJHCALDBNALLNIBFIFNALHPBN(y As Integer) As Integer
        Return y - Me.Location.y
    End Function

    ''' <summary>
    ''' True whenever no navigation is in progress, the negation of
    ''' HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL.
    ''' </summary>
    Public ReadOnly Property DHMGKEAGJACPDJPKCJABENFBJOEOPKBOGPLM As Boolean
        Get
            Return Not HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL
        End Get
    End Property

    ''' <summary>
    ''' Draws both page textures stretched over the frame's rectangle; runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2276) returns False, and draws nothing until the first
    ''' texture exists.
    ''' </summary>
    Protected Overrides Sub DrawStyle(style As Squid.Style, alpha As Single)
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2276) Then
            If JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO > 0 Then
                Dim info As MTV3D65.TV_TEXTURE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureInfo(JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO)
                Dim rect As Squid.Rectangle = New Squid.Rectangle(Me.Location.x, Me.Location.y, Me.Size.x, Me.Size.y)
                Dim uv As Squid.UVCoords = New Squid.UVCoords
                uv.U1 = 0
                uv.V1 = 0
                ' UVs cover only the part of the texture the frame shows, because the texture's
                ' real size can exceed the frame; an 800-pixel-wide frame on a texture whose
                ' RealWidth is 1024 gives U2 = 0.78125.
                uv.U2 = CSng(Me.Size.x / info.RealWidth)
                uv.V2 = CSng(Me.Size.y / info.RealHeight)
                ' Draw order puts the texture being written to on top: when the flag is True the
                ' second texture is drawn last, otherwise the first. Each alpha is viewOpacity
                ' times that texture's fade value times the style alpha, so 1 × 0.5 × 0.8 gives
                ' 0.4.
                If OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG Then
                    Squid.GUI.Renderer.DrawTexture(JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO, rect.x1, rect.y1, rect.x2, rect.y2, uv, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(1, 1, 1, viewOpacity * CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * alpha))
                    Squid.GUI.Renderer.DrawTexture(KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK, rect.x1, rect.y1, rect.x2, rect.y2, uv, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(1, 1, 1, viewOpacity * OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * alpha))
                Else
                    Squid.GUI.Renderer.DrawTexture(KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK, rect.x1, rect.y1, rect.x2, rect.y2, uv, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(1, 1, 1, viewOpacity * OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * alpha))
                    Squid.GUI.Renderer.DrawTexture(JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO, rect.x1, rect.y1, rect.x2, rect.y2, uv, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(1, 1, 1, viewOpacity * CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * alpha))
                End If
            End If
            ' Drawn only while the spinner's fade member reports
            ' BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC, centred on the frame and 15 pixels above it;
            ' Location.x 100 and Size.x 300 give x 250.
            If loadingSpinner.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() Then
                loadingSpinner.JFGDNNHJAMDKFAADBPKPGLGANLODBPKANBKJ(False, CInt(Me.Location.x + Me.Size.x / 2), Me.Location.y - 15)
                loadingSpinner.LOEJCJFFPEFHNNEDMKCOEIOGLLFFMMECDEIL()
                loadingSpinner.AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Per-page reset called first in every WebView_BeginNavigation: scroll sync starts over from
    ''' 0, scripts will be injected again and the first height read will not re-apply a scroll
    ''' offset.
    ''' </summary>
    Public Sub HJEFJPIDFLCHBHHNNIPKBMCPOFMFEOOGGDAE()
        scrollPosition = 0
        scriptsInjected = False
        pageSized = False
        ' Both page dimensions fall back to the frame's height until the page is measured.
        MFIPEBJMGCCCLNLDKAAJGFIBAHCGIFCAFBBM = Me.Size.y
        EDHDBPCHGDFCGEECIIAGKLEPAPMNKBEGFLIH = Me.Size.y
    End Sub

    ''' <summary>
    ''' Loads a page by URL or local file; runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2280)
    ''' returns True. URLs containing the fixed marker go to the WebView as URLs inside the page
    ''' frame; other names are looked up under the MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG base path
    ''' and loaded as files, and a name with no file is only logged.
    ''' </summary>
    Public Sub GNHLINELHCJPNNLNFEFCOBNEMDLIDJKLCDCB(url As String)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2280) Then
            If url.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131704)) Then
                loadInPageFrame = True
                webView.LoadUrl(url)
                ' Textures are swapped and panel scrolling disabled only when skipLoadingBar is
                ' False and the current URL differs from lastUrl.
                If Not (skipLoadingBar Or UrlsMatch(MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG, lastUrl)) Then
                    SwapTextures()
                    RootPanel.VScroll.Enabled = False
                End If
            ElseIf JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MELGJDFLCPPBJHFOLBLKJNLPEEDNGFKMNGFO(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.NNBAIFGKCJPHGCIIILDCFBFDLOLOAGJCCAGH(url)) Then
                ' The existence check uses NNBAIFGKCJPHGCIIILDCFBFDLOLOAGJCCAGH(url) under the
                ' base path, while LoadFile receives the unmodified url under the same path.
                webView.LoadFile(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & url)
            Else
                ' The failure is logged with Nothing as the exception and the page already shown
                ' stays in place.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131710) & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & url, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a URL without touching any flags, leaving WebView_BeginNavigation to classify it.
    ''' </summary>
    Public Sub LKOHGACKMGLECBINGDHCANFKBKJFKJFMPIHB(url As String)
        webView.LoadUrl(url)
    End Sub

    ''' <summary>
    ''' Per-frame update; runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2284) returns True.
    ''' The Static locals persist between calls for each instance: cursorHidden limits the two
    ''' cursor calls to one per boundary crossing, and mouseButtonDown remembers an injected left
    ''' press so it can be released.
    ''' </summary>
    Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK(opacity As Single)
        Static cursorHidden As Boolean
        Static mouseButtonDown As Boolean
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2284) Then
            viewOpacity = opacity
            ' Retrying here as well as after rendering lets a deferred resize complete on frames
            ' where nothing is copied.
            If resizePending Then
                KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
            End If
            ' RootPanel.Update runs on both sides of the scroll call, and the offset captured by
            ' UpdatePageHeight is applied negated; a pendingScroll of -300 passes 300 to
            ' BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC.
            If pendingScroll <> 0 Then
                RootPanel.Update()
                RootPanel.BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC(0 - pendingScroll, True)
                RootPanel.Update()
                pendingScroll = 0
            End If
            ' Both fade objects get this call every frame, whether or not the pointer is over the
            ' page.
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            Dim mouseX As Integer = EGIJCBPMDKDLGGDPMOKNDPDMDOAKGFANEOCO(CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x))
            Dim mouseY As Integer = HENPCAPHKDNAJHCALDBNALLNIBFIFNALHPBN(CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y))
            If hasRootPanel Then
                ' Scroll sync runs each frame while a panel is attached, before any input is
                ' injected.
                SyncScroll()
            End If
            ' The BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM hit test with the frame's location and size
            ' decides whether the pointer is over the page.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(Me.Location, Me.Size) Then
                If cursorHidden Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.AEJPKIMGGLMNOAFMKJFMKNFKNBLMMHIGOEAL()
                    cursorHidden = False
                End If
                ' Input is withheld when the panel's OKOHJOIMDPEDJGCLLALKKOEHMPLAJICHIDHP returns
                ' True or when the GUI's hot control is not an
                ' ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO panel; then no move, press or release
                ' reaches the WebView.
                Dim blocked As Boolean = False
                If hasRootPanel AndAlso RootPanel.OKOHJOIMDPEDJGCLLALKKOEHMPLAJICHIDHP() Then
                    blocked = True
                End If
                If Not TypeOf DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.HotControl Is ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO Then
                    blocked = True
                End If
                If Not blocked Then
                    webView.InjectMouseMove(mouseX, mouseY)
                    ' While BGGCOFJKOAMPIKNKJNGFEEMGPHCJLNDACANO of input entry 1 is False, its
                    ' KIALAHGIJPAGMLJPKPHANLAOLGEEKOBOLFNM flag injects a left press and
                    ' AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH a left release; a release also sets
                    ' needsHeightUpdate so the page is measured again after the next copy.
                    If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).BGGCOFJKOAMPIKNKJNGFEEMGPHCJLNDACANO Then
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).KIALAHGIJPAGMLJPKPHANLAOLGEEKOBOLFNM Then
                            webView.InjectMouseDown(MouseButton.Left)
                            mouseButtonDown = True
                        End If
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH Then
                            webView.InjectMouseUp(MouseButton.Left)
                            needsHeightUpdate = True
                            mouseButtonDown = False
                        End If
                    ElseIf mouseButtonDown Then
                        webView.InjectMouseUp(MouseButton.Left)
                        needsHeightUpdate = True
                        mouseButtonDown = False
                    End If
                End If
            ElseIf Not cursorHidden Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.FECNNOPEGJNMEINMFAKJEKMLDOCIAAHLBJIO()
                cursorHidden = True
            End If
            ' While the page has keyboard focus KeyPressFrame is refocused every frame; otherwise,
            ' focus still held by KeyPressFrame is handed back to the desktop.
            If pageHasFocus Then
                KeyPressFrame.Focus()
            ElseIf Me.Desktop.FocusedControl Is KeyPressFrame Then
                Me.Desktop.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a dirty WebView render into the top texture; runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2288) returns True. Nothing is copied while navigating
    ''' or before the first counted frame. The Static firstRender writes diagnostic log lines only
    ''' during the first copy for each instance.
    ''' </summary>
    Public Sub CJEDPIHGCLOFAOFAHBFOGENEBEDDMOIABCLM()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2288) Then
            Static firstRender As Boolean = True
            If webView.IsDirty() And Not HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL Then
                ' Returning here also skips the resize retry at the end of the method.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount < 1 Then
                    Return
                End If
                Dim pixelAddress, maxY As Integer
                Dim handle As GCHandle
                Dim texture, maxX As Integer
                If firstRender Then
                    If MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131774), False)
                    End If
                    If DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131896), False)
                    End If
                End If
                ' Called before every copy but executes its scripts only once per page.
                InjectScripts()
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132020), False)
                End If
                ' Pinning keeps the garbage collector from moving pixels while Render writes
                ' through the raw address; the handle is freed right after Render.
                handle = GCHandle.Alloc(pixels, GCHandleType.Pinned)
                pixelAddress = handle.AddrOfPinnedObject().ToInt32()
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132094), False)
                End If
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132166), False)
                End If
                ' For a width of 800 the row pitch is 3200 bytes.
                webView.Render(pixelAddress, viewWidth * 4, 4)
                handle.Free()
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132250), False)
                End If
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132336), False)
                End If
                ' The target is the texture DrawStyle draws last.
                If Not OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG Then
                    texture = JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO
                Else
                    texture = KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK
                End If
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132408), False)
                End If
                ' Every pixel write sits between LockTexture and UnlockTexture; the full view area
                ' is written first and the corner alpha changes then overwrite single pixels.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.LockTexture(texture)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelArray(texture, 0, 0, viewWidth, viewHeight, pixels)
                maxX = viewWidth - 1
                maxY = viewHeight - 1
                ' Alpha ramps at the four corners: along each edge the two pixels nearest the
                ' corner get alpha 0, the next ones 64, 128 and 192, and the diagonal pixel one
                ' step in gets 128. Top-left (0,0) and (1,0) are 0, (2,0) is 64, (4,0) is 192 and
                ' (5,0) keeps its rendered alpha; the other corners mirror this through maxX and
                ' maxY.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 1, 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 2, 0, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 3, 0, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 4, 0, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, 1, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, 2, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, 3, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, 4, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 1, 1, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, maxY - 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 1, maxY - 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 2, maxY - 0, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 3, maxY - 0, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 4, maxY - 0, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, maxY - 1, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, maxY - 2, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, maxY - 3, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 0, maxY - 4, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, 1, maxY - 1, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 1, 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 2, 0, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 3, 0, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 4, 0, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, 1, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, 2, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, 3, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, 4, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 1, 1, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, maxY - 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 1, maxY - 0, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 2, maxY - 0, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 3, maxY - 0, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 4, maxY - 0, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, maxY - 1, 0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, maxY - 2, 64)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, maxY - 3, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 0, maxY - 4, 192)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SetPixelAlpha(texture, maxX - 1, maxY - 1, 128)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.UnlockTexture(texture)
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132504), False)
                End If
                ' Height is read only after a copy and only while a panel is attached.
                If needsHeightUpdate And hasRootPanel Then
                    If firstRender Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132602), False)
                    End If
                    UpdatePageHeight()
                    If firstRender Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132702), False)
                    End If
                End If
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC.ACMNPDEBDGJGPBDDMJCFIPHNNLOKMNCHKBFH()
                If RootPanel IsNot Nothing Then
                    RootPanel.NMLMAHMJNAGDPJNCDDFAKBDIFFHCKFBBGKDE()
                End If
                If firstRender Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132804), False)
                End If
                ' Cleared only after a complete copy, so the diagnostic lines cover the first
                ' successful render.
                firstRender = False
            End If
            ' Checked on every call, dirty or not, unless the frame-count check returned early.
            If resizePending Then
                KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one log line; an exception from that call is caught and logged together with the
    ''' exception.
    ''' </summary>
    Public Sub GOGCKGIFMIPFGBJDMMMILKDOPCDNFGDFGCLN()
        Try
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132876), False)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132934), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cuts one section out of html: everything from the first start tag to the end of the first
    ''' end tag, tags included. A start tag at index 2 and a 4-character end tag at index 6 give
    ''' endIndex 10, so the result is characters 0 to 1 followed by everything from index 10. The
    ''' start tag must be present and the end tag must follow it.
    ''' </summary>
    Public Function BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html As String, section As String) As String
        Dim endTag As String
        Dim startTag As String = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132980) & section & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(132996)
        endTag = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133008) & section & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133030)
        Dim endIndex As Integer
        Dim startIndex As Integer = html.IndexOf(startTag)
        endIndex = html.IndexOf(endTag) + endTag.Length
        Return html.Substring(0, startIndex) & html.Substring(endIndex, html.Length - endIndex)
    End Function

    ''' <summary>
    ''' Reports whether the page's file, found under the MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG base
    ''' path through AMFDPHOLPLEIDECAIPOHHOMPBMPHGMCDPJNE(page), contains a fixed marker; an empty
    ''' page name returns False without touching the disk. A missing file makes File.OpenText throw
    ''' to the caller.
    ''' </summary>
    Public Function OPKACBOLAEJOEFIEOJAGDICMJLJDOEKIMANA(page As String) As Boolean
        If page = "" Then
            Return False
        End If
        Dim reader As StreamReader = File.OpenText(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & ILOHNPFHNBJLOCEOEIPACOCDDGILGLFKLIBK.AMFDPHOLPLEIDECAIPOHHOMPBMPHGMCDPJNE(page))
        Dim text As String = reader.ReadToEnd()
        reader.Close()
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133042)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds processed HTML for a page from its file through marker-driven edits and returns ""
    ''' when no edit was made, which WebView_FinishLoading takes as keeping the loaded page. The
    ''' file part runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2292) returns False, and an
    ''' empty page name returns "" at once.
    ''' </summary>
    Public Function GHFPDNDJJFDCOCGEJEHIHPJANKFGFEHDJIPE(page As String) As String
        Dim changed As Boolean
        Dim html As String
        Dim reader As StreamReader
        Dim result As String
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2292) Then
            If page = "" Then
                Return ""
            End If
            reader = File.OpenText(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & ILOHNPFHNBJLOCEOEIPACOCDDGILGLFKLIBK.AMFDPHOLPLEIDECAIPOHHOMPBMPHGMCDPJNE(page))
            html = reader.ReadToEnd()
            reader.Close()
            changed = False
            ' License-dependent removals: one section goes when OwnLicense is True, another only
            ' when it is False, and the section checked between them is removed whenever its
            ' marker is present.
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133078)) AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133094))
                changed = True
            End If
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133108)) Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133124))
                changed = True
            End If
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133138)) AndAlso Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133164))
                changed = True
            End If
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133188)) Then
                ' Each placeholder is replaced only when its marker is present, and each hit sets
                ' changed so the rewritten text is returned.
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133204), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HGLCMCAENNDAOIPMLMILLOCALMALCAHAKFPN)
                changed = True
            End If
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133220)) Then
                ' The value is clamped with Math.Max(…, 0.0) before
                ' JOMIAKAOLJIJHMKOBCDMKONGPCAFJLFIMKAD formats it, so a value of -5 is formatted
                ' as 0.
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133264), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JOMIAKAOLJIJHMKOBCDMKONGPCAFJLFIMKAD(Math.Max(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.FNIAAMDEEKFJIBEIEGOLHMDCLLMPMIJMNFEO(), 0.0), 0.0))
                changed = True
            End If
            ' Under this marker, when LOPCIBFJJCOMOKDKAJNKMBABFINLGGHCHKLP returns True exactly
            ' one of four replacements is made, chosen by the first true test among
            ' BFMBMLFGKMBBDDFFFCMOBHMFHMABDOECFDDE, EIHIIMHINMLOCPDOMPFAONOEIGLHPLBLNCBB and
            ' CPPOKOPLCCFDKHBEIIJDALEBLOLPEICMNHOC, the last being the default; when it returns
            ' False the whole section is removed.
            If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133308)) Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.LOPCIBFJJCOMOKDKAJNKMBABFINLGGHCHKLP() Then
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.BFMBMLFGKMBBDDFFFCMOBHMFHMABDOECFDDE Then
                        html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133344), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133376))
                        changed = True
                    ElseIf DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.EIHIIMHINMLOCPDOMPFAONOEIGLHPLBLNCBB() Then
                        html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133402), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133434))
                        changed = True
                    ElseIf DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.CPPOKOPLCCFDKHBEIIJDALEBLOLPEICMNHOC() Then
                        html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133474), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133506))
                        changed = True
                    Else
                        html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133542), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133574))
                        changed = True
                    End If
                    ' Non-short-circuit And and Or evaluate all three calls; the extra marker is
                    ' deleted when neither EOIPDNBHAGLAKIPHIFDMBJEGHLMOIBNBHPPL nor
                    ' CPPOKOPLCCFDKHBEIIJDALEBLOLPEICMNHOC returns True, or when
                    ' EIHIIMHINMLOCPDOMPFAONOEIGLHPLBLNCBB does.
                    If (Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.EOIPDNBHAGLAKIPHIFDMBJEGHLMOIBNBHPPL() And Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.CPPOKOPLCCFDKHBEIIJDALEBLOLPEICMNHOC()) Or DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.EIHIIMHINMLOCPDOMPFAONOEIGLHPLBLNCBB() Then
                        If html.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133612)) Then
                            html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133642), "")
                            changed = True
                        End If
                    End If
                Else
                    html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133672))
                    changed = True
                End If
            End If
        End If
        ' For one fixed page name the fields of LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE are filled
        ' in, each optional field removing its section when empty; changed is forced True, so this
        ' page always gets a result.
        If page = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133706) Then
            ' When HLOOJPAIIPJCLGOHNLKBDJBGFPKNFOFBDDNP is empty, its placeholder gets
            ' PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK instead.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.HLOOJPAIIPJCLGOHNLKBDJBGFPKNFOFBDDNP = "" Then
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133742), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK)
            Else
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133760), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.HLOOJPAIIPJCLGOHNLKBDJBGFPKNFOFBDDNP)
            End If
            html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133778), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.GFEGDBKGBPFKDHAAPOMFPCLOBLDJFHEDNMEE)
            ' Three cases: an empty OIAGNFJDLNMCIBEDDOIKCLJNGKJNPPGJABEJ removes two sections;
            ' otherwise an empty IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE removes one section and
            ' fills the first value; otherwise another section is removed and both placeholders
            ' are filled, the second with IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE, a fixed separator
            ' and PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.OIAGNFJDLNMCIBEDDOIKCLJNGKJNPPGJABEJ = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133808))
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133824))
            ElseIf DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133850))
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133876), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.OIAGNFJDLNMCIBEDDOIKCLJNGKJNPPGJABEJ)
            Else
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133896))
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133912), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.OIAGNFJDLNMCIBEDDOIKCLJNGKJNPPGJABEJ)
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133932), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(133962) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK)
            End If
            ' With Or, the section is removed when either value is empty; both placeholders are
            ' filled only when both values are set.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.GAGMEMDCLBHOOPPOKGAGGPOIDFCGEFLBOOON = "" Or DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.CFBEFGHDEAHPLDJPJAJHMDALPGHBEEALALOD = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134022))
            Else
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134040), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.GAGMEMDCLBHOOPPOKGAGGPOIDFCGEFLBOOON)
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134064), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.CFBEFGHDEAHPLDJPJAJHMDALPGHBEEALALOD)
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.FJJIMKBFOKBOANEIGGJPDJHFNDPIODPDAGAK = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134094))
            Else
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134122), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.FJJIMKBFOKBOANEIGGJPDJHFNDPIODPDAGAK)
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IHHHFNGHCGGFIHNBNAJDCFFIFGJIJELBHKLK = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134154))
            Else
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134166), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IHHHFNGHCGGFIHNBNAJDCFFIFGJIJELBHKLK)
            End If
            html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134182), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK)
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.BOCGGBGAPBLJOBECMBBMPLFIMGHKNILMABCC = "" Or DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IJCINFBNOJMIGLPINIDCACEOKBDGAIDGFPMP = "" Then
                html = BFNGMOCBPOMLACGJNNNJJGKIGBDJAFKOPALE(html, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134206))
            Else
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134224), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.BOCGGBGAPBLJOBECMBBMPLFIMGHKNILMABCC)
                html = html.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134254), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE.IJCINFBNOJMIGLPINIDCACEOKBDGAIDGFPMP)
            End If
            changed = True
        End If
        ' Final path rewrite after all section edits: two markers get the
        ' MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG base path appended, then two strings that begin
        ' with that base path are replaced by fixed strings.
        If changed Then
            result = html
            result = result.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134284), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134300) & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG())
            result = result.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134316), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134330) & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG())
            result = result.Replace(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134344), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134380))
            result = result.Replace(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134416), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134434))
            Return result
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Passes the URL from ChangeTargetUrl unchanged to NIJNDFJFNJCCJBKJDNENAKKPMLLGAAJDBDON.
    ''' </summary>
    Private Sub WebView_ChangeTargetUrl(sender As Object, e As ChangeTargetUrlEventArgs)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.NIJNDFJFNJCCJBKJDNENAKKPMLLGAAJDBDON(e.Url)
    End Sub

    ''' <summary>
    ''' Maps a cursor handle to a name by comparing it with the Windows Forms Arrow, Hand and IBeam
    ''' handles; any other handle yields the fourth, fallback name.
    ''' </summary>
    Private Function GetCursorName(cursorHandle As IntPtr) As String
        Dim handle As IntPtr = cursorHandle
        If handle = System.Windows.Forms.Cursors.Arrow.Handle Then
            Return NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134452)
        End If
        If handle = System.Windows.Forms.Cursors.Hand.Handle Then
            Return NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134466)
        End If
        If handle = System.Windows.Forms.Cursors.IBeam.Handle Then
            Return NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134478)
        End If
        Return NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134492)
    End Function

    ''' <summary>
    ''' Runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2296) returns True. The first two case
    ''' names pass enum value 1 to EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB and the other two pass 0; a
    ''' name matching no case leaves the cursor as it was.
    ''' </summary>
    Private Sub WebView_ChangeCursor(sender As Object, e As ChangeCursorEventArgs)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2296) Then
            Dim cursorName As String = GetCursorName(e.Cursor.Handle)
            Select Case cursorName
                Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134504)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(CType(1, BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG))
                Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134516)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(CType(1, BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG))
                Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134528)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(CType(0, BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG))
                Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134542)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(CType(0, BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG))
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Blanks the WebView and marks it as navigating, so the copy method stops writing textures
    ''' until WebView_FinishLoading clears the flag; the current URL becomes a fixed value.
    ''' </summary>
    Private Sub ClearPage()
        webView.LoadHtml("")
        HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL = True
        isLoading = False
        MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134556)
    End Sub

    ''' <summary>
    ''' Returns the URL segments that follow the last segment equal to the marker, joined and
    ''' trimmed of "/". The search runs from the end, so the last marker wins, and index 0 is never
    ''' checked. If there is no marker, the empty string is returned.
    ''' </summary>
    Private Function GetPagePath(url As String) As String
        Dim result As String = ""
        Dim parts() As String
        Dim path As String
        ' Runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2300) returns False; otherwise the
        ' empty result is returned without splitting.
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2300) Then
            parts = url.Split("/"c)
            For i As Integer = parts.GetUpperBound(0) To 1 Step -1
                If parts(i) = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134576) Then
                    For j As Integer = i + 1 To parts.GetUpperBound(0)
                        path = path & parts(j) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134588)
                    Next
                    Return path.Trim("/"c)
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Classifies each navigation before the page loads; runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2304) returns True. Per-page state is reset first, even
    ''' for URLs that are then ignored.
    ''' </summary>
    Private Sub WebView_BeginNavigation(sender As Object, e As BeginNavigationEventArgs)
        Dim url As String = ""
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2304) Then
            HJEFJPIDFLCHBHHNNIPKBMCPOFMFEOOGGDAE()
            ' Two fixed URLs are ignored, leaving the current URL and the loading flags untouched.
            If e.Url = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134594) Or e.Url = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134614) Then
                Return
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134640) & e.Url, False)
            End If
            ' URLs with this prefix go to GOPHNDNCDKNOHLMPPIJKAIDNPLAOHEHDHENC without as many
            ' leading characters as the second fixed string has; the page is then cleared unless
            ' the URL ends with the fixed suffix.
            If e.Url.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134680)) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC.GOPHNDNCDKNOHLMPPIJKAIDNPLAOHEHDHENC(e.Url.Substring(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134716).Length))
                If e.Url.EndsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134752)) Then
                    Return
                End If
                ClearPage()
                Return
            End If
            ' Once loadInPageFrame or skipLoadingBar is set, every URL without the excluded prefix
            ' stays in the page frame and its raw form becomes the current URL.
            If (loadInPageFrame Or skipLoadingBar) And Not e.Url.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134774)) Then
                url = e.Url.ToString()
                loadInPageFrame = True
                loadingSpinner.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.CNDLJHDPPFJLEENIAJNBGGELOPOEGOJJFLLL()
            Else
                ' URLs with either prefix are not shown here: the page is cleared and the URL goes
                ' to JLECMPJGOKBKGBKIPLPGLKNPIOBFKLIKOMCP.
                If e.Url.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134786)) Or e.Url.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134798)) Then
                    ClearPage()
                    JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JLECMPJGOKBKGBKIPLPGLKNPIOBFKLIKOMCP(e.Url)
                    Return
                End If
                If KHJLGGINPLBGDBMDFIANDPHDBNHMCCHENMDM Then
                    ' When KHJLGGINPLBGDBMDFIANDPHDBNHMCCHENMDM is False, url is never assigned on
                    ' this path, so the current URL below becomes empty.
                    url = GetPagePath(e.Url.ToString())
                    ' If the page file for that path contains the marker, the path plus a fixed
                    ' suffix goes to BKAFOOOBHBPOEHCPKFLPAFOMKNABGDLJPOLK and the page is cleared
                    ' instead of loaded.
                    If OPKACBOLAEJOEFIEOJAGDICMJLJDOEKIMANA(url) Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.BKAFOOOBHBPOEHCPKFLPAFOMKNABGDLJPOLK(url & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134814))
                        ClearPage()
                        Return
                    End If
                End If
            End If
            ' Rendering pauses until FinishLoading; isLoading is set only for loads outside the
            ' page frame, so only those get HTML processing.
            HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL = True
            If Not loadInPageFrame Then
                isLoading = True
            End If
            ' lastUrl keeps the previous URL so FinishLoading can tell a new page from the same
            ' one loaded again.
            lastUrl = MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG
            MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG = url
            If MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.OCNMPKPFEOIIICNAKLJAFJAPNKBCLKKGDDPO(MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN on both fade objects, as setup does, unless the
    ''' last finished URL starts with the fixed prefix.
    ''' </summary>
    Public Sub EPKLBGCPGKLCGLHKAMLGGDHAMNGOFHEFPHJI()
        If Not AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134830)) Then
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
        End If
    End Sub

    ''' <summary>
    ''' Flips which texture receives renders, then calls LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP on the
    ''' fade object of the texture that just stopped receiving them; going from False to True moves
    ''' rendering to the second texture and calls the first texture's fade object.
    ''' </summary>
    Private Sub SwapTextures()
        OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG = Not OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG
        If OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG Then
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        Else
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        End If
    End Sub

    ''' <summary>
    ''' Calls BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN on the fade object of the texture now receiving
    ''' renders; every caller runs it right after SwapTextures.
    ''' </summary>
    Private Sub FadeInCurrent()
        If OACFGOJMCBHBIKLLKLGDLBOOHDBBEKFFMNDG Then
            OIBAAPAGINMGGIDJAOAGMNNBKOJOHAMNLEDA.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        Else
            CCKAEPGOPBHMFFEAGNJNCAMCMNKIOFJCMNEO.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        End If
    End Sub

    ''' <summary>
    ''' Plain VB string equality; under VB rules Nothing and "" compare equal, so an unset URL
    ''' matches an empty one.
    ''' </summary>
    Private Function UrlsMatch(first As String, second As String) As Boolean
        If first = second Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies three fixed substitutions in order, each working on the output of the previous one,
    ''' then prepends a fixed prefix.
    ''' </summary>
    Private Function ToFileUrl(path As String) As String
        path = path.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134856), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134862))
        path = path.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134868), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134876))
        path = path.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134884), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134890))
        Return NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134900) & path
    End Function

    ''' <summary>
    ''' Runs the base script once per page, plus two more scripts when skipLoadingBar is set, then
    ''' marks the page as done.
    ''' </summary>
    Private Sub InjectScripts()
        If Not scriptsInjected Then
            webView.ExecuteJavaScript(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(134920))
            If skipLoadingBar Then
                webView.ExecuteJavaScript(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135004))
                webView.ExecuteJavaScript(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135230))
            End If
            scriptsInjected = True
        End If
    End Sub

    ''' <summary>
    ''' Reads page height and width with scripts and sizes scrollSpacer to match; runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2308) returns True. While no frame has been counted or
    ''' the view is dirty it leaves needsHeightUpdate set, so the copy method tries again.
    ''' </summary>
    Private Sub UpdatePageHeight()
        Dim pageWidth, pageHeight As Integer
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2308) Then
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount < 1 Then
                Return
            End If
            If Not webView.IsDirty() Then
                ' A failing script is logged and the method carries on: a failed height read
                ' leaves pageHeight 0, which still sizes the spacer and the stored height.
                Try
                    pageHeight = webView.ExecuteJavaScriptWithResult(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135314)).Get().ToInteger()
                    pageWidth = webView.ExecuteJavaScriptWithResult(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135392)).Get().ToInteger()
                Catch ex As Exception
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135470), ex)
                End Try
                ' The spacer is added to the panel's content only when it is not already there, so
                ' repeated reads never add it twice.
                If Not RootPanel.Content.Controls.Contains(scrollSpacer) Then
                    RootPanel.Content.Controls.Add(scrollSpacer)
                End If
                ' If the panel offset is -300 and the page grows from 1500 to 1800, pendingScroll
                ' becomes -300 and the next per-frame call scrolls RootPanel by 300.
                Dim scrollOffset As Integer = RootPanel.PKFFMEKIOKDJMKGOHHJLJFLCIHLHMAGACJJL.y
                If pageSized Then
                    If pageHeight <> scrollSpacer.Size.y Then
                        pendingScroll = scrollOffset
                    End If
                End If
                pageSized = True
                ' A 1800-pixel page gives a 20 × 1800 spacer and so an 1800-pixel scroll range.
                scrollSpacer.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, pageHeight)
                MFIPEBJMGCCCLNLDKAAJGFIBAHCGIFCAFBBM = pageHeight
                EDHDBPCHGDFCGEECIIAGKLEPAPMNKBEGFLIH = pageWidth
                needsHeightUpdate = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Completes a load; runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2312) returns False.
    ''' It calls LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP on the spinner's fade member, re-enables panel
    ''' scrolling, swaps textures for a new page and, for loads outside the page frame, swaps in
    ''' processed HTML before the final reset.
    ''' </summary>
    Private Sub WebView_FinishLoading(sender As Object, e As FinishLoadingEventArgs)
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2312) Then
            Dim html As String
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135528), False)
            End If
            loadingSpinner.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            If hasRootPanel Then
                RootPanel.VScroll.Enabled = True
            End If
            ' For one fixed URL only the navigating and processed flags are cleared; isLoading,
            ' loadInPageFrame and AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG keep their values.
            If MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135608) Then
                HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL = False
                loadingProcessedHtml = False
                Return
            End If
            If DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF Then
                SwapTextures()
                FadeInCurrent()
            ElseIf Not UrlsMatch(MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG, lastUrl) Then
                SwapTextures()
                FadeInCurrent()
                ' Unless the URL contains the marker, PGHMEHJIBKPGMMMPHPMGMFEODNHJGMODMJDE is
                ' called on RootPanel, which therefore must be attached.
                If Not MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135628)) Then
                    RootPanel.PGHMEHJIBKPGMMMPHPMGMFEODNHJGMODMJDE()
                End If
            End If
            ' After a page-frame load skipLoadingBar stays set, so BeginNavigation keeps later
            ' navigations in the page frame until a processed load clears it.
            If loadInPageFrame Then
                skipLoadingBar = True
            End If
            ' Trace of a normal load: BeginNavigation set isLoading; this pass finds
            ' loadingProcessedHtml False, builds processed HTML and, if not empty, loads it and
            ' returns with the flags still set; when that HTML finishes loading,
            ' loadingProcessedHtml is True, processing is skipped and the reset below runs.
            If isLoading And Not loadingProcessedHtml Then
                skipLoadingBar = False
                html = GHFPDNDJJFDCOCGEJEHIHPJANKFGFEHDJIPE(MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG)
                If html <> "" Then
                    loadingProcessedHtml = True
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135634), False)
                    End If
                    webView.LoadHtml(html)
                    Return
                End If
                ' An empty result keeps the page as loaded; the case is logged when
                ' MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN is set.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135778) & MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG, False)
                End If
            End If
            ' Final reset: rendering resumes, the finished URL is stored in
            ' AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG and the page is measured after the next copy.
            HEGKAIPLJFNADEGKONJGFMIBOKLGIOBACLPL = False
            loadingProcessedHtml = False
            loadInPageFrame = False
            isLoading = False
            AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG = MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG
            If MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.AFBNLPBPFBOKJCGBNEPLBCOLJHNPADCJJIDD()
            End If
            If DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.AFBNLPBPFBOKJCGBNEPLBCOLJHNPADCJJIDD()
            End If
            needsHeightUpdate = True
        End If
    End Sub

    Private Sub WebView_ChangeTooltip(sender As Object, e As ChangeTooltipEventArgs)
    End Sub

    Private Sub WebView_ReceiveTitle(sender As Object, e As ReceiveTitleEventArgs)
    End Sub

    ''' <summary>
    ''' Mirrors RootPanel's scroll offset into the page; runs only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2316) returns False and the view is not dirty, and does
    ''' nothing while the offset equals scrollPosition.
    ''' </summary>
    Private Sub SyncScroll()
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2316) Then
            If webView.IsDirty() Then
                Return
            End If
            Dim scrollTop As Integer = -RootPanel.PKFFMEKIOKDJMKGOHHJLJFLCIHLHMAGACJJL.y
            If scrollPosition = scrollTop Then
                Return
            End If
            Dim pageOffset As Integer
            Try
                ' A panel offset of y -400 gives scrollTop 400; if the page reports 100, the
                ' scroll script receives 300, scrollPosition becomes 400 and the panel's
                ' NMPGFAAJKJDICIPDKMLAFCGNJGNDIMJEDEMP is set to (0, -400). If a script throws,
                ' scrollPosition stays as it was, so the next frame tries again.
                pageOffset = webView.ExecuteJavaScriptWithResult(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135852)).Get().ToInteger()
                webView.ExecuteJavaScript(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135892) & (scrollTop - pageOffset).ToString() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135932))
                scrollPosition = scrollTop
                RootPanel.NMPGFAAJKJDICIPDKMLAFCGNJGNDIMJEDEMP = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, -scrollTop)
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(135940), ex)
            End Try
        End If
    End Sub

    Private Sub OnFrameFocus(sender As Squid.Control)
    End Sub

    ''' <summary>
    ''' Sets the input layer's GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ flag to True and sends a fixed
    ''' message through GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP.
    ''' </summary>
    Private Sub OnFrameKeyDown(sender As Squid.Control, e As Squid.KeyEventArgs)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ(True)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136004))
    End Sub

    Private Sub OnControlFocus(sender As Squid.Control)
    End Sub

    Private Sub OnWebViewCallback(sender As Object, e As CallbackEventArgs)
    End Sub

    ''' <summary>
    ''' Setting True gives GUI focus to KeyPressFrame; setting False while the page still holds
    ''' focus clicks at (2000, 0) and calls Unfocus. In every case the value is stored and passed to
    ''' GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ.
    ''' </summary>
    Private Property HasKeyboardFocus As Boolean
        Get
            Return keyboardFocused
        End Get
        Set(value As Boolean)
            If value Then
                KeyPressFrame.Focus()
            ElseIf pageHasFocus Then
                webView.InjectMouseMove(2000, 0)
                webView.InjectMouseDown(MouseButton.Left)
                webView.InjectMouseUp(MouseButton.Left)
                webView.Unfocus()
            End If
            keyboardFocused = value
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ(value)
        End Set
    End Property

    Private Sub WebView_ChangeKeyboardFocus(sender As Object, e As ChangeKeyboardFocusEventArgs)
        ' On focus gain a fixed message is sent first; then both flags follow e.IsFocused,
        ' pageHasFocus before HasKeyboardFocus.
        If e.IsFocused Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136032))
        End If
        pageHasFocus = e.IsFocused
        HasKeyboardFocus = e.IsFocused
    End Sub

    ''' <summary>
    ''' Forwards a window message to the WebView while keyboard focus is held. The key code is first
    ''' set from VirtualKeyToScancode and then replaced by the raw WParam, so the logged and
    ''' injected code is the WParam value.
    ''' </summary>
    Public Sub IGMHGBDCIMOFKKGLCMHFBFICNDNBFCEAOLII(msg As System.Windows.Forms.Message)
        If HasKeyboardFocus Then
            Dim keyCode As UInteger = CUInt(Squid.GUI.VirtualKeyToScancode(CInt(msg.WParam)))
            keyCode = CUInt(CInt(msg.WParam))
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136144) & CStr(keyCode))
            ' The message id is passed through as the event type, with a zero window handle and
            ' zero lParam.
            webView.InjectKeyboardEvent(New IntPtr(0), CUInt(msg.Msg), keyCode, 0)
        End If
    End Sub

    ''' <summary>
    ''' For each entry in the input manager's key list whose KIALAHGIJPAGMLJPKPHANLAOLGEEKOBOLFNM
    ''' flag is set, sends the same fixed message once; the event arguments are not read.
    ''' </summary>
    Private Sub KeyPressFrame_OnKeyEvent(sender As Squid.Control, e As Squid.KeyEventArgs) Handles KeyPressFrame.OnKeyEvent
        For Each key As InputManager.LGOBANJCBMPAGJENCJBAGMCADBLOHPANEAMF In DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA
            If key.KIALAHGIJPAGMLJPKPHANLAOLGEEKOBOLFNM Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136162))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keyboard focus is dropped only when the pointer is outside the frame, so focus moving away
    ''' during a click inside the frame leaves page typing active.
    ''' </summary>
    Private Sub KeyPressFrame_OnLostFocus(sender As Squid.Control) Handles KeyPressFrame.OnLostFocus
        If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(Me.Location, Me.Size) Then
            HasKeyboardFocus = False
        End If
    End Sub
End Class
End Namespace
