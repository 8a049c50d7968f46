Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
    'File functions
#Region "File Functions"
    'Functions related to managing files and reading/writing text files

    ''' <summary>
    ''' Writes the text to a file in the local AppData folder
    ''' </summary>
    ''' <param name="tx">Text to write</param>
    ''' <returns>Path of the written file, or empty-string on error</returns>
    ''' <remarks>Opens a StreamWriter, writes the text to file, then closes it</remarks>
    Public Shared Function WriteLocalTextFile(ByVal tx As String) As String
        ' The path is computed inside the Try, so a failure there also ends in the Catch and
        ' returns "".
        Dim f As String = ""
        Try
            f = GetLocalAppDataFile(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24154))
            ' StreamWriter overwrites any existing file and writes UTF-8. GetLocalAppDataFile has
            ' already made the folder, unless it fell back to the startup folder.
            Using sw As StreamWriter = New StreamWriter(f)
                sw.Write(tx)
            End Using
            Return f
        Catch ex As Exception
            ' This builds a local AppData path again for the message, so its folder creation is
            ' tried once more while logging.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24174) & GetLocalAppDataFile(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24228)), Nothing)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads an entire file and returns all the text
    ''' </summary>
    ''' <param name="s">File to read</param>
    ''' <returns>Text (All or Nothing (empty-string))</returns>
    ''' <remarks>Opens a StreamReader, returns all of the text in the file, then closes it</remarks>
    Public Shared Function ReadFile(ByVal s As String) As String
        Dim sr As StreamReader
        Try
            ' An empty file and a failed read both give "", so callers cannot tell them apart.
            sr = New StreamReader(s)
            Using sr
                Return sr.ReadToEnd()
            End Using
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24248), ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes a file with the specified text
    ''' </summary>
    ''' <param name="tx">Text to write</param>
    ''' <param name="s">Destination file of contents</param>
    ''' <remarks>Opens a StreamWriter, writes the text to file, then closes it</remarks>
    Public Shared Function WriteFile(ByVal tx As String, ByVal s As String) As Boolean
        Dim b As Boolean = False
        Try
            ' StreamWriter does not create missing folders. A missing directory throws, is logged,
            ' and the result is False.
            Using sw As StreamWriter = New StreamWriter(s)
                sw.Write(tx)
            End Using
            b = True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24284), ex)
        End Try
        ' True only when both the write and the close completed.
        Return b
    End Function
#End Region

End Class
End Namespace
