' Hosts the program's main window. It sizes and centres the window around a target client area,
' caches the border and title bar sizes on each resize, and uses them to turn screen drag
' coordinates into client coordinates. Drag-over picks a drop zone and an effect from the pointer
' position and file count. Drag-drop then sends the files to a handler chosen by that same stored
' zone. Keyboard, app-command and mouse wheel input are not acted on here; they are recorded as
' flags on shared objects, or as a wheel delta that a caller drains. A close request can be
' cancelled and handed to other code through a shared flag.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL

        Public GBIBJKGMJIOHIGLFJBDEJFKAOFPFNEBFGGNI As EBCNNFAKOBIMDDKGJBDDMENBGJFKNMHAPMAO

        ''' <summary>
        ''' Half of the difference between window width and client width, set by FormMain_Resize; it
        ''' stays 0 until the first resize.
        ''' </summary>
        Private borderWidth As Integer
        ''' <summary>
        ''' Non-client height above the client area with the bottom border removed, also set only by
        ''' FormMain_Resize.
        ''' </summary>
        Private titleBarHeight As Integer

        Private savedLocation As Point
        Private savedSize As Size

        ''' <summary>
        ''' Zone computed by the most recent DragOver; DragDrop reads it instead of classifying the
        ''' drop point again.
        ''' </summary>
        Dim dropZone As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB

        ''' <summary>
        ''' Read-only view of the cached title bar height, used by the sizing code to add non-client
        ''' space.
        ''' </summary>
        Public ReadOnly Property MDMCEEHOJHFMEKEKNIBGBLKHFAIHKAAMFLMA() As Integer
            Get
                Return titleBarHeight
            End Get
        End Property

        ''' <summary>
        ''' Read-only view of the cached border width. Sizing code counts it twice, once per side.
        ''' </summary>
        Public ReadOnly Property MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB() As Integer
            Get
                Return borderWidth
            End Get
        End Property

#Region "Form/Window Functions"
        ''' <summary>
        ''' Single-instance check. GetUpperBound(0) &gt; 0 means the returned array holds at least
        ''' two entries. After the two calls below, the count is taken again. If it is still above
        ''' one, End stops the process at once.
        ''' </summary>
        Public Sub OBEGJODEOEDABHGMMJNGDFOPNHIMAGHGHEOF()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CopiesOfThisProgram( _
System.Diagnostics.Process.GetCurrentProcess.ProcessName).GetUpperBound(0) > 0 Then
                BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.FNNBCMCAJGJCDJGJHJAEHLIPAELIJOHOKDKP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE)

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(1.1)

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CopiesOfThisProgram( _
System.Diagnostics.Process.GetCurrentProcess.ProcessName).GetUpperBound(0) > 0 Then
                    End
                End If


            End If

        End Sub
        ''' <summary>
        ''' Turns a wanted client size into a window size by adding two borders across, and title
        ''' bar plus two borders down. The sizes are read through
        ''' DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF, not through
        ''' Me. Example: client 1280x720 with border 8 and title 31 gives 1296x767.
        ''' </summary>
        Public Sub GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(ByVal clientWidth As Integer, ByVal clientHeight As Integer)
            Width = clientWidth + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2
            Height = clientHeight + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MDMCEEHOJHFMEKEKNIBGBLKHFAIHKAAMFLMA + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2
        End Sub
        Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        End Sub
        ''' <summary>
        ''' 262144 is Keys.Alt and 262399 is Keys.Alt plus 255, so only Alt with a key code from 1
        ''' to 254 is swallowed. Returning True marks the key as handled, so the base form never
        ''' processes it. Adding Shift or Control raises the value past the range, so such keys
        ''' reach MyBase. Example: Alt+Enter is 262157 and is swallowed.
        ''' </summary>
        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If keyData > 262144 And keyData < 262399 Then 'swallow Alt + key combinations
                Return True
            Else
                Return MyBase.ProcessDialogKey(keyData)
            End If
        End Function

        ''' <summary>
        ''' Runs only when the IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check passes; otherwise e.Effect
        ''' keeps its incoming value and dropZone is left unchanged.
        ''' </summary>
        Private Sub FormMain_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2648) Then
                ' Reset first so a stale zone from an earlier drag never survives into this pass.
                dropZone = HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.DHFJCLPPOFGHIOMNPNNMPBBPMKMPNGCMPOGK

                Dim fileCount As Integer = 0
                Dim clientPoint As Point

                Dim files() As String

                ' With no file-drop data, or a Nothing array, fileCount stays 0. Every zone then
                ' maps to DragDropEffects.None.
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    files = e.Data.GetData(DataFormats.FileDrop)

                    If files Is Nothing Then
                        fileCount = 0
                    Else
                        fileCount = files.Length
                    End If
                End If

                ' DragEventArgs X and Y are screen coordinates, so they are converted to client
                ' coordinates before the zone lookup.
                clientPoint = ODPEGMMLLMFCPNOLBABNBKCMDPHLAKJDKEJO(New Point(e.X, e.Y))

                dropZone = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DAOEABJBJPFGDEFHGJLEHOHNOLMFFIDEBPPN( _
                                                                    clientPoint.X, clientPoint.Y, _
                                                                    fileCount)

                ' The effect chosen here decides whether Windows lets the drop happen. In the two
                ' single-file zones, a drag of several files gets None and so cannot reach
                ' DragDrop with that zone.
                Select Case dropZone
                    Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.DHFJCLPPOFGHIOMNPNNMPBBPMKMPNGCMPOGK
                        e.Effect = DragDropEffects.None
                    ' This zone accepts any non-zero number of files.
                    Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.BIFDKGGNJKBBLKHOGCIMDHHGGINNPMPFMNPD

                        If fileCount = 0 Then
                            e.Effect = DragDropEffects.None
                        Else
                            e.Effect = DragDropEffects.All
                        End If


                    ' These two zones accept exactly one file and offer Copy only.
                    Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JBODAGCMHCCHGDCPNGIGALIPLEKGHMPHHLFD
                        If fileCount = 0 Then
                            e.Effect = DragDropEffects.None
                        ElseIf fileCount = 1 Then
                            e.Effect = DragDropEffects.Copy
                        Else
                            e.Effect = DragDropEffects.None
                        End If
                    Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JIHICDGEKBMJPHCLPKFKEFPABKKFKOGDJBFF
                        If fileCount = 0 Then
                            e.Effect = DragDropEffects.None
                        ElseIf fileCount = 1 Then
                            e.Effect = DragDropEffects.Copy
                        Else
                            e.Effect = DragDropEffects.None
                        End If
                End Select
            End If

        End Sub

        ''' <summary>
        ''' Acts on dropZone as left by the last DragOver, so that handler must have run for this
        ''' drop.
        ''' </summary>
        Private Sub FormMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2652) Then

                ' Logs a Nothing message with the False flag before the drop is handled.
                With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
                    Dim logMessage As String = Nothing
                    .ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(logMessage, False)
                End With

                ' Each accepting zone calls its own file handler, then sets the same
                ' GIIAFPPAKOMNBGEHDAAGDDDBFHLGKMLDKIPD flag and calls
                ' IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM. The DHFJ zone does nothing.
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    Dim files() As String
                    files = e.Data.GetData(DataFormats.FileDrop)
                    Select Case dropZone
                        Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.DHFJCLPPOFGHIOMNPNNMPBBPMKMPNGCMPOGK

                        Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.BIFDKGGNJKBBLKHOGCIMDHHGGINNPMPFMNPD
                            ' The multi-file zone also passes two values read from a chain under
                            ' EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK, alongside the file list.
                            MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.GOBHNHOPIJCKGLFCMNOAHIKEELDPMEHOHJMG(files, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.PDKNPGNPIKGNDCGAHPJEPOEKMEOGIJFLIDKI().AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.LINPJOFJGAFECLACMCJONLOHNNHCHPDCKAHG().AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP())

                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GIIAFPPAKOMNBGEHDAAGDDDBFHLGKMLDKIPD = True
                            BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM()
                        Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JBODAGCMHCCHGDCPNGIGALIPLEKGHMPHHLFD
                            MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI(files)
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GIIAFPPAKOMNBGEHDAAGDDDBFHLGKMLDKIPD = True
                            BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM()

                        Case HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JIHICDGEKBMJPHCLPKFKEFPABKKFKOGDJBFF
                            MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.GLPFNIMHKAIICOCJGOAKFCPFOPBDJLIJOEBH(files)
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GIIAFPPAKOMNBGEHDAAGDDDBFHLGKMLDKIPD = True
                            BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM()
                    End Select

                End If
            End If

        End Sub


        ''' <summary>
        ''' On Windows shutdown or a Task Manager close, the close always proceeds, with LBJG set
        ''' and BCCL cleared. Any other close is judged on shared state.
        ''' </summary>
        Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            If e.CloseReason = CloseReason.WindowsShutDown Or e.CloseReason = CloseReason.TaskManagerClosing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = True
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK = False
            Else

                ' When FMAJFDENFPNEDLGMDOMOLEOAMGDNKMCOMKJB returns False and LBJG is not already
                ' set, the close is cancelled. BCCL is raised so other code can deal with the
                ' request.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.FMAJFDENFPNEDLGMDOMOLEOAMGDNKMCOMKJB() = False Then
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = False Then
                        e.Cancel = True
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK = True
                    End If
                Else
                    ' When FMAJ returns True, the close is allowed.
                    ' LECCAIKOFBOFCKLGIMOPCHEFHCEAMIAIJGPN is called first only while FrameCount
                    ' is below 100.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount < 100 Then

                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.LECCAIKOFBOFCKLGIMOPCHEFHCEAMIAIJGPN()

                    End If
                End If

            End If

        End Sub
