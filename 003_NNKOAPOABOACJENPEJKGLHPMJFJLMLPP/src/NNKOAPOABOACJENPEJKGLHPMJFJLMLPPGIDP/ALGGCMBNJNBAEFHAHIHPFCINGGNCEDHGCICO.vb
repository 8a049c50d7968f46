' Collects diagnostic text and on-screen debug overlays for a program built on the MTV3D65
' library. Text sent through the ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC overloads goes to the
' console and to a log file. While that file is closed, the text collects in pendingLog instead.
' Unless a line is marked file-only, it also goes into a 100-slot ring of lines, which
' ANKBFNGHKBBIOANEFJMKGKGEDACELEAKNKAE draws each frame along with named watch values, point
' trails and direction vectors. BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM builds systemInfo and
' logHistory and opens the file, NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG loads the fonts used for
' drawing and measuring, and CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG allocates the vector table. Many
' entry points first call
' NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF with a number (written
' below as "check N") and return early depending on its Boolean answer.
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO

    ''' <summary>
    ''' Single 2D text object shared by every overlay draw and every text measurement in this class,
    ''' so all of them use the same font handles.
    ''' </summary>
    Private screenText As New TVScreen2DText

    ''' <summary>
    ''' Set by TryOpenLogFile or by CECEPJMLPFCBDNMAFBHKNKEDCFMLMGLINAOI, and closed by
    ''' BHFNIEPGIGOLEBCNLCIJABLOKLALNKMMLJNA; logFileOpen tracks that state and decides whether
    ''' NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD writes here or buffers.
    ''' </summary>
    Private logWriter As System.IO.StreamWriter
    Private logFileOpen As Boolean
    ''' <summary>
    ''' Lines logged while the file is closed, joined with separator string 16222; both opening
    ''' paths write it out and then empty it.
    ''' </summary>
    Private pendingLog As String
    ''' <summary>
    ''' Built by BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM with &amp;=, so calling that method again
    ''' appends a second copy; it heads both report strings.
    ''' </summary>
    Private systemInfo As String
    ''' <summary>
    ''' Holds startup details plus every logged line that starts with prefix 16446, each with its
    ''' frame and time; it is only ever appended to, and the reports include all of it.
    ''' </summary>
    Private logHistory As String

    ''' <summary>
    ''' Handle of the default overlay font; it stays 0 until NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG
    ''' loads it.
    ''' </summary>
    Private fontId As Integer

    ''' <summary>
    ''' Groups delay figures with a ring of samples; ResetSamples reallocates Samples with indices 0
    ''' to 100, which discards any earlier samples.
    ''' </summary>
    Private Structure TimingData
        Dim Delay As Single
        Dim Frames As Integer
        Dim CalculationDelay As Single
        Dim AverageDelay As Single
        Dim Samples() As Single
        Dim SampleIndex As Integer
        Dim SampleCount As Integer
        Dim PeakDelay As Single

        Public Sub ResetSamples()
            ReDim Samples(100)
        End Sub
    End Structure

    ''' <summary>
    ''' Font handles indexed directly by point size; only sizes 8 to 15 are filled, so smaller sizes
    ''' give handle 0 and sizes above 15 throw IndexOutOfRangeException.
    ''' </summary>
    Private sizedFonts(15) As Integer

    ''' <summary>
    ''' Number of ring entries drawn per frame; KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA sets it, and
    ''' rows are 20 units apart.
    ''' </summary>
    Private visibleLineCount As Integer
    ''' <summary>
    ''' Left edge of the log column, placed 260 units before the value returned by
    ''' EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OMLAJPEHCICKJMENJAHJCEHHEKPECGNOJOLH.
    ''' </summary>
    Private lineX As Integer

    ''' <summary>
    ''' One ring entry; a Number of 0 marks a slot that was never filled, and the renderer skips
    ''' such slots.
    ''' </summary>
    Private Structure LogLine
        Dim Text As String
        Dim Number As Integer
        Dim Frame As Integer
    End Structure
    ''' <summary>
    ''' Ring of log entries that uses indices 1 to 100; index 0 is never written, because the write
    ''' pointer wraps from 101 back to 1.
    ''' </summary>
    Private lines(100) As LogLine
    ''' <summary>
    ''' Points at the newest entry; it is 0 only before the first write.
    ''' </summary>
    Private lineIndex As Integer
    ''' <summary>
    ''' Grows by one for each line placed in the ring, and becomes that line's Number.
    ''' </summary>
    Private lineCounter As Integer

    ''' <summary>
    ''' A named arrow that starts at Position and extends along Direction; the renderer projects
    ''' both ends and draws a line between them.
    ''' </summary>
    Private Structure DebugVector
        Dim Name As String
        Dim Position As VectorMath.DVector3
        Dim Direction As VectorMath.DVector3
        Dim Current As Integer
        Dim Count As Integer
        Dim DrawColor As Integer
    End Structure
    ''' <summary>
    ''' Stays Nothing until CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG allocates it, so SetVector must not
    ''' run before that call; entries use indices 1 to 100.
    ''' </summary>
    Private vectors() As DebugVector
    Private vectorCount As Integer

    ''' <summary>
    ''' A named history of at most 10 points kept in its own small ring (Points 1 to 10), with
    ''' Current on the newest point.
    ''' </summary>
    Private Structure DebugTrail
        Dim Name As String
        Dim Points() As VectorMath.DVector3
        Dim Current As Integer
        Dim Count As Integer
        Dim DrawColor As Integer
    End Structure

    ''' <summary>
    ''' Trail slots 1 to 100; a 101st distinct trail name makes AddTrailPoint index past the array
    ''' and throw IndexOutOfRangeException.
    ''' </summary>
    Private trails(100) As DebugTrail
    Private trailCount As Integer

    ''' <summary>
    ''' A named text value whose screen position is fixed the first time the name is registered.
    ''' </summary>
    Private Structure WatchValue
        Dim Name As String
        Dim Value As String
        Dim Position As TV_2DVECTOR
        Dim DrawColor As Integer
    End Structure
    ''' <summary>
    ''' Watch slots 1 to 100, under the same overflow rule as trails.
    ''' </summary>
    Private watches(100) As WatchValue
    Private watchCount As Integer

    ''' <summary>
    ''' Row cursor for new watches; each row is 20 units tall, and a watch placed without newLine
    ''' shares the current row.
    ''' </summary>
    Private watchRow As Integer
    ''' <summary>
    ''' Right edge of the most recently placed watch, which is where the next same-row watch starts.
    ''' </summary>
    Private watchRight As Integer
    ''' <summary>
    ''' Width of sample text 16998, measured once the fonts are loaded; the renderer uses half of it
    ''' to centre a marker between watches.
    ''' </summary>
    Private charWidth As Integer

    ''' <summary>
    ''' Receives frame times through HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP; its readings feed the
    ''' timing watches, the two properties below and a statistics block.
    ''' </summary>
    Private performanceMeter As New IKNPPMCDIIEHMDFJDDGADILAOBAPCJPFGMBH
    ''' <summary>
    ''' When False, AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI still refreshes the timing watches but
    ''' skips drawing the overlay.
    ''' </summary>
    Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean
    Private reservedValue As Integer

    ''' <summary>
    ''' The first two strings come from the stack-trace parse in
    ''' HBNIOFMAGNCDDBCHMNLMHPJNNKDKJLIPNFIG and are cleared when that parse fails; the last three
    ''' keep the text, message and stack trace of the latest error passed to
    ''' LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA.
    ''' </summary>
    Public PFLLLPEFCPGDIFBNJKAFCMBAJDDBBEBPHAGN As String
    Public HKEMGPAICEIKENMHBMKALFACLKICGDOAOBOF As String
    Public GLJDJEBJHFOCPMIKJFCEBIFGDBPODNFHOILI As String
    Public EENGKLLAMKGNDNIDOLDFJNEJAIMMGONLBICC As String
    Public HCDKLFCJLEMDBPNFOHFEMHAILMDHEDOBABJP As String

    ''' <summary>
    ''' Current reading of performanceMeter.FEKDEOOPJGAOPEPJAEFKKFMMAKLOADJOFGDE, converted to
    ''' Single.
    ''' </summary>
    Public ReadOnly Property OAAOKIBKBHFCOBIBJMLCKGKDDPADNCGGMIAA As Single
        Get
            Return CSng(performanceMeter.FEKDEOOPJGAOPEPJAEFKKFMMAKLOADJOFGDE())
        End Get
    End Property

    ''' <summary>
    ''' Current reading of performanceMeter.BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK, converted to
    ''' Single.
    ''' </summary>
    Public ReadOnly Property KKGCDBFILEPCGLOCJGNBFNPEPJNDEIACFGFO As Single
        Get
            Return CSng(performanceMeter.BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK())
        End Get
    End Property

    ''' <summary>
    ''' Pushes the fixed text 16016 into the ring at the current frame. It does not advance
    ''' lineCounter, so the entry reuses the Number of the previous line. Before anything has been
    ''' logged that Number is 0, and the renderer skips the entry.
    ''' </summary>
    Public Sub FMEDGDKMFJIKCEDEHHCAEIGPBGCAIFGCFNMB()
        lineIndex += 1

        ' The pointer wraps from 101 to 1, so the ring never grows and slot 0 stays unused.
        If lineIndex > UBound(lines) Then
            lineIndex = 1
        End If

        lines(lineIndex).Text = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16016)
        lines(lineIndex).Frame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
        lines(lineIndex).Number = lineCounter
    End Sub

    ''' <summary>
    ''' Makes up to four attempts, calling ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(1) after each
    ''' failure. If all four fail, it shows text 16052 followed by the log path in a message box,
    ''' and logging keeps collecting in pendingLog.
    ''' </summary>
    Private Sub OpenLogFile()
        For i% = 1 To 4
            If TryOpenLogFile() Then Exit Sub
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(1)
        Next
        MsgBox(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16052) & HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL())
    End Sub

    ''' <summary>
    ''' Computes the log path on every call by passing string 16118 to
    ''' JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.ALEIMOAEDENGKJMCDDJAEKDKGJDNFJNNAMLN.
    ''' </summary>
    Public Function HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL() As String
        Return JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.ALEIMOAEDENGKJMCDDJAEKDKGJDNFJNNAMLN(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16118))
    End Function

    ''' <summary>
    ''' This StreamWriter constructor replaces any existing file at the path. If it throws, the
    ''' method returns False before logFileOpen or pendingLog change. On success, buffered lines are
    ''' written first, so they come before anything logged later.
    ''' </summary>
    Private Function TryOpenLogFile() As Boolean
        Try
            logWriter = New System.IO.StreamWriter(HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL)
            logFileOpen = True

            ' An empty buffer is skipped, so the new file does not begin with a blank line.
            If pendingLog <> "" Then
                NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD(pendingLog)
            End If

            pendingLog = ""

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' After this call, NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD buffers into pendingLog until the file
    ''' is reopened.
    ''' </summary>
    Public Sub BHFNIEPGIGOLEBCNLCIJABLOKLALNKMMLJNA()
        If logWriter IsNot Nothing Then logWriter.Close()
        logFileOpen = False
    End Sub

    ''' <summary>
    ''' Acts only when the file is marked closed; it reopens in append mode (second argument True),
    ''' so earlier content stays. The buffer is written as a single WriteLine even when empty, which
    ''' adds a blank line. If opening fails, string 16152 and the path are shown, and logFileOpen
    ''' stays False.
    ''' </summary>
    Public Sub CECEPJMLPFCBDNMAFBHKNKEDCFMLMGLINAOI()
        Try
            If logFileOpen = False Then
                'Open file again
                logWriter = New System.IO.StreamWriter(HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL, True)
                logFileOpen = True

                'Write previous logged data
                NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD(pendingLog)

                'Reset previous logged data
                pendingLog = ""
            End If
        Catch ex As Exception
            MsgBox(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16152) & HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL())
        End Try
    End Sub

    ''' <summary>
    ''' While the file is open, each line is flushed at once, so it reaches disk even if the program
    ''' stops afterwards; the result is True, or False if writing throws. While closed, the line is
    ''' buffered and the function returns False (the default, since no Return runs), so False does
    ''' not tell buffering apart from a write failure.
    ''' </summary>
    Public Function NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD(ByVal text$) As Boolean
        If logFileOpen = True Then
            Try
                logWriter.WriteLine(text)
                logWriter.Flush()
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            ' The first buffered line goes in without a separator; later lines are joined with
            ' separator 16222. For example, "a" and then "b" give "a", the separator, then "b".
            If pendingLog = "" Then
                pendingLog = pendingLog + text
            Else
                pendingLog = pendingLog & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16222) & text
            End If
        End If
    End Function

    ''' <summary>
    ''' Sends the text with prefix 16230 through the main logger, so it reaches the console, the
    ''' file and the ring.
    ''' </summary>
    Public Sub KPHLDEDGBNGJCAJENDFAMOCDEPPKAIGDNEHC(ByVal text$)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16230) & text)
    End Sub

    ''' <summary>
    ''' Runs only when check 224 is True. It keeps the text before the first "(" and calls the
    ''' member named by string 16258 on that string through late binding, with argument 16272,
    ''' expecting an array back. The last element is stored, and prefix 16278 is joined to that
    ''' element's first five characters. Any failure, including an element shorter than five
    ''' characters, is caught, and both fields are cleared.
    ''' </summary>
    Public Sub HBNIOFMAGNCDDBCHMNLMHPJNNKDKJLIPNFIG(ByVal stackTrace$)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(224) = False Then Exit Sub

        Try
            Dim tmp$ = stackTrace
            Dim arrVars As Array = tmp.Split("(")

            Dim arrNum As Array = CallByName(arrVars(0), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16258), CallType.Get, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16272))

            PFLLLPEFCPGDIFBNJKAFCMBAJDDBBEBPHAGN = arrNum(arrNum.GetUpperBound(0))

            HKEMGPAICEIKENMHBMKALFACLKICGDOAOBOF = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16278) & PFLLLPEFCPGDIFBNJKAFCMBAJDDBBEBPHAGN.Substring(0, 5)
        Catch exx As Exception
            PFLLLPEFCPGDIFBNJKAFCMBAJDDBBEBPHAGN = ""
            HKEMGPAICEIKENMHBMKALFACLKICGDOAOBOF = ""
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once when check 228 is True; otherwise it first sets
    ''' ODLEGOMEIGNBDIIFMEEEHJMPOIANPMFNKBDI on IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH. Without an
    ''' exception, only prefix 16284 and the text are logged.
    ''' </summary>
    Public Sub LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(ByVal text$, Optional ByVal exception As Exception = Nothing)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(228) = True Then Exit Sub
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.ODLEGOMEIGNBDIIFMEEEHJMPOIANPMFNKBDI = True

        If exception Is Nothing Then ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16284) & text) : Exit Sub

        ' A header line is logged first when the text equals string 16302; in every case the text,
        ' the message and the stack trace are then logged on one line.
        If text = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16302) Then _
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16330) & HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16348) & text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16366) & exception.Message & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16376) & exception.StackTrace)
        ' The stack is parsed before the three public fields are overwritten, so all five fields
        ' describe the same error.
        HBNIOFMAGNCDDBCHMNLMHPJNNKDKJLIPNFIG(exception.StackTrace)

        GLJDJEBJHFOCPMIKJFCEBIFGDBPODNFHOILI = text
        EENGKLLAMKGNDNIDOLDFJNEJAIMMGONLBICC = exception.Message
        HCDKLFCJLEMDBPNFOHFEMHAILMDHEDOBABJP = exception.StackTrace
    End Sub

    ''' <summary>
    ''' Logs only while IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCMAMOPFCNEOADIPNECPN
    ''' is True; otherwise the text is dropped, and not even the console sees it.
    ''' </summary>
    Public Sub LHJMDELELLAEANHMIGOHCFOKBFFKBBBEANKF(ByRef text$, Optional ByVal fileOnly As Boolean = False)
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MLFNMIDFJIIILKOPMCAMOPFCNEOADIPNECPN = True Then ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text, fileOnly)
    End Sub

    ''' <summary>
    ''' Sends the text to the console and to the file (or the buffer), but keeps it out of the
    ''' on-screen ring.
    ''' </summary>
    Public Sub JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(ByVal text$)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text, True)
    End Sub

    'Add dash spaces [----------------] to separate
    Private Const Separator = "----------------" '16 dashes (dash)
    ''' <summary>
    ''' Writes an empty line straight through NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD, without the
    ''' console, without repeat folding, without the frame and time prefix, and without the ring.
    ''' </summary>
    Public Sub KENLHICNLPLGFCDNFCBKICDLMANIEAOGCCDE()
        NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD("")
    End Sub

    ''' <summary>
    ''' Main logger. It writes to the console, folds identical consecutive lines into a count,
    ''' prefixes each new line with the frame number and a timestamp from
    ''' MNKPMOBLKBLDLNBIONHNIINCMAHMJIJLGNAA(Now, True) before sending it to the file, and, unless
    ''' fileOnly is set, puts the text into the ring and passes it to
    ''' HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, Optional ByVal fileOnly As Boolean = False)
        Dim lineKind As GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG
        ' When check 232 is False, the line is dropped entirely, and the console does not see it
        ' either.
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(232) = False Then Exit Sub

        Console.WriteLine(text)

        ' Static locals keep their values between calls on the same instance, which lets the
        ' method compare each line with the previous one.
        Static lastLine As String = ""
        Static repeatCount As Integer = 0
        ' A repeated line only increases the count; it is not written to the file, but it still
        ' reaches the console and, unless fileOnly is set, the ring.
        If text = lastLine Then
            repeatCount += 1
        Else
            Dim repeated As Integer
            ' For example, "x", "x", "x", "y": the first "x" is written, the next two only count,
            ' and when "y" arrives a summary built from strings 16386 and 16432, the count 2 and
            ' "x" is logged before "y". The count is reset before the nested call, so that call
            ' does not emit a second summary. The nested call keeps fileOnly at False, so the
            ' summary also reaches the ring.
            If repeatCount <> 0 Then
                repeated = repeatCount
                repeatCount = 0

                Dim repeatText = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16386) & repeated & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16432) & lastLine
                ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(repeatText)
            End If
            ' Set after the nested summary call, so it overwrites the value the nested call stored
            ' and leaves the current text as the line to compare against.
            lastLine = text
            Dim line As String
            ' Lines that start with prefix 16446 use separators 16462 and 16472, are also added to
            ' logHistory, and take kind vis; all other lines use 16490 and 16500 and take kind
            ' visRepeatedLine. The frame number is padded to six characters, so frame 42 becomes
            ' four spaces followed by "42".
            If text.StartsWith(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16446)) = True Then
                line = CStr(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount).PadLeft(6, " ") & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16462) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MNKPMOBLKBLDLNBIONHNIINCMAHMJIJLGNAA(Now, True) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16472) & text
                logHistory = logHistory & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16482) & line
                lineKind = GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.vis
            Else
                line = CStr(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount).PadLeft(6, " ") & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16490) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MNKPMOBLKBLDLNBIONHNIINCMAHMJIJLGNAA(Now, True) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16500) & text
                lineKind = GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.visRepeatedLine
            End If

            NNLIHHEJCDGKFFNMJDGMOCBKOFFFKLEIKOFD(line)
        End If

        ' From here on, only lines shown on screen continue.
        If fileOnly = True Then Exit Sub

        ' Advances the ring pointer, wrapping from 101 back to 1.
        lineIndex += 1

        If lineIndex > UBound(lines) Then
            lineIndex = 1
        End If

        lines(lineIndex).Text = text
        lineCounter += 1
        lines(lineIndex).Number = lineCounter
        lines(lineIndex).Frame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
        ' For a repeated line neither branch above assigned lineKind, so it is passed with its
        ' default enum value.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(text, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount, lineKind)
    End Sub

    ''' <summary>
    ''' Appends separator 16510 and the value, formatted with the pattern that
    ''' LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH builds from digits
    ''' and zero decimals.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef value%, Optional ByRef digits As Integer = 1)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16510) & Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, 0)))
    End Sub

    ''' <summary>
    ''' Single version: the pattern comes from digits and decimals, and the value follows separator
    ''' 16524.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef value!, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16524) & Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)))
    End Sub

    ''' <summary>
    ''' Double version: same pattern helper as the Single version, with separator 16538.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef value#, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16538) & Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)))
    End Sub

    ''' <summary>
    ''' Skipped when check 236 is True. One pattern formats all three components, which are joined
    ''' by strings 16552, 16566 and 16572.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef value As VectorMath.DVector3, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(236) = True Then Exit Sub
        Dim formatText As String = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16552) & Format(value.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, formatText) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16566) & Format(value.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, formatText) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16572) & Format(value.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, formatText))
    End Sub

    ''' <summary>
    ''' Unlike the DVector3 version, this one writes only when check 240 is True; x, y and z share
    ''' one pattern.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef value As TV_3DVECTOR, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(240) = True Then
            Dim formatText$ = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
            ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16578) & Format(value.x, formatText) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16592) & Format(value.y, formatText) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16598) & Format(value.z, formatText))
        End If
    End Sub

    ''' <summary>
    ''' Formats both values with the same pattern and logs them on one line after separators 16604
    ''' and 16618.
    ''' </summary>
    Public Sub ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ByRef text$, ByRef first!, ByRef second!, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        Dim formatText$ = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16604) & Format(first, formatText) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16618) & Format(second, formatText))
    End Sub

    ''' <summary>
    ''' Draws, in this order, the log column, the watches, the trails and the vectors, but only when
    ''' check 244 is True.
    ''' </summary>
    Public Sub ANKBFNGHKBBIOANEFJMKGKGEDACELEAKNKAE()
        Dim pointX, pointY As Single
        Dim tipX, tipY As Integer
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(244) = True Then
            ' When nothing has been logged yet, the pointer 0 is moved to slot 1, so the loop
            ' starts from a valid slot.
            If lineIndex = 0 Then lineIndex = 1
            ' Pushes the marker entry from FMEDGDKMFJIKCEDEHHCAEIGPBGCAIFGCFNMB unless the newest
            ' entry is already text 16624.
            If lines(lineIndex).Text <> NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16624) And lineIndex <> 0 Then FMEDGDKMFJIKCEDEHHCAEIGPBGCAIFGCFNMB()
            Dim startIndex As Integer = lineIndex
            If startIndex = 0 Then Exit Sub
            Dim textPosition As TV_2DVECTOR
            textPosition.x = lineX
            Dim i As Integer
            ' Starts one slot past the newest entry and wraps by subtracting visibleLineCount, so
            ' row i at y = 20·i runs from older to newer. Example: with 28 visible lines and
            ' startIndex 5, the loop draws indices 6 to 28 and then 1 to 5, which puts the newest
            ' entry on the last row.
            For i = 1 To visibleLineCount
                Dim index As Integer = startIndex + i
                If index > visibleLineCount Then index -= visibleLineCount
                ' Slots that were never filled keep Number 0 and are skipped, which leaves their
                ' rows blank.
                If lines(index).Number <> 0 Then
                    textPosition.y = 20 * i
                    ' An entry equal to text 16660 is drawn as the fixed text 16696 with no frame
                    ' number; every other entry is drawn as its frame, formatted with 16746, then
                    ' separator 16754, then its text, all in orange.
                    If lines(index).Text = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16660) Then
                        screenText.TextureFont_DrawText(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16696), textPosition.x, textPosition.y, EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Color.Orange), fontId)
                    Else
                        screenText.TextureFont_DrawText(Format(lines(index).Frame, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16746)) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16754) & lines(index).Text, textPosition.x, textPosition.y, EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Color.Orange), fontId)
                    End If
                End If
            Next

            ' Each watch is drawn in its own colour at its fixed position. A watch that sits
            ' beside another one (x greater than 20) also gets string 16776 drawn 18 units plus
            ' half a charWidth to its left, which centres it in the 36-unit gap that SetWatch
            ' leaves.
            For i = 1 To watchCount
                screenText.TextureFont_DrawText(watches(i).Name & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16768) & watches(i).Value, watches(i).Position.x, watches(i).Position.y, watches(i).DrawColor, fontId)
                If watches(i).Position.x > 20 Then
                    screenText.TextureFont_DrawText(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16776), watches(i).Position.x - 18 - charWidth \ 2, watches(i).Position.y, watches(i).DrawColor, fontId)
                End If
            Next
            ' Walks backwards from the newest point through Count points; the radius starts at
            ' Count + 3 and drops by one per point, so older points are drawn smaller. A full
            ' trail of 10 uses radii 13 down to 4. A point that fails the
            ' ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN check is
            ' not drawn, but it still uses up a radius step.
            For i = 1 To trailCount
                Dim radius As Single = trails(i).Count + 3
                Dim point As Integer = trails(i).Current
                Do
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(trails(i).Points(point))) Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(trails(i).Points(point))), pointX, pointY, False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Circle(pointX, pointY, radius * 2, CInt(radius), trails(i).DrawColor)
                    End If
                    point -= 1
                    radius -= 1
                    ' Slot 0 is unused, so the walk wraps to Count, and it stops when it returns
                    ' to Current, which visits each point once; with Count 1 a single circle is
                    ' drawn.
                    If point = 0 Then point = trails(i).Count
                Loop While point <> trails(i).Current
            Next
            ' Only vectors whose converted start point passes the same check are drawn, as a line
            ' from the projected start to the projected Position + Direction.
            For i = 1 To vectorCount
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(vectors(i).Position)) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(vectors(i).Position)), pointX, pointY, False)

                    Dim tip As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(vectors(i).Position + vectors(i).Direction))
                    Try
                        ' A tip that converts to the zero vector is moved to z = 0.001 before
                        ' projection; any exception from the projection is caught, and the line is
                        ' drawn anyway.
                        If tip.x = 0 And tip.y = 0 And tip.z = 0 Then tip.z = 0.001
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(tip, tipX, tipY, False)
                    Catch ex As Exception
                    End Try
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line(pointX, pointY, tipX, tipY, vectors(i).DrawColor)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Per-frame entry point: it recomputes lineX, refreshes the timing watches, and only then, if
    ''' PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ is True, draws the overlay, so the timing values stay
    ''' current while the overlay is hidden.
    ''' </summary>
    Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
        lineX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OMLAJPEHCICKJMENJAHJCEHHEKPECGNOJOLH() - 260

        ShowTimings()
        If PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False Then Exit Sub

        ANKBFNGHKBBIOANEFJMKGKGEDACELEAKNKAE()
    End Sub

    Public Sub HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP()
        ' Passes POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed to the meter's update method.
        performanceMeter.MLILHFPBPFMPBGLHBKBBLBOLHEENEDGJKOAO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed)
    End Sub

    ''' <summary>
    ''' A colour of -1 means "not given" and is replaced by dark red before the point is added to
    ''' the named trail.
    ''' </summary>
    Public Sub NODCFHIGPGOPLHKKNAENIILPMLACMHIPCAHL(ByVal name$, ByVal point As VectorMath.DVector3, Optional ByVal color% = -1)
        If color = -1 Then color = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Drawing.Color.DarkRed)

        AddTrailPoint(name, point, color)
    End Sub

    ''' <summary>
    ''' A colour of -1 becomes deep sky blue; the named vector is created or replaced.
    ''' </summary>
    Public Sub GPBOALLJLKCAOFDPKKCGKCGMKGMJPDMNEHAJ(ByVal name$, ByVal position As VectorMath.DVector3, ByVal direction As VectorMath.DVector3, Optional ByVal color% = -1)
        If color = -1 Then color = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Drawing.Color.DeepSkyBlue)

        SetVector(name, position, direction, color)
    End Sub

    ''' <summary>
    ''' Allocates indices 0 to 100, of which 1 to 100 are used, and forgets all existing vectors;
    ''' the first SetVector call needs this to have run.
    ''' </summary>
    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        ReDim vectors(100)
        vectorCount = 0
    End Sub

    ''' <summary>
    ''' Skipped when check 248 is True. It searches names linearly over 1 to vectorCount and updates
    ''' a match in place. When nothing matches, the For loop leaves i at vectorCount + 1, which is
    ''' exactly the next free slot used below.
    ''' </summary>
    Private Sub SetVector(ByVal name$, ByVal position As VectorMath.DVector3, ByVal direction As VectorMath.DVector3, ByVal color%)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(248) = True Then Exit Sub

        Dim i As Integer
        For i = 1 To vectorCount
            If name = vectors(i).Name Then
                vectors(i).Position = position
                vectors(i).Direction = direction
                vectors(i).DrawColor = color
                Exit Sub
            End If
        Next
        vectorCount += 1
        vectors(i).Name = name
        vectors(i).Position = position
        vectors(i).Direction = direction
        vectors(i).DrawColor = color
    End Sub

    ''' <summary>
    ''' Skipped when check 252 is True; names are matched the same way as in SetVector. For an
    ''' existing trail, Count grows up to 10 and Current moves on, wrapping past Count to 1, so once
    ''' the trail is full each new point overwrites the oldest one. Example: with Count 10 and
    ''' Current 10, the next point goes into slot 1.
    ''' </summary>
    Private Sub AddTrailPoint(ByVal name$, ByVal point As VectorMath.DVector3, ByVal color%)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(252) = True Then Exit Sub

        Dim i As Integer
        For i = 1 To trailCount
            If name = trails(i).Name Then
                If trails(i).Count < 10 Then
                    trails(i).Count += 1 'New max
                End If
                trails(i).Current += 1 'Show next

                If trails(i).Current > trails(i).Count Then trails(i).Current = 1
                trails(i).Points(trails(i).Current) = point
                Exit Sub
            End If
        Next
        ' A new trail gets Points with indices 0 to 10, of which slot 0 is unused, and starts with
        ' one point in slot 1.
        trailCount += 1
        trails(i).Name = name
        trails(i).Points = New VectorMath.DVector3(10) {}
        trails(i).Count = 1
        trails(i).Current = 1
        trails(i).Points(1) = point
        trails(i).DrawColor = color
    End Sub

    ''' <summary>
    ''' Skipped when check 256 is True; a unit, if given, follows separator 16802. For an existing
    ''' name only the value changes, and position and colour stay. A new name goes at x 20 on the
    ''' next row when newLine is set, or 36 units right of the previous watch on the same row.
    ''' Example: a first watch at (20, 20) measuring 80 sets watchRight to 100, so the next same-row
    ''' watch starts at x 136.
    ''' </summary>
    Private Sub SetWatch(ByVal name$, ByVal value$, Optional ByVal newLine As Boolean = True, Optional ByVal unit$ = "") 'value float bool string
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(256) = True Then Exit Sub

        If unit <> "" Then value = value & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16802) & unit

        Dim i As Integer
        For i = 1 To watchCount
            If name = watches(i).Name Then
                watches(i).Value = value
                Exit Sub
            End If
        Next
        watchCount += 1
        watches(i).Name = name
        watches(i).Value = value

        ' A new row first advances watchRow, so the first watch lands at y 20. A watch placed
        ' without newLine before any row exists sits at y 0.
        If newLine = True Then
            watchRow += 1
            watches(i).Position.x = 20
            watches(i).Position.y = watchRow * 20
        Else
            watches(i).Position.x = watchRight + 36
            watches(i).Position.y = watchRow * 20
        End If

        Dim textWidth%, textHeight%
        ' The width is measured only when the watch is first registered, so later, longer values
        ' do not move the watches placed after it.
        screenText.TextureFont_GetTextSize(name & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16808) & value, fontId, textWidth, textHeight)
        watchRight = textWidth + watches(i).Position.x
        watches(i).DrawColor = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Color.Red)
    End Sub

    ''' <summary>
    ''' A Boolean is shown as string 16816 when True and string 16828 when False.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value As Boolean, Optional ByRef newLine As Boolean = True)
        If value = True Then
            SetWatch(text, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16816), newLine)
        Else
            SetWatch(text, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16828), newLine)
        End If
    End Sub

    ''' <summary>
    ''' The value and unit go to SetWatch unchanged; decimals and digits play no part here.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value$, Optional ByVal unit$ = "", Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        SetWatch(text, value, newLine, unit)
    End Sub

    ''' <summary>
    ''' The value is formatted with the pattern built from digits and decimals before it is stored;
    ''' here unit must be supplied.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value!, ByVal unit$, Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        SetWatch(text, Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)), newLine, unit)
    End Sub

    ''' <summary>
    ''' Double version: same formatting as the Single version, but unit may be left out.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value#, Optional ByVal unit$ = "", Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        SetWatch(text, Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)), newLine, unit)
    End Sub

    ''' <summary>
    ''' Creates two watches named text plus 16842 and text plus 16850; the second one is always kept
    ''' on the same row as the first.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value As TV_2DVECTOR, Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        Dim formatText = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16842), Format(value.x, formatText), newLine)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16850), Format(value.y, formatText), False)
    End Sub

    ''' <summary>
    ''' Creates three component watches; only the first one follows newLine, and the other two stay
    ''' on its row.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value As VectorMath.DVector3, Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        Dim formatText = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16858), Format(value.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, formatText), newLine)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16866), Format(value.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, formatText), False)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16874), Format(value.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, formatText), False)
    End Sub

    ''' <summary>
    ''' Same layout as the DVector3 version, using x, y and z.
    ''' </summary>
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value As TV_3DVECTOR, Optional ByRef decimals As Integer = 1, Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        Dim formatText = LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, decimals)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16882), Format(value.x, formatText), newLine)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16890), Format(value.y, formatText), False)
        SetWatch(text & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16898), Format(value.z, formatText), False)
    End Sub

    'Integers
    Public Sub KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(ByVal text$, ByVal value As Integer, Optional ByVal unit$ = "", Optional ByRef newLine As Boolean = True, Optional ByRef digits As Integer = 1)
        ' Integers are formatted with zero decimals, so they never show a fractional part.
        SetWatch(text, Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(digits, 0)), newLine, unit)
    End Sub

    ''' <summary>
    ''' Runs only when check 260 is True. It sends four timing watches through the shared
    ''' JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC instance; the first starts a new row, and the other
    ''' three follow on that row. The last one shows Elapsed × 1000, so 0.016 becomes 16, with five
    ''' decimals.
    ''' </summary>
    Private Sub ShowTimings()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(260) = True Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16906), performanceMeter.FEKDEOOPJGAOPEPJAEFKKFMMAKLOADJOFGDE(), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16916), 2, True, 3)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16922), performanceMeter.BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK(), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16934), 2, False, 3)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16940), performanceMeter.BMJPIOPCCGDEMGGDPPKLJPJGDCHDGPOMHAPI(), "", 2, False, 2)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16956), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed * 1000, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16974), 5, False, 1)
        End If
    End Sub

    Public Sub JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(ByVal text$, ByVal x!, ByVal y!)
        ' Draws white text with the default font at the given point.
        screenText.TextureFont_DrawText(text, x, y, EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(Color.White), fontId)
    End Sub

    ''Return a string width
    Public Function MANODKDIGJPMPFNFDLEKCONEMNHNKGPLFEPA(ByVal text$, ByVal size%) As Integer
        Dim AL% = 0, AH% = 0
        screenText.TextureFont_GetTextSize(text, sizedFonts(size), AL, AH)
        Return AL
    End Function

    Public Sub JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(ByVal text$, ByVal size%, ByVal x!, ByVal y!, Optional ByVal color% = &HFFE5E5E5)
        ' Draws with the font for the given size, using the same indexing rule as sizedFonts.
        screenText.TextureFont_DrawText(text, x, y, color, sizedFonts(size))
    End Sub

    Public Function PGFLNBGAMFJFINEHNKOKDFIMKMDPFCLFKGOG(ByVal size%) As Integer
        Return sizedFonts(size)
    End Function

    ''' <summary>
    ''' Skipped when check 264 is True. It loads the default font from the base path
    ''' DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.IMBPPGMICDGCAPAAFKHGADMIOEIPACBOOLEE joined with string
    ''' 16982, then one font per size from 8 to 15 from the base path, string 16992 and the size.
    ''' After that it refreshes the timing watches, measures charWidth, and updates the layout.
    ''' </summary>
    Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(264) = True Then Exit Sub

        'Set Font
        fontId = IMOCCHBEJEBPELPBCHNGOOOALJGDCFGFKPLM.AFPAJLJGMPPLGGPABDOPLIPDADFDPIMBMKKE(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.IMBPPGMICDGCAPAAFKHGADMIOEIPACBOOLEE & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16982))

        For size% = 8 To 15
            sizedFonts(size) = IMOCCHBEJEBPELPBCHNGOOOALJGDCFGFKPLM.AFPAJLJGMPPLGGPABDOPLIPDADFDPIMBMKKE(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.IMBPPGMICDGCAPAAFKHGADMIOEIPACBOOLEE & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16992) & size)
        Next
        ShowTimings()
        Dim textHeight%
        screenText.TextureFont_GetTextSize(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16998), fontId, charWidth, textHeight)
        KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
    End Sub

    Public Sub KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        ' When IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP is Nothing, nothing is recomputed and the
        ' previous layout stays.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP Is Nothing = False Then
            ' The division produces a Double, and assigning it to an Integer rounds half to even.
            ' Example: 600 gives 30 − 2 = 28, and 610 gives 30.5 − 2 = 28.5, which rounds to 28.
            visibleLineCount = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD() / 20 - 2
            lineX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OMLAJPEHCICKJMENJAHJCEHHEKPECGNOJOLH() - 260
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when check 272 is True. When
    ''' DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.MCKLPFGONOPCJLIINNBGMFHOBDHNBNGBCBGM is True, it keeps
    ''' the first 10 characters, inserts string 17004, and appends everything from index 15 on, so
    ''' characters 10 to 14 are dropped. A key shorter than 15 characters makes Substring throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function NGJJGHHDGKOKJFFIKJFEKOAHMOOOFONGIFEJ(ByVal key$) As String
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(272) = True Then Exit Function

        Dim result$ = ""
        Dim keyLength% = key.Length
        Dim position% = 0
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.MCKLPFGONOPCJLIINNBGMFHOBDHNBNGBCBGM() = True Then
            result = key.Substring(0, 10)
            result &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17004)
            result &= key.Substring(15, keyLength - 15)
            GoTo Reducido
        End If

        ' Positions are counted from 1. A character equal to string 17016 is always kept; any
        ' other character in positions 1 to 19 becomes string 17022, and characters from position
        ' 20 on are copied. For a 25-character key, the last 6 characters survive unchanged.
        For Each l As Char In key
            position += 1
            If l = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17016) Then
                result = result & l
            ElseIf position < 20 Then
                result = result & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17022)
            Else
                result = result & l
            End If
        Next
Reducido:
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing when check 276 is True. Otherwise it builds a report: systemInfo, then three
    ''' figures (the last two rounded to 0 places through HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB),
    ''' then an optional line when LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL is set.
    ''' </summary>
    Public Function IEOGICFEEICNNHLLKGHCALLBEAAHICCLJHIC() As String
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(276) = True Then Exit Function

        Dim info$ = systemInfo & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17028)
        info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17036) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.JCKLOPPCBDMPFHFHLINCNIEOEEIGIPDDFDHO.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17068)
        info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17076) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.DODEMOCIAPGBMAMBEFOMHCCANHMHEKDGACHG.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), 0) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17108)
        info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17116) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EJOODHLOMPCJKDMCCLFDGJLCOLHIJDCGHIJI(), 0) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17148)

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = True Then
            info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17156)
        End If

        ' When CCONNMMHAJKLOOGCMPFKFOODDBGNEDGDGPPP is True, three
        ' DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC fields, their labels and a choice between strings
        ' 17254 and 17248 are joined before logHistory. Otherwise only label 17260 comes before
        ' it.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.CCONNMMHAJKLOOGCMPFKFOODDBGNEDGDGPPP() = True Then
            Dim r$() = {info, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17178), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17218), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17228), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.MEJODKNMADEJPCLOMAEMJOOICNOJFJLAMFOF, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17238), If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.DNGFFJMPKCENEOLOCIACCAGKIPNIOINOGFPL, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17254), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17248)), logHistory}
            info = Join(r, "")
        Else
            info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17260) & logHistory
        End If

        Return info
    End Function

    ''' <summary>
    ''' Shorter report with no check and no logHistory: systemInfo, then either a choice between
    ''' strings 17338 and 17330 or the fixed string 17346, then closing string 17374.
    ''' </summary>
    Public Function OLLJKNJNLFDCOODKNGBNEJOHLHIKHMBJPDCM() As String
        Dim info$ = systemInfo & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17288)

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.CCONNMMHAJKLOOGCMPFKFOODDBGNEDGDGPPP() = True Then
            info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17296) & If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.DNGFFJMPKCENEOLOCIACCAGKIPNIOINOGFPL, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17338), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17330))
        Else
            info = info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17346)
        End If

        Return info & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17374)
    End Function

    ''' <summary>
    ''' Runs only when check 280 is True. It appends environment details to systemInfo and
    ''' logHistory, and a second call would duplicate them. The log file is opened only after that,
    ''' so anything logged earlier was buffered and is written out first. The remaining details then
    ''' go to the file only.
    ''' </summary>
    Public Sub BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(280) = True Then
            systemInfo &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17392)
            systemInfo &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17404)
            systemInfo &= GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(False)
            systemInfo &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17422) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMMHGCHEDGCPAENAKMDBJPPFAENEHNHELMAF() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17430) & Environment.OSVersion.VersionString
            systemInfo &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17440) & KNABGDAHHFANNBDBELLDFDLGDOIIBPNBNFAE.OOBICPPMLKIHFHKJHENJBPHOOFLDKNAGBGNM()
            systemInfo &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17458) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AHKNPBNONHLPAGBNKGIFNMCFMBFMFHPPEHOC
            logHistory &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17466) & Application.StartupPath
            logHistory &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17486) & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.CLOIDCIFPIDAFFJHBJINOEEEADIOBHDKIMMD("")
            logHistory &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17494)

            OpenLogFile()
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17512))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17604))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17626))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17718) & GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(False))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17770) & Application.StartupPath)
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17822) & JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.CLOIDCIFPIDAFFJHBJINOEEEADIOBHDKIMMD(""))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17874) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMMHGCHEDGCPAENAKMDBJPPFAENEHNHELMAF() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17926) & Environment.OSVersion.VersionString)
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17936) & KNABGDAHHFANNBDBELLDFDLGDOIIBPNBNFAE.OOBICPPMLKIHFHKJHENJBPHOOFLDKNAGBGNM())
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(17988) & KNABGDAHHFANNBDBELLDFDLGDOIIBPNBNFAE.LOJBEJLMINBHIMNMAGMJNMLMKHEFBBNDMKBK())
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18040) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AHKNPBNONHLPAGBNKGIFNMCFMBFMFHPPEHOC)
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18092)))

            ' Graphics queries are wrapped in a Try, so a failing query is reported through the
            ' error logger with string 18638 and does not abort the rest of startup.
            Try
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18118) & Screen.PrimaryScreen.Bounds.Width & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18170) & Screen.PrimaryScreen.Bounds.Height & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18180) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetCurrentDisplayMode().Format & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18190) & Screen.PrimaryScreen.WorkingArea.Width & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18208) & Screen.PrimaryScreen.WorkingArea.Height)
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18218) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetAdapterName() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18270) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetDriverName())
                Dim MTX, MTY As Integer

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetMaxTextureSize(MTX, MTY)

                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18280) & MTX.ToString() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18336) & MTY.ToString())
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18350) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsVertexShaderSupported() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18402) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsPixelShaderSupported())
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18412) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetMaxVertexShaderVersion() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18470) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetMaxPixelShaderVersion())
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18486) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsAntialiasingSupported(CONST_TV_MULTISAMPLE_TYPE.TV_MULTISAMPLE_2_SAMPLES) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18514) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsBumpmappingSupported() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18538) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsDoubleSidedStencilSupported() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18570) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsReflectionSupported() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18606) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.IsStencilShadowsSupported())
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18638), ex)
            End Try

            ' Screens are listed only when there is more than one; each entry is the screen's
            ' ToString cut off at the first occurrence of string 18782.
            If Screen.AllScreens.Length > 1 Then
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18692)))

                For Each dev In Screen.AllScreens
                    JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18730) & dev.ToString.Substring(0, dev.ToString.IndexOf(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18782))))
                Next
            End If

            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        End If
    End Sub

    ''' <summary>
    ''' Skipped when check 284 is True, and it does nothing unless
    ''' IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP exists. Query failures go to the error logger and are
    ''' not thrown. The texture memory lines use the main logger, so unlike the file-only header
    ''' they also appear on screen.
    ''' </summary>
    Public Sub MHHKIEEAGHEHJBPIIEEBPGBGLDAEJJHKCENK()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(284) = True Then Exit Sub

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP Is Nothing = False Then
            Try
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18808)))
                JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18846) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.FNANKDMFKACKMMCLFKPFMOIEGAFBICOKOKFO() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18902) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD())
            Catch ex As Exception
                LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18912), ex)
            End Try

            ' The texture memory figures are logged only when FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
            ' exists.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO Is Nothing = False Then
                Try
                    ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(18946) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PKOPHEGHFLHNPNDBKIKFPOOHKCNODOIHLMFA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetFreeTextureMemory()))
                    ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19002) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PKOPHEGHFLHNPNDBKIKFPOOHKCNODOIHLMFA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetUsedTextureMemory()))
                Catch ex As Exception
                    LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19058), ex)
                End Try
            End If

            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        End If
    End Sub

    ''' <summary>
    ''' Builds a header line and assigns the result to the function name. A non-empty title is
    ''' wrapped in strings 19102 and 19112, and an empty one becomes string 19122. String 19162 is
    ''' then appended once for each i from the current length up to 30. Example: length 12 gets 19
    ''' appends, while a length above 30 gets none.
    ''' </summary>
    Public Function HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(ByVal title$) As String
        If title <> "" Then
            HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19102) & title & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19112)
        Else
            HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19122)
        End If

        For i% = HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE.Length To 30
            HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE &= NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19162)
        Next
    End Function

    ''' <summary>
    ''' Skipped when check 288 is True. It writes a block of figures to the file only, and then
    ''' calls MHHKIEEAGHEHJBPIIEEBPGBGLDAEJJHKCENK for the display block.
    ''' </summary>
    Public Sub MEKHCGEDIHNCCIEPBDDEFJMNELAAAHGAHNJG()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(288) = True Then Exit Sub

        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19168)), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19188) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.JCKLOPPCBDMPFHFHLINCNIEOEEIGIPDDFDHO.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19228) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.DODEMOCIAPGBMAMBEFOMHCCANHMHEKDGACHG.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), 0), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19268) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII, 0), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19308) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.GMEGCHAGMIMHNBEMKBPBHAFHDBJIMPDAKCOI.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19348) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.FEOFOAGJOBKEOEFFLMAPJHDDAPPMCGAENOAO.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19388) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.JPAGFDLOKBCMKMPJMICOBPDHCDDKEMFMMGDA.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19428) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.IPLAPEIBCEHLFMCNHFHILPLHBMLPFPIAECDC.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19434) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.NBDGOIIEKBPPLNDJEAJFCAAGFNCNHCDCNKKM.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19474) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.BHGEBLMGGLLJHIFFJHKIDEECKECKGMBHMIHO.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19480) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.JKHMPBECMODHEFCGBMCNOBEHAABBNLLGKPIA.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19520) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.FMEDLJEPOCDBEOBAJNMKHENMFCFPNKJFPAJL.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)

        ' When OwnLicense is True, three fields and a choice between strings 19634 and 19628 are
        ' written to the file, with the third field passed through
        ' NGJJGHHDGKOKJFFIKJFEKOAHMOOOFONGIFEJ first. Otherwise string 19640 goes through the main
        ' logger, which also shows it on screen.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = True Then
            ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19560) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19598) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19608) & NGJJGHHDGKOKJFFIKJFEKOAHMOOOFONGIFEJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.MEJODKNMADEJPCLOMAEMJOOICNOJFJLAMFOF) & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19618) & If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.DNGFFJMPKCENEOLOCIACCAGKIPNIOINOGFPL, NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19634), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19628)), True)
        Else
            ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19640))
        End If

        JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19676) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.OGHCKLJJBFCMOHFNBMBAKONBFJGILEBBMAMA.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19724) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.CIIDHNAIKBIBDDIAFLGFAAELFHIJNMKNPEDM.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), True)
        JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        MHHKIEEAGHEHJBPIIEEBPGBGLDAEJJHKCENK()
    End Sub

    ''' <summary>
    ''' Runs only when check 292 is True and writes everything to the file only. It logs a flag, the
    ''' CJEDOJAELGKPBFEGKFBBALNNEJNFPBOEDGFB values at entries 1 to 3, a meter reading formatted
    ''' with string 19914, and two POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG figures rounded to 0 places.
    ''' </summary>
    Public Sub KHKIJPBFDHJIBPLCINEFAKEPODOMGKHFIJMA()
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(292) = True Then
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19772)))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19786) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HFMBBLIIAJAIGCAMHMNLNJLOJFODONILHLJN)
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19822) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CJEDOJAELGKPBFEGKFBBALNNEJNFPBOEDGFB & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19858) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(2).CJEDOJAELGKPBFEGKFBBALNNEJNFPBOEDGFB & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19868) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(3).CJEDOJAELGKPBFEGKFBBALNNEJNFPBOEDGFB)
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19878) & performanceMeter.BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK().ToString(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19914)))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19924) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EJOODHLOMPCJKDMCCLFDGJLCOLHIJDCGHIJI(), 0))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(19960) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.PCBJPIMHINHPCAJCIGAFPPOEHJDAHPLGKIAN(), 0))
            JIHCNHENLEPDLFKGFJJKPMCMMKCLPJDBADBG(HOJEBKFMOJFJJNEPPMBBOPAMAEBDLGJPHKOE(""))
        End If
    End Sub
End Class
End Namespace
