' Shared text helpers for splitting, extracting and wrapping strings. getVerbDataValueString
' parses "verb = value" text, while getline_value, getLineOffset and getLineRoom pull fields out
' of quoted or tagged markup at fixed offsets. addLineBreaks wraps text using the private Split,
' which reads the separators set once in the shared constructor and keeps them in its tokens.
' limitLength instead turns spaces into line breaks in place.
Namespace MiscCode
Public Class StringFunctions

    Private Shared splitCharacters As Char()

    ''' <summary>
    ''' Runs before any shared member is used, so splitCharacters is set before Split reads it.
    ''' </summary>
    Shared Sub New()
        splitCharacters = New Char() {" "c, "-"c, ControlChars.Tab}
    End Sub

    Public Sub New()
    End Sub


#Region "chars"

    Public Shared Function featureSeperator() As String
        ' The single byte is decoded through code page 1252 rather than the machine default, so
        ' the result is the same one-character string on every system.
        Dim chArr As Byte() = New Byte() {149}
        Return System.Text.Encoding.GetEncoding(1252).[GetString](chArr)
    End Function

#End Region

#Region "strings/regex"


    Public Shared Function titleCase(ByVal str As String) As String
        ' Lowering first matters because ToTitleCase leaves all-uppercase words unchanged; under
        ' the current thread culture "HELLO world" becomes "Hello World".
        Return System.Threading.Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(str.ToLower)
    End Function

    Public Shared Function splitBySemicolon(ByVal str As String) As String()
        Return str.Split(";"c)
    End Function

    Public Shared Function stringBetween(ByVal sStr As String, ByVal fStart As Char, ByVal fEnd As Char) As String
        ' "a(bc)d" with '(' and ')' gives start 2 and length 4-2=2, so "bc"; fEnd must lie at or
        ' after the start position, or the length is negative and Substring throws.
        Dim intPos1 As Integer = sStr.IndexOf(fStart) + 1
        Dim intPos2 As Integer = sStr.IndexOf(fEnd) - intPos1

        Return sStr.Substring(intPos1, intPos2)
    End Function

    Public Shared Sub getVerbDataValueString(ByVal verbData As String, ByRef verb As String, ByRef value As String)

        'ok, this codes a bit redun, 
        'the verbData can be like either
        'scale 1.22
        'scale= 1.22
        'scale=1.22
        'scale = "1.22"
        'scale = '1.22'
        '...and so on
        verb = ""
        ' Both outputs are reset first, so empty input leaves callers with empty strings.
        value = ""

        If verbData = "" Then Exit Sub

        'using a "=" delimiter,  removing any " or ' char
        Dim g As String() = verbData.Split("="c)
        ' Only text with exactly one '=' fills value; "scale 1.22" has none, so verb becomes
        ' "scale 1.22" and value is empty.
        If g.GetUpperBound(0) = 1 Then
            Dim valTest As String = g(1).ToString.Trim

            ' Quotes are removed only when they wrap both ends; single quotes are checked first,
            ' so '"x"' loses both layers and gives x.
            If valTest.StartsWith("'") And valTest.EndsWith("'") Then
                valTest = valTest.Trim("'"c)
                valTest = valTest.Trim()

            End If
            If valTest.StartsWith("""") And valTest.EndsWith("""") Then
                valTest = valTest.Trim(""""c)
                valTest = valTest.Trim()
            End If

            ' Only the verb is lowered; value keeps its case.
            verb = g(0).ToLower.Trim
            value = valTest
        Else
            verb = g(0).ToLower.Trim
            value = ""
        End If
    End Sub

    Public Shared Function stringBeforeCHAR(ByVal str As String, ByVal character As String) As String
        Dim iPos As Integer = str.IndexOf(character)
        If iPos > -1 Then
            Return str.Substring(0, iPos)
        Else
            Return str
        End If
    End Function

    Public Shared Function stringAfterCHAR(ByVal str As String, ByVal character As String) As String
        Dim iPos As Integer = str.IndexOf(character)
        If iPos > -1 Then
            Dim iLen As Integer = str.Length - iPos
            ' Skips one character past the match position, so "a=b" with "=" gives "b"; with no
            ' match the whole string comes back.
            Return str.Substring(iPos + 1, iLen - 1)
        Else
            Return str
        End If
    End Function

    Public Shared Function getline_value(ByVal verb_value As String) As String
        Dim sParts() As String
        Dim i As Integer

        Dim iLen As Integer
        Dim iPos As Integer

        ' Keeps the text after the first double quote, or all of it when there is none (iPos -1
        ' gives start 0); 'x="  abc def' leaves "  abc def" and returns "abc".
        iPos = verb_value.IndexOf("""")

        iLen = verb_value.Length - iPos
        verb_value = verb_value.Substring(iPos + 1, iLen - 1)

        'now just get 1st valid item
        sParts = verb_value.Split(" "c)

        For i = 0 To sParts.GetUpperBound(0)
            If sParts(i) <> "" Then
                Return sParts(i)
            End If
        Next

        ' Reached when only spaces follow the quote.
        Return "Unknown"
    End Function

    Public Shared Function getLineOffset(ByVal verb_value As String) As String
        Dim iPos As Integer = verb_value.IndexOf("fx=""")

        ' Two characters right after fx=" are read as the number; chr is the quote plus its first
        ' digit, so fx="15" gives 15-3=12.
        Dim sFromX As String = verb_value.Substring(iPos + 4, 2)
        Dim chr As String = verb_value.Substring(iPos + 3, 2)


        If chr = "'1" Or chr = """1" Then
            sFromX = CStr(CInt(sFromX) - 3)
        End If

        Return sFromX
    End Function

    'get the lineroom between <r> and <r>
    Public Shared Function getLineRoom(ByVal verb_value As String) As String
        Dim iPos As Integer = verb_value.IndexOf("<r>")
        ' Cuts one character past "<r>", so the text starts "r>" and the later search finds only a
        ' following <r>; "<r>a</r>12" returns "12".
        verb_value = verb_value.Substring(iPos + 1, verb_value.Length - iPos - 1)

        iPos = verb_value.IndexOf("</r>")
        If iPos > -1 Then
            'this should not occur
            If verb_value.IndexOf("<r>") > -1 And verb_value.IndexOf("<r>") < iPos Then
                Return ""
            Else
                Return verb_value.Substring(iPos + 4, 2)
            End If
        End If

        Return ""
    End Function


    Public Shared Function stringUpTo(ByVal sFullString As String, ByVal sDelimStart As String) As String
        ' Returns from the last occurrence of the delimiter to the end, delimiter included:
        ' "a/b/c" with "/" gives "/c".
        Dim fStart As Integer = sFullString.LastIndexOf(sDelimStart)
        Dim fEnd As Integer = sFullString.Length - fStart

        Return sFullString.Substring(fStart, fEnd)
    End Function

    Public Shared Function limitLength(ByVal sString As String, ByVal n As Integer) As String
        If sString.Length <= n Then
            Return sString
        End If

        Dim result As String = sString
        ' Each space found scanning back from breakPos becomes a line break, and breakPos then
        ' moves n past its old value; "aaa bbb ccc" with n=5 becomes three lines. Index 0 is never
        ' checked, and the loop stops when no space is found.
        Dim breakPos As Integer = n
        Do While result.Length > breakPos
            Dim found As Boolean = False
            For i As Integer = breakPos To 1 Step -1
                If CStr(result(i)) = " " Then
                    result = result.Remove(i, 1)
                    result = result.Insert(i, vbNewLine)
                    breakPos += n
                    found = True
                    Exit For
                End If
            Next
            If Not found Then Exit Do
        Loop

        Return result
    End Function

    ''' <summary>
    ''' Empty text returns 0; otherwise each newline found adds one, plus one for the final segment,
    ''' so "a" + NewLine + "b" gives 2.
    ''' </summary>
    Public Shared Function lineCount(ByVal text As String) As Integer
        Dim count As Integer = 0
        For i As Integer = 0 To text.Length - 1
            Dim pos As Integer = text.IndexOf(Environment.NewLine, i)
            If pos > -1 Then
                i = pos
                count += 1
            Else
                count += 1
                Exit For
            End If
        Next
        Return count
    End Function

    Public Shared Function addLineBreaks(ByVal text As String, ByVal lineLength As Integer) As String
        ' Resolves to the private Split below, not the Visual Basic runtime one. With lineLength
        ' 5, "ab cd ef" becomes "ab cd", a line break, then "ef".
        Dim lines() As String = Split(text, splitCharacters)
        Dim workBuffer As New System.Text.StringBuilder

        Dim currentLength As Integer = 0
        For i As Integer = 0 To lines.Length - 1
            Dim line As String = lines(i)
            If currentLength + line.Length > lineLength Then
                If currentLength > 0 Then
                    workBuffer.Append(Environment.NewLine)
                    currentLength = 0
                End If

                'while longer than lineLength
                While line.Length > lineLength
                    ' Words longer than the limit are cut into pieces of lineLength-1 characters
                    ' plus "-".
                    workBuffer.Append(line.Substring(0, lineLength - 1) + "-")
                    line = line.Substring(lineLength - 1)
                    workBuffer.Append(Environment.NewLine)
                End While

                ' A space or tab token that starts a new line is trimmed to nothing.
                line = line.TrimStart()
            End If

            workBuffer.Append(line)
            currentLength += line.Length
        Next

        Return workBuffer.ToString()
    End Function

    ''' <summary>
    ''' Spaces and tabs become their own tokens while a hyphen stays on its word: "well-known fact"
    ''' gives "well-", "known", " ", "fact". Adjacent separators give empty words, and the remainder
    ''' is always added last.
    ''' </summary>
    Private Shared Function Split(ByVal str As String, ByVal splitChars As Char()) As String()
        Dim splitParts As New List(Of String)
        Dim startIndex As Integer = 0
        While True
            Dim index As Integer = str.IndexOfAny(splitChars, startIndex)

            'If Not found add rest of string and end of loop
            If index = -1 Then
                splitParts.Add(str.Substring(startIndex))
                Return splitParts.ToArray()
            End If

            Dim word As String = str.Substring(startIndex, index - startIndex)
            Dim nextChar As Char = str.Substring(index, 1)(0)
            'If white space is considered as a word 
            If Char.IsWhiteSpace(nextChar) Then
                splitParts.Add(word)
                splitParts.Add(nextChar.ToString())
            Else
                splitParts.Add(word & nextChar)
            End If

            startIndex = index + 1
        End While

    End Function

#End Region

#Region "Utility"

    ''' <summary>
    ''' Counts every non-whitespace character plus one per whitespace run, so "ab  c" gives 4.
    ''' </summary>
    Private Shared Function wordCount(ByVal s As String) As Integer
        Dim count As Integer = 0
        Dim previousWasSeperator As Boolean = False

        For Each c As Char In s

            If Char.IsWhiteSpace(c) Then
                If Not previousWasSeperator Then
                    count += 1
                End If

                previousWasSeperator = True
            Else
                count += 1

                previousWasSeperator = False
            End If
        Next

        Return count
    End Function

#End Region

End Class
End Namespace