#End Region
        ''' <summary>
        ''' The window is arranged only when the IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check returns
        ''' False, the opposite sense from the other guarded handlers here.
        ''' </summary>
        Public Sub IHDIIAKDCAIOMACLPHENOGECAODBOGHFBBOD()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2656) Then
                Exit Sub
            End If


            Me.BackColor = Color.Black

            Dim formLocation As New Point
            formLocation.X = Left
            formLocation.Y = Top
            ' Uses the working area of the screen that holds the window's top-left corner, so the
            ' taskbar is excluded.
            Dim workingArea As System.Drawing.Rectangle = System.Windows.Forms.Screen.GetWorkingArea(formLocation)


            ' Uses Me's cached sizes, so an earlier Resize must have filled them or the fit test
            ' treats the borders as zero.
            Dim horizontalBorder As Integer = (MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2)
            Dim verticalBorder As Integer = MDMCEEHOJHFMEKEKNIBGBLKHFAIHKAAMFLMA + (MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2)

            ' Each axis takes 1280 or 720 when that fits with the borders, or else whatever the
            ' working area leaves after the borders. Example: a 1920x1040 area with border 8 and
            ' title 31 needs more than 1296 and 767, so the client becomes 1280x720.
            If workingArea.Width > 1280 + horizontalBorder Then

                If workingArea.Height > 720 + verticalBorder Then
                    GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(1280, 720)
                Else
                    GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(1280, workingArea.Height - verticalBorder)
                End If

            Else

                If workingArea.Height > 720 + verticalBorder Then
                    GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(workingArea.Width - horizontalBorder, 720)
                Else
                    GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(workingArea.Width - horizontalBorder, workingArea.Height - verticalBorder)
                End If
            End If

            ' VB's / gives a Double, which is rounded when stored. Example: (1040 - 767) / 2 =
            ' 136.5 stores 136, and (1920 - 1296) / 2 gives Left 312.
            Top = workingArea.Top + (workingArea.Height - Height) / 2
            Left = workingArea.Left + (workingArea.Width - Width) / 2

            ' Setting TopMost on and then off brings the window to the front without leaving it
            ' always on top.
            TopMost = True
            TopMost = False

        End Sub

        Private Sub FormMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        End Sub

        Private Sub FormMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        End Sub

        ''' <summary>
        ''' A second Load handler, besides the empty FormMain_Load, that writes a log line with the
        ''' False flag.
        ''' </summary>
        Private Sub FormMain_LogLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC

                Dim logMessage As String = "Form is loading."


                .ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(logMessage, False)
            End With

        End Sub


