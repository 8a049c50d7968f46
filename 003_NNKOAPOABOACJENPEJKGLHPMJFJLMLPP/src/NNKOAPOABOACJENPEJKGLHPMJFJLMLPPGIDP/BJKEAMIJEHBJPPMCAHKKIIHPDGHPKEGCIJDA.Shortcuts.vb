' Groups routines that rebuild a render surface, run a short shutdown sequence, remove Start Menu
' entries, create a desktop shortcut and configure a TVEngine, all working on shared fields of
' DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC. Three routines first test
' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF with a fixed code. Two of them run their body only when it
' returns True, while the shortcut routine returns early when it does. Every path piece, file name
' and message text is fetched from KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL by numeric key. Exceptions
' are caught inside each routine and handed to LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA rather than
' propagated, so callers never see a failure directly.
Imports System.IO
Imports System.Reflection
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA


        ''' <summary>
        ''' Rebuilds the surface held in FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA when the flag check
        ''' passes. An existing surface whose width already matches
        ''' FNANKDMFKACKMMCLFKPFMOIEGAFBICOKOKFO is kept, and JCBLJMBGDEJGICLAIIMOHBFMNGAHJHDLNPBE
        ''' is called instead. Otherwise the old surface is destroyed and a new one is created
        ''' through DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.
        ''' </summary>
        Public Sub IMOAODIKOBBHFFIJBKHIPADGGJLPJMFDEFPC()

            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&HC0) Then

                ' Static, so the value survives between calls and starts False on the first call.
                ' It only becomes True after a creation pass reaches the end of the last Try
                ' block, so destroy failures are passed on only once a surface has been built by
                ' this routine.
                Static renderSurfaceCreated As Boolean = False

                Try
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA IsNot Nothing Then
                        ' Example: a surface 1024 wide compared with a value of 1024 returns here
                        ' with no rebuild; a surface 800 wide falls through to be destroyed and
                        ' recreated.
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA.GetWidth() = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.FNANKDMFKACKMMCLFKPFMOIEGAFBICOKOKFO() Then
                            JCBLJMBGDEJGICLAIIMOHBFMNGAHJHDLNPBE(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H22C4))
                            Return
                        End If
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H232E), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA.Destroy()
                        ' Clearing the field after Destroy means that if the creation below
                        ' throws, the field stays Nothing. The GetWidth call in the last Try then
                        ' raises a NullReferenceException, which lands in that block's Catch.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA = Nothing
                    End If
                Catch ex As Exception
                    If renderSurfaceCreated Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2354), ex)
                    End If
                End Try
                Try
                    ' Passes -1 for both size arguments, the default texture format, False, True
                    ' and 1 to CreateRenderSurfaceEx. A failure is handed on and execution still
                    ' continues into the next Try.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateRenderSurfaceEx(-1, -1, CONST_TV_RENDERSURFACEFORMAT.TV_TEXTUREFORMAT_DEFAULT, False, True, 1)
                Catch ex As Exception
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H238A), ex)
                End Try

                Try


                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA.GetWidth() = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.FNANKDMFKACKMMCLFKPFMOIEGAFBICOKOKFO() Then

                    End If
                    ' Set before the two follow-up calls, so the flag is already True even if one
                    ' of those calls throws.
                    renderSurfaceCreated = True
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H23D6), False)
                    JCBLJMBGDEJGICLAIIMOHBFMNGAHJHDLNPBE(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2424))
                Catch ex As Exception
                    ' Any failure after creation, including a Nothing surface from a failed
                    ' create, clears NFNDFFOEMEDPKOOMHHCPEEFGKCBILENHAOKB. It then calls the same
                    ' two routines used elsewhere in this method.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.NFNDFFOEMEDPKOOMHHCPEEFGKCBILENHAOKB = False
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2466), ex)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H24A8), False)

                End Try
            End If

        End Sub


        ''' <summary>
        ''' Does nothing when KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA is True. Otherwise it makes three
        ''' calls in a fixed order: IGJOBFENBMFGPFIGNMIOAFDKPMKEHKABOFON with False, then
        ''' AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI, then LJBHLNKPDAACKFIMKONDAECMKHPINAFMHLKI.
        ''' </summary>
        Public Sub PDOAMHKCGOMILBEDGIMLGLLIKJJPMLDDLPED()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA Then
                Return
            End If

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.IGJOBFENBMFGPFIGNMIOAFDKPMKEHKABOFON(False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.LJBHLNKPDAACKFIMKONDAECMKHPINAFMHLKI()
        End Sub


        ''' <summary>
        ''' Removes two files and then a directory under the current user's Start Menu Programs
        ''' folder, each path built from the same keyed name iname.
        ''' </summary>
        Public Sub AFNNEKCLCIHIBHDICBIOCKMGCLGDILBIBNGA()
            Dim iname As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H24EC)
            Try


                ' FileInfo.Delete does not throw when the file is absent, so a missing file here
                ' does not stop the rest of the sequence.
                Dim nuFile As FileInfo = New FileInfo(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2510) & iname & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2516))
                nuFile.Delete()
                nuFile = New FileInfo(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2550) & iname & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2556))
                nuFile.Delete()
                ' DirectoryInfo.Delete without the recursive flag throws when the directory is
                ' missing or still holds entries. The two files are therefore deleted first, and
                ' any other leftover content sends control to the Catch.
                Dim nuDir As New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H25A2) & iname)
                nuDir.Delete()
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H25A8), ex)
            End Try

        End Sub

        ''' <summary>
        ''' Puts a desktop shortcut in place by one of two routes. A network-deployed (ClickOnce)
        ''' copy copies the Start Menu shortcut file onto the desktop. Any other install builds a
        ''' new link that points at an executable found beside the application. editFiles chooses
        ''' whether GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP or ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC is
        ''' called once that route finishes.
        ''' </summary>
        Public Sub LMKIGFCHHEIFPOCBLBOHBIGPNPPECMMNKBNE(Optional ByVal editFiles As Boolean = False)


            Dim xe As System.Reflection.Assembly 'Assembly holds info about applications when code is executed.

            Dim categoryName As String 'The folder to put in Start Menu.
            Dim shortCutName As String 'The name of the shortcut, (Product name).
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&HC4) Then
                Return
            End If
            Try
                ' ApplicationDeployment.IsNetworkDeployed is True only when the application was
                ' started through ClickOnce deployment.
                If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then 'Check to see if program is network-deployed.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H25CA), False)
                    xe = [Assembly].GetExecutingAssembly() 'Get information about this application.
                    categoryName = ""
                    shortCutName = ""
                    ' Without an AssemblyTitleAttribute, shortCutName stays empty and the copy
                    ' below is skipped entirely.
                    If Attribute.IsDefined(xe, GetType(AssemblyTitleAttribute)) Then
                        Dim at As AssemblyTitleAttribute
                        at = DirectCast(Attribute.GetCustomAttribute(xe, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute)
                        shortCutName = at.Title
                    End If
                    ' The category folder and the file name are both taken from the assembly
                    ' title. For a title T, the first candidate path has the form Programs +
                    ' separator + T + separator + T + extension.
                    categoryName = shortCutName
                    ' Both names are equal at this point, so this effectively tests only that the
                    ' title is not empty. The non-short-circuit And evaluates both sides.
                    If Not categoryName = "" And Not shortCutName = "" Then
                        Dim desktopFile, startFile As String
                        desktopFile = ""
                        desktopFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2604) & shortCutName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H260A)
                        startFile = ""
                        startFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Programs) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2622) & categoryName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2628) & shortCutName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H262E)
                        ' When MELGJDFLCPPBJHFOLBLKJNLPEEDNGFKMNGFO returns False for the category
                        ' path, it switches to a path directly under Programs with no category
                        ' folder.
                        If Not JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.MELGJDFLCPPBJHFOLBLKJNLPEEDNGFKMNGFO(startFile) Then
                            startFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Programs) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2646) & shortCutName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H264C)
                        End If
                        ' Overwrite is True, so an existing desktop file is replaced. A missing
                        ' source file makes File.Copy throw, and control goes to the outer Catch.
                        File.Copy(startFile, desktopFile, True)

                    End If
                    ' With editFiles set, the routine returns right after
                    ' GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP, so the
                    ' ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC call below is skipped.
                    If editFiles Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2664))
                        Return
                    End If
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H269A), False)
                    Return
                End If

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H26DC), False)

                ' Non-ClickOnce route: looks for an executable under the startup path and builds a
                ' desktop link to it.
                Dim exe As String = ""
                Dim path As String = ""
                Dim orPath As String = Application.StartupPath
                ' The first keyed file name is preferred. The second is tried only when the first
                ' does not exist, and exe and path both come from whichever file was found.
                Dim firstFile As FileInfo = New FileInfo(Application.StartupPath & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2714))
                If firstFile.Exists Then
                    exe = firstFile.FullName
                    path = firstFile.Directory.FullName
                Else
                    Dim secondFile As FileInfo = New FileInfo(Application.StartupPath & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2748))
                    If secondFile.Exists Then
                        exe = secondFile.FullName
                        path = secondFile.Directory.FullName
                    End If
                End If

                ' Neither candidate exists, so no link is created.
                ' LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA receives Nothing in place of an exception.
                If exe = "" Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2776), Nothing)
                    Return
                End If
                ' The link's location is the desktop folder joined with
                ' JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE between two keyed strings.
                Dim link As New OLEANCMGMIMMEJDNJIPCLEDBNINLACIAKMJL.FCPPCGAJMBGELKONBDDOKLIHBENELFKFDNNC(Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H27BC) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H27C2))

                With link

                    ' exe is passed both here and to OGIPOCGMFGJIMOIEIOKPGKHNFABEEJFNJGML below.
                    ' path is the folder of the found file, not orPath. The remaining setters
                    ' receive empty strings, 0 and ProcessWindowStyle.Normal.
                    .PACICGGMPBHDMHOFHFDPPNDIDCIKHFEKEHLJ(exe)
                    .GJCBPHFDCPJGJCMAONOFFMECBJBFJGIMDHLJ(path)
                    .FGLDCDLOGOIEFCAGAMDLPBPEEIBMHGIAEICO("")
                    .PMMCOHCGLHGGKPBGAEGDLMHPEOBPDPLHDJDG("")
                    .OGIPOCGMFGJIMOIEIOKPGKHNFABEEJFNJGML(exe)
                    .LHKBDLCCNCKOENAHHFKFHPFKEPKLGDBGHJOD(0)
                    .AIIGJBMMMPBIJMBPMCKNEHICMIJPDILDAFGE(ProcessWindowStyle.Normal)
                    ' Called last, after every value above has been set on the link object.
                    .FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ()
                End With
                If editFiles Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H27CE))
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2804), False)
                End If

            Catch ex As Exception


                ' Any exception from either route ends up here. The desktop file may already have
                ' been copied or partly written by then.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H2858), ex)
            End Try

        End Sub

        ''' <summary>
        ''' Creates a new TVEngine and configures it before anything else in this routine, but only
        ''' when the flag check passes. The object is stored in
        ''' IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP, replacing any earlier instance.
        ''' </summary>
        Public Sub PGEOELAGEMPLAHFNEPKDPMKKLAEJLEFEGPCC()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(&HC8) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = New MTV3D65.TVEngine

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.AllowMultithreading(True)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetFPUPrecision(True)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.DisplayFPS(False)
                ' The debug file location is whatever ALEIMOAEDENGKJMCDDJAEKDKGJDNFJNNAMLN returns
                ' for a keyed name. The license file is set from a keyed string directly.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetDebugFile(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.ALEIMOAEDENGKJMCDDJAEKDKGJDNFJNNAMLN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H288A)))
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetLicenseFile(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H28AA))
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetVSync(False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetDebugMode(True, True)
                ' Resources are looked up under the application's startup folder.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetSearchDirectory(Application.StartupPath)
                ' Places the watermark at the top right with a parameter of 0.5.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetWatermarkParameters(CONST_TV_WATERMARKPLACE.TV_WATERMARKPLACE_TOPRIGHT, 0.5F)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H28C4), False)
                Try
                    ' Created after the engine settings. If construction fails,
                    ' IPIKGNCFGHPCOHKCOACMPLDLFKKHOBEKCNKJ keeps its previous value and the engine
                    ' stays configured.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IPIKGNCFGHPCOHKCOACMPLDLFKKHOBEKCNKJ = New MTV3D65.TVInternalObjects
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H28F8), False)
                Catch ex As Exception

                    ' The exception itself is not passed on; Nothing is passed in its place.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(&H293C), Nothing)
                End Try
            End If
        End Sub

    End Module
End Namespace
