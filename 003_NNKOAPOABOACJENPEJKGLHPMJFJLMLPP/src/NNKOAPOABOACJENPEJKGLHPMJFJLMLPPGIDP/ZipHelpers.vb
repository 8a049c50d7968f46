' Reads, writes and checks ZIP archives through the Ionic.Zip library: extracting entries to
' folders or memory streams, copying file timestamps, and building archives from folders or
' in-memory buffers. A password-protected bundle is built from a folder under the path returned by
' KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC, either once (DACPNLAKOBGAIOCBLFBHGCNDAACLLPFENLOP) or
' whenever a source file is newer (FLGJCPOJLDJNJBKDBADDGAIHOFLLAIPAAGJN). That bundle is later
' read back by LCKOAHEDGKNIBBNHHGJFOMHPNEOOHLNOFDEJ and COCMKIKHHOENOCHKIHBHOJFBHLHHLJNFAGKD.
' Every password use goes through GetArchivePassword, and writers and readers must trim it the
' same way for entries to open. Most file-level methods catch exceptions, log them and return
' False rather than rethrowing.
Imports Ionic.Zip

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ZipHelpers

    ''' <summary>
    ''' Extracts each entry that resolves inside targetFolder and replaces existing files without
    ''' prompting. Entries that would land outside the folder are skipped. Any failure, including
    ''' one partway through, is logged and swallowed, so some entries may already be on disk when it
    ''' returns.
    ''' </summary>
    Private Sub ExtractAllOverwriting(ByVal archivePath As String, ByVal targetFolder As String)
        Try
            Using archive = Ionic.Zip.ZipFile.Read(archivePath)
                For Each entry In archive
                    If Not IsInsideFolder(targetFolder, entry.FileName) Then Continue For
                    entry.Extract(targetFolder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using

        Catch EX As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(22892), EX)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps targetPath with the newest creation time and the newest last-write time found among
    ''' sourceFiles. The two maxima are tracked separately and may come from different files.
    ''' Returns False and logs the target path if any read or write of a timestamp throws.
    ''' </summary>
    Shared Function FGIAIANIENIEBBPHABBEKBDGPEPFLGJKHNDP(ByVal sourceFiles As IO.FileInfo(), ByVal targetPath As String) As Boolean

        Try
            ' Both maxima start at Date.MinValue, so any real file time replaces them; with an
            ' empty array Date.MinValue is what gets applied to the target.
            Dim latestCreation As Date = Date.MinValue
            Dim latestWrite As Date = Date.MinValue

            For Each sourceFile As IO.FileInfo In sourceFiles
                If IO.File.GetCreationTime(sourceFile.FullName) > latestCreation Then latestCreation = IO.File.GetCreationTime(sourceFile.FullName)
                If IO.File.GetLastWriteTime(sourceFile.FullName) > latestWrite Then latestWrite = IO.File.GetLastWriteTime(sourceFile.FullName)
            Next
            IO.File.SetCreationTime(targetPath, latestCreation)
            IO.File.SetLastWriteTime(targetPath, latestWrite)

            Return True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(22914) & targetPath, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the creation and last-write times of one file onto another. Returns False and logs
    ''' both paths on any failure, for example when either file is missing.
    ''' </summary>
    Public Shared Function LIPBFOCOGLOHJPHPFPBINKPAICAMDBPHFBHK(ByVal sourcePath As String, ByVal targetPath As String) As Boolean
        Try
            Dim creationTime As Date = IO.File.GetCreationTime(sourcePath)
            Dim writeTime As Date = IO.File.GetLastWriteTime(sourcePath)
            IO.File.SetCreationTime(targetPath, creationTime)
            IO.File.SetLastWriteTime(targetPath, writeTime)
            Return True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23000) & sourcePath & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23056) & targetPath, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first entry whose lower-cased name ends with one fixed suffix and does not start
    ''' with a fixed prefix, as a MemoryStream rewound to position 0, or Nothing if no entry
    ''' qualifies. The stream does not depend on the archive, so it stays usable after the Using
    ''' block closes the archive, and the caller owns it.
    ''' </summary>
    Public Shared Function JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(ByVal archivePath As String) As IO.Stream
        Using z As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archivePath)
        For Each e As ZipEntry In z
            If (e.FileName.ToLower.EndsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23066))) And (Not (e.FileName.ToLower.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23078)))) Then
                Dim ms As New IO.MemoryStream
                e.Extract(ms)
                ms.Position = 0
                Return ms
            End If
        Next
        End Using
        Return Nothing
    End Function


    ''' <summary>
    ''' Picks the index-th entry (zero-based) among those ending with a fixed suffix and starting
    ''' with prefix. entryCount returns how many entries matched. Names are lower-cased before
    ''' comparing, so prefix must be lower case to match anything. Example: three matches and index
    ''' 1 extract the second match, and entryCount becomes 3.
    ''' </summary>
    Shared Function ADPOAJPBHHNHFMLELMAGDHJIOGNCNGPBMJCK(ByVal archivePath As String, ByVal prefix As String, ByVal index As Integer, ByRef entryCount As Integer) As IO.MemoryStream
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archivePath)
        entryCount = 0
        Dim result As New IO.MemoryStream

        For Each e As ZipEntry In archive
            If (e.FileName.ToLower.EndsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23098))) And e.FileName.ToLower.StartsWith(prefix) Then

                If entryCount = index Then
                    e.Extract(result)
                    result.Position = 0
                End If
                entryCount += 1
            End If
        Next
        ' Fallback when nothing was extracted: index at or beyond the match count, no matches, or
        ' a matched entry that is itself empty. Every entry ending with the second suffix is
        ' appended in turn to the same stream. Example: index 5 with three matches triggers this
        ' branch.
        If result.Length = 0 Then
            For Each e As ZipEntry In archive
                If (e.FileName.ToLower.EndsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23110))) Then
                    e.Extract(result)
                End If
            Next
            result.Position = 0
        End If
        Return result
        End Using
    End Function


    ''' <summary>
    ''' Overload that looks up one entry by exact name. Only the archive side is lower-cased, so
    ''' entryName must already be lower case to match. Returns the extracted content rewound to
    ''' position 0, or Nothing when no entry matches.
    ''' </summary>
    Shared Function JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(ByVal archivePath As String, ByVal entryName As String) As IO.Stream
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archivePath)
        For Each e As ZipEntry In archive
            If (e.FileName.ToLower = entryName) Then

                Dim buffer As New IO.MemoryStream
                e.Extract(buffer)

                Dim reader As New IO.StreamReader(buffer)

                buffer.Position = 0
                Return buffer
            End If
        Next
        End Using
        Return Nothing
    End Function

    Public Shared Sub DACPNLAKOBGAIOCBLFBHGCNDAACLLPFENLOP()
        ' Builds the bundle only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(320) is True, the
        ' source folder exists and no bundle file exists yet; an existing bundle is never
        ' refreshed here.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(320) Then
            Dim sourceFolder As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23122)
            Dim sourceDirectory As New IO.DirectoryInfo(sourceFolder)

            Dim bundleFile As New IO.FileInfo(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23144))
            If sourceDirectory.Exists And Not bundleFile.Exists Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23172), False)

                Dim bundle As New Ionic.Zip.ZipFile
                Dim packFolder As New IO.DirectoryInfo(sourceFolder)
                Dim packFiles As IO.FileInfo() = packFolder.GetFiles(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23266))
                ' The archive password is GetArchivePassword with its last two characters removed.
                ' LCKOAHEDGKNIBBNHHGJFOMHPNEOOHLNOFDEJ trims it the same way when extracting, so
                ' both sides must stay in step.
                bundle.Password = Left(GetArchivePassword(), GetArchivePassword().Length - 2)
                For Each packFile As IO.FileInfo In packFiles
                    ' The path is made by plain concatenation, so sourceFolder must end with a
                    ' directory separator. The empty directory argument places every file at the
                    ' archive root, which drops any folder structure.
                    bundle.AddFile(sourceFolder & packFile.Name, "")
                Next
                bundle.Save(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23280))

            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the bundle, finds the entry whose name matches entryName case-insensitively and
    ''' decrypts it into memory with the trimmed password. The bytes are handed to
    ''' GetDataSourceFromMemory and its string is returned; "" is returned when no entry matches.
    ''' </summary>
    Public Shared Function LCKOAHEDGKNIBBNHHGJFOMHPNEOOHLNOFDEJ(ByVal entryName As String) As String
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23308))
        For Each e As ZipEntry In archive
            If (e.FileName.ToLower = entryName.ToLower) Then
                Dim buffer As New IO.MemoryStream

                e.ExtractWithPassword(buffer, Left(GetArchivePassword(), GetArchivePassword().Length - 2))

                Dim reader As New IO.StreamReader(buffer)

                buffer.Position = 0


                Dim data() As Byte = buffer.ToArray
                ' The array is pinned so the garbage collector cannot move it while
                ' GetDataSourceFromMemory reads data.Length bytes from the raw address. The pin is
                ' released only after that call returns.
                Dim pin As Runtime.InteropServices.GCHandle = Runtime.InteropServices.GCHandle.Alloc(data, Runtime.InteropServices.GCHandleType.Pinned)
                Dim address As IntPtr = Runtime.InteropServices.Marshal.UnsafeAddrOfPinnedArrayElement(data, 0)
                Dim source As String = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetDataSourceFromMemory(address.ToInt64(), data.Length)
                pin.Free()

                Return source
            End If
        Next
        End Using
        Return ""
    End Function

    Public Shared Sub FLGJCPOJLDJNJBKDBADDGAIHOFLLAIPAAGJN()
        ' Rebuild policy gated by IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(324). The bundle is rebuilt
        ' when it is missing, or when any file matching the pattern in the source folder has a
        ' later UTC write time than the bundle. Nothing happens when the source folder is absent.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(324) Then
            Dim sourceFolder As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23336)
            Dim sourceDirectory As New IO.DirectoryInfo(sourceFolder)

            Dim needsRebuild As Boolean = False

            If sourceDirectory.Exists Then
                Dim bundleFile As New IO.FileInfo(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23356))
                If bundleFile.Exists Then
                    Dim checkFolder As New IO.DirectoryInfo(sourceFolder)
                    Dim checkFiles As IO.FileInfo() = checkFolder.GetFiles(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23380))
                    For Each checkFile As IO.FileInfo In checkFiles
                        ' UTC times are compared so a daylight-saving shift cannot flag a file as
                        ' newer. The loop stops at the first newer file because one is enough to
                        ' force a rebuild.
                        If checkFile.LastWriteTimeUtc > bundleFile.LastWriteTimeUtc Then
                            needsRebuild = True
                            Exit For
                        End If
                    Next
                Else
                    needsRebuild = True
                End If


            End If

            If needsRebuild Then

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23392), False)


                ' Entry names are encoded as ASCII here, unlike the one-time builder, which uses
                ' the library's default encoding.
                Dim bundle As New Ionic.Zip.ZipFile(System.Text.Encoding.ASCII)
                Dim packFolder As New IO.DirectoryInfo(sourceFolder)
                Dim packFiles As IO.FileInfo() = packFolder.GetFiles(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23482))
                ' Same trimmed password and root-level layout as the one-time builder, so readers
                ' treat both bundles the same way.
                bundle.Password = Left(GetArchivePassword(), GetArchivePassword().Length - 2)

                For Each packFile As IO.FileInfo In packFiles
                    bundle.AddFile(sourceFolder & packFile.Name, "")

                Next
                bundle.Save(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23494))


            End If

        End If
    End Sub


    ''' <summary>
    ''' Delegates the read of entryName from the bundle to PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP. It
    ''' passes GetArchivePassword untrimmed, whereas the other bundle readers and writers drop its
    ''' last two characters.
    ''' </summary>
    Public Shared Function COCMKIKHHOENOCHKIHBHOJFBHLHHLJNFAGKD(ByVal entryName As String) As String

        Return FCBNCCFDMHFHMMCPBOOJCEOMEALLEDBJNAJG.PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23518), entryName, GetArchivePassword())

    End Function

    ''' <summary>
    ''' Single source of the password string; callers decide whether to trim it.
    ''' </summary>
    Private Shared Function GetArchivePassword() As String
        Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23542)

    End Function

    ''' <summary>
    ''' Treats an archive as valid if Ionic.Zip can open and read its directory. On failure it
    ''' returns False, and when writeReport is True it first builds an
    ''' AKIGLKAIHHEHNAMCIKJENHLGHIIHJMOIANJA object that includes archivePath and then calls its
    ''' final method.
    ''' </summary>
    Public Shared Function BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(ByVal archivePath As String, Optional writeReport As Boolean = False) As Boolean

        Try
            Dim archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archivePath)
            archive.Dispose()
            Return True

        Catch ex As Exception
            If writeReport Then
                Dim report As New GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL.AKIGLKAIHHEHNAMCIKJENHLGHIIHJMOIANJA
                report.ACMBHINJDNKNFLJKOKPJKBOMHKBPMDCLCANA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23588), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23596), False)
                report.DCLOLDBKCGLEOOGNKCBCCFHJNOIODAFBHDLN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JBEJGBIKNHNENLFJLPIJGNJEOGHMIBKMHHEE)
                report.MOFOKHGAAKEEHJJOJKNGGAKHFHCCIBCGKEPJ(CType(8, GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL.KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB))
                report.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(archivePath & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23604))
                report.GNDCPFEGDAGMIJCGPHJCBCMNIGNDNONDIHHM()
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resolves where an entry would be written and accepts it only if that path stays under the
    ''' target folder. An empty target means the current directory. Example: target C:\out and entry
    ''' ../x.txt resolve to C:\x.txt, which is rejected.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal targetFolder As String, ByVal entryName As String) As Boolean
        Dim baseFolder As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(targetFolder), ".", targetFolder))
        ' The trailing separator stops a sibling such as C:\out2\a.txt from passing the prefix
        ' test for C:\out.
        If Not baseFolder.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then baseFolder &= IO.Path.DirectorySeparatorChar
        Dim fullPath As String = IO.Path.GetFullPath(IO.Path.Combine(baseFolder, entryName.Replace("/"c, IO.Path.DirectorySeparatorChar)))
        Return fullPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Tries to open the file with no sharing allowed; if another handle is open the call throws
    ''' and the file counts as locked. Any other exception, such as a missing file, also returns
    ''' True.
    ''' </summary>
    Private Shared Function IsFileLocked(ByVal filePath As String) As Boolean
        Try
            IO.File.Open(filePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None).Close()
            FileClose(1)
            Return False
        Catch ex As Exception
            Return True
        End Try

    End Function


    ''' <summary>
    ''' Extracts each entry that stays inside targetFolder. It uses the library's default
    ''' existing-file action, so existing files are handled differently than in
    ''' ExtractAllOverwriting. Returns False and logs the exception on the first failure.
    ''' </summary>
    Shared Function LAIEJPKHJEBMKDPJJCENFIIPLLJPHICBKHHK(ByVal archivePath As String, ByVal targetFolder As String) As Boolean

        Try
            Dim archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archivePath)
            For Each e As ZipEntry In archive
                If Not IsInsideFolder(targetFolder, e.FileName) Then Continue For
                e.Extract(targetFolder)
            Next
            archive.Dispose()
            Return True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23690), ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When the extension equals a fixed value and the lower-cased name lacks a fixed prefix,
    ''' builds a new path in the same directory with a fixed string before the name. That path
    ''' passes through LOEKLJMANJPPCNFMHGJPKDPNOGCFDDFDDDFI, then
    ''' BGJHCLIEGNEJCDHCHKHEGMNHFPINONMFLJGK is called with the old and new paths. Returns the new
    ''' path, or filePath unchanged when the conditions fail.
    ''' </summary>
    Shared Function FACFNFKPDPLMHNIAPLPJOLCHLEKEGAEJOBKK(ByVal filePath As String) As String
        Dim sourceFile As New IO.FileInfo(filePath)
        If sourceFile.Extension = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23736) AndAlso Not sourceFile.Name.ToLower.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23748)) Then
            Dim newPath As String = sourceFile.DirectoryName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23768) & sourceFile.Name
            newPath = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.LOEKLJMANJPPCNFMHGJPKDPNOGCFDDFDDDFI(newPath)
            JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.BGJHCLIEGNEJCDHCHKHEGMNHFPINONMFLJGK(sourceFile.FullName, newPath)
            Return newPath
        End If
        Return filePath
    End Function

    Shared Sub NAGMEBCFLBJKMOFGPDKHENALICHDMNLMLAEC(ByVal files As IO.FileInfo())


        ' Acts only when exactly one file is given; arrays of zero or several files are left
        ' untouched, and the returned path is not used.
        If files.Length = 1 Then
            For Each sourceFile As IO.FileInfo In files
                FACFNFKPDPLMHNIAPLPJOLCHLEKEGAEJOBKK(sourceFile.FullName)

            Next
        End If

    End Sub


    ''' <summary>
    ''' Writes all given files into a new archive at archivePath, each at the root with no folder
    ''' part. The archive is saved to disk before it is disposed.
    ''' </summary>
    Shared Sub DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(ByVal archivePath As String, ByVal files As IO.FileInfo())

        Dim archive As New Ionic.Zip.ZipFile
        Dim sourceFile As IO.FileInfo
        Dim entry As Ionic.Zip.ZipEntry


        For Each sourceFile In files
            entry = archive.AddFile(sourceFile.FullName, "")
        Next


        archive.Save(archivePath)
        archive.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the archive comment from two fixed strings around
    ''' DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(False); the two save methods below set this comment on
    ''' what they write.
    ''' </summary>
    Public Shared Function HEKCCMCOLGHIJIGMBNABJIPLPDJBIPEFKBIL() As String
        Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23790) & GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(False) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23854)
    End Function

    ''' <summary>
    ''' Returns True when text contains one fixed marker string.
    ''' </summary>
    Public Shared Function EIACKOPLOEIAANLLMPKLLBLFCNALJBJNPBBB(ByVal text As String) As Boolean
        If text.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23918)) Then Return True
        Return False
    End Function

    Public Shared Sub DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(ByVal archivePath As String, Optional ByVal entryName As String = "")
        ' Gated by IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(328). Each of the three extra entries is
        ' added only when its count above 0. The main entry is always added last, so an archive
        ' holds one to four entries, and the comment goes on the archive itself.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(328) Then
            Dim archive As New Ionic.Zip.ZipFile
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB() > 0 Then
                Dim firstExtra As Ionic.Zip.ZipEntry = archive.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23924), SimulationFile.OPLEFLGOOHEABLPCFFDDGCMOAEGOOOFPFHFK().GetBuffer())
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.PFEAFIEMDEENEHFKMLFJHKOHCNMBHNAHKBEA() > 0 Then
                Dim secondExtra As Ionic.Zip.ZipEntry = archive.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23950), SimulationFile.LPKIKLACOGJDMAFFCLDHHOBDGNHMGLPIIJAE().GetBuffer())
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.OMCOCIKOMKPGPMABGPIDKKNIKKNLLOECJFDG() > 0 Then
                Dim thirdExtra As Ionic.Zip.ZipEntry = archive.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23970), SimulationFile.KLLAMMMEHIGDGGGLCPMAEHJONEMCEGKBEJGC().GetBuffer())
            End If
            Dim mainEntry As Ionic.Zip.ZipEntry = archive.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23994), SimulationFile.PIFMGJGPKFNONELBEIIACFIHLGGKNIDDIOFE().GetBuffer())
            archive.Comment = HEKCCMCOLGHIJIGMBNABJIPLPDJBIPEFKBIL()
            archive.Save(archivePath)
            archive.Dispose()

        End If
    End Sub

    Public Shared Sub NJNPEPKJLCDAPCDJCKPKLBHAMNJGLNPIBKDB(ByVal archivePath As String, ByVal content As IO.MemoryStream, Optional ByVal entryName As String = "")

        ' Gated by IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(332). An empty entryName falls back to a
        ' fixed default name for the caller's content.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(332) Then
            If entryName = "" Then entryName = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24022)

            Dim z As New Ionic.Zip.ZipFile
            ' ToArray copies only the stream's used bytes, so the content entry is sized to
            ' content.Length whatever the stream's position is.
            Dim contentEntry As Ionic.Zip.ZipEntry = z.AddEntry(entryName, content.ToArray)


            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB() > 0 Then
                Dim firstExtra As Ionic.Zip.ZipEntry = z.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24056), SimulationFile.OPLEFLGOOHEABLPCFFDDGCMOAEGOOOFPFHFK().GetBuffer())
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.PFEAFIEMDEENEHFKMLFJHKOHCNMBHNAHKBEA() > 0 Then
                Dim secondExtra As Ionic.Zip.ZipEntry = z.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24082), SimulationFile.LPKIKLACOGJDMAFFCLDHHOBDGNHMGLPIIJAE().GetBuffer())
            End If

            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.OMCOCIKOMKPGPMABGPIDKKNIKKNLLOECJFDG() > 0 Then
                Dim thirdExtra As Ionic.Zip.ZipEntry = z.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24102), SimulationFile.KLLAMMMEHIGDGGGLCPMAEHJONEMCEGKBEJGC().GetBuffer())
            End If
            Dim mainEntry As Ionic.Zip.ZipEntry = z.AddEntry(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24126), SimulationFile.PIFMGJGPKFNONELBEIIACFIHLGGKNIDDIOFE().GetBuffer())

            ' Unlike the overload above, the comment is attached to the content entry rather than
            ' to the archive as a whole.
            contentEntry.Comment = HEKCCMCOLGHIJIGMBNABJIPLPDJBIPEFKBIL()
            z.Save(archivePath)
            z.Dispose()

        End If


    End Sub

End Class

End Namespace