#Region "Window Positioning/Size/Bounds Functions"
        ''' <summary>
        ''' Subtracts the window location, one border, and title plus border from a screen point.
        ''' Example: location (312,136), border 8, title 31, point (400,200) gives (80,25). It is
        ''' only right once Resize has cached the sizes.
        ''' </summary>
        Public Function ODPEGMMLLMFCPNOLBABNBKCMDPHLAKJDKEJO(ByVal ClientPoint As System.Drawing.Point) As System.Drawing.Point
            Return New Point(ClientPoint.X - Me.Location.X - borderWidth, ClientPoint.Y - Me.Location.Y - titleBarHeight - borderWidth)
        End Function

        Private Sub FormMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
            ' borderWidth must be set first because the next line reads it through the property.
            ' Example: 1296 - 1280 = 16, so 8; then 767 - 720 - 16 = 31.
            borderWidth = (Me.Width - Me.ClientSize.Width) / 2
            titleBarHeight = Me.Height - Me.ClientSize.Height - 2 * MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB

            ' Flags the shared state that the size changed.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA = True

        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2660) Then
                ' Base handling runs before the message is inspected, so the flags below are set
                ' after the form has processed it.
                MyBase.WndProc(m)
                Const MSG_KEY_UP As Integer = &H101

                If m.Msg = MSG_KEY_UP Then

                    ' On PrintScreen key-up, one of two flags is raised, chosen by
                    ' MAIPOGOCCLDGAPDLBIFDPOJKEIHBPHEBDGOG.
                    If (m.WParam.ToInt32 = Keys.PrintScreen) Then
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.MAIPOGOCCLDGAPDLBIFDPOJKEIHBPHEBDGOG Then

                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JNIMHGEEFCDPHLEKGIAMEFFFMHLFFFFBNCIM = True

                        Else
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HPIGCDDDBEBLLJJCBAIJKNKFGDEDGOPFPDKK = True

                        End If

                    End If
                End If

                'input has to be done this way cuz 64 bit
                Const WM_APPCOMMAND As Integer = &H319
                If m.Msg = WM_APPCOMMAND Then
                    Dim PtrSize As Integer = IntPtr.Size
                    Dim copy As Object = Nothing
                    If (PtrSize = 4) Then
                        ' Bits 16 and up of LParam hold the command, and the mask keeps its low 12
                        ' bits. Reading by pointer size keeps the 64-bit value from overflowing
                        ' ToInt32.
                        copy = (m.LParam.ToInt32 >> 16) And &HFFF
                    ElseIf (PtrSize = 8) Then
                        copy = (m.LParam.ToInt64 >> 16) And &HFFF
                    End If

                    ' Command 2 raises KKHJ and command 1 raises BILN. The branch mirrors the
                    ' boxed type stored above: Integer for 4-byte pointers, Long for 8-byte ones.
                    If (PtrSize = 4) Then
                        Select Case CInt(copy)
                            Case 2
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KKHJLDAHANDLMFMANJGOACGEAMHENDCHKACM = True
                        End Select


                        Select Case CInt(copy)
                            Case 1
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BILNEJPJEKKBCCIBMHKBDEIJDMNMIOKEKMJM = True
                        End Select


                    ElseIf (PtrSize = 8) Then
                        Select Case CLng(copy)
                            Case 2
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KKHJLDAHANDLMFMANJGOACGEAMHENDCHKACM = True
                        End Select


                        Select Case CLng(copy)
                            Case 1
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BILNEJPJEKKBCCIBMHKBDEIJDMNMIOKEKMJM = True
                        End Select

                    End If


                End If
            End If


        End Sub
#End Region

#Region "Mouse Input Functions"
        ''' <summary>
        ''' True attaches ExternalMouseWheel to the outside event and False detaches it. Attaching
        ''' twice without detaching makes each wheel event count twice. Any failure is logged rather
        ''' than thrown.
        ''' </summary>
        Public Sub KBOMFLJJMEIJAHJDFOCDDOJCIJJFNDOCNDBM(ByVal enable As Boolean)


            Try
                If enable = True Then
                    AddHandler CAFCNKPAHFENJKJPLAKHMFPDELHMENOCNACE.LJADBMNAAGJNBLPPMOIEEFOMFEKIIIMIHLLL, AddressOf ExternalMouseWheel
                Else
                    RemoveHandler CAFCNKPAHFENJKJPLAKHMFPDELHMENOCNACE.LJADBMNAAGJNBLPPMOIEEFOMFEKIIIMIHLLL, AddressOf ExternalMouseWheel
                End If
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Error adding CQTPJSPPJZXOSUB CMKePQBGBTIFYHUWunVNOWEDCNXGGGQPUIY input mouse scroll wheel handlers.", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Both this handler and FormMain_MouseWheel add into the same total.
        ''' </summary>
        Private Sub ExternalMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            mouseWheelDelta += e.Delta
        End Sub

        Private mouseWheelDelta As Integer
        ''' <summary>
        ''' Read-and-clear. Example: two notches of +120 each give 240, and the next call returns 0
        ''' unless more wheel input arrived.
        ''' </summary>
        Public Function HHEEDBNCAEDGDNFABJKNKFCNIHPBLKMFCLJH() As Integer
            Dim delta As Integer

            delta = mouseWheelDelta
            mouseWheelDelta = 0

            Return delta
        End Function

        Private Sub FormMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
            mouseWheelDelta += e.Delta
        End Sub

#End Region

        ''' <summary>
        ''' Every drag entering the window calls IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM, the same call
        ''' a completed drop makes.
        ''' </summary>
        Private Sub FormMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
            BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM()
        End Sub


        ''' <summary>
        ''' Leaving the window with the mouse calls EMLKOKOAPKLHCKBPANABIKPGHNPFDDHPILPL.
        ''' </summary>
        Private Sub FormMain_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
            BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.EMLKOKOAPKLHCKBPANABIKPGHNPFDDHPILPL()
        End Sub

    End Class
End Namespace
