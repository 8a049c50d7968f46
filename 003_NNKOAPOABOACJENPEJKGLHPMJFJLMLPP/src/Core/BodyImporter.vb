' Reads a line-based text file, pulls out each body's name, description, position and velocity
' triples and a mass figure by matching marker strings on each line, and then writes them out as
' XML. ImportFile fills the bodies array one record at a time and then calls SaveXml. SaveXml gets
' its document from BuildDocument, which calls CreateBodyElement once for each filled index. The
' bodies array is the only state shared between import and export, so SaveXml writes whatever the
' most recent ImportFile left there. Records start at index 1, and slot 0 is neither filled nor
' written.
Imports System.Xml
Namespace Core
Public Class BodyImporter

    ''' <summary>
    ''' Every field holds text exactly as it was cut from the input, coordinates and velocities
    ''' included; Mass is the only field that goes through a numeric conversion before it is stored.
    ''' </summary>
    Public Structure BodyRecord
        Public Name As String
        Public Description As String
        Public X As String
        Public Y As String
        Public Z As String
        Public VX As String
        Public VY As String
        Public VZ As String
        Public Mass As String

    End Structure

    ''' <summary>
    ''' Nothing until the first record is read. After that its upper bound equals the number of
    ''' records read, because each record is stored at the newly incremented depth.
    ''' </summary>
    Dim bodies() As BodyImporter.BodyRecord

    Public Sub New()
        Startup.Guard.Initialize()
    End Sub

    ''' <summary>
    ''' Walks the lines once, keeping the latest match for each field in local variables. When a
    ''' line holds the record-closing marker (checked near the end of the loop), those values become
    ''' a new entry in bodies. Any exception from reading or converting is not caught here and
    ''' reaches the caller.
    ''' </summary>
    Public Sub ImportFile(a As String)

        If Protection.Runtime.IsSkipped(348) Then Return

        ' A missing file shows an error naming the path and returns. In that case bodies is left
        ' unchanged and no XML is written.
        If FileUtil.Exists(a) = False Then
            Globals.Status.ShowMessage(Protection.Runtime.GetString(26050) + a, True)
            Exit Sub
        End If

        Dim reader() As String = IO.File.ReadAllLines(a)
        If reader.Length > 0 Then reader(0).ToString.Trim()

        Dim depth As Integer = 0
        Dim strsplit() As String

        Dim i As Integer

        Dim mod_string As String = Protection.Runtime.GetString(26114)
        Dim teste1 As String = Protection.Runtime.GetString(26120)
        Dim becuz As String = ""
        Dim broke_line1 As String = ""
        Dim broke_line2 As String = ""
        Dim end1 As String = ""
        Dim start1 As String = ""
        Dim tmp1 As String = ""
        Dim tmp2 As String = ""
        Dim trigger1 As String = ""
        Dim tmp3 As String = ""
        Dim tmp4 As String = ""
        Dim flag1 As String = ""
        Dim flag2 As String = ""

        Dim che As Integer = Protection.Runtime.GetString(26128).Length

        For i = 0 To reader.GetUpperBound(0)

            ' The name is cut between markers and trimmed of spaces. It is never cleared between
            ' records, so a record without its own name line reuses the previous name.
            If reader(i).ToString.IndexOf(Protection.Runtime.GetString(26196)) > -1 Then
                becuz = reader(i)
                becuz = TextUtil.CutBefore(becuz, Protection.Runtime.GetString(26234))
                becuz = TextUtil.CutAfter(becuz, Protection.Runtime.GetString(26240))
                becuz = becuz.Trim(" ")
            End If

            If reader(i).ToString.LastIndexOf(Protection.Runtime.GetString(26246)) > -1 Then
                broke_line1 = reader(i + 2)
                broke_line2 = reader(i + 3)
            End If

            Dim H As Integer = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26260))
            ' This match only counts when the previous line carries another marker. The i > 0 test
            ' keeps reader(i - 1) from indexing below zero on the first line.
            If H > -1 AndAlso i > 0 AndAlso reader(i - 1).ToString.Contains(Protection.Runtime.GetString(26278)) Then
                ' Only the last nine characters of the line are searched for the description.
                start1 = Right(reader(i), 9)
                start1 = TextUtil.CutBefore(start1, Protection.Runtime.GetString(26292))
                start1 = TextUtil.CutAfter(start1, Protection.Runtime.GetString(26298)).Trim(" ")
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26304))
            If H > -1 Then
                tmp1 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26320))
                tmp1 = TextUtil.CutBefore(tmp1, Protection.Runtime.GetString(26336))
                ' Keeps at most ten characters before the final cut.
                tmp1 = Left(tmp1, 10)
                tmp1 = TextUtil.CutAfter(tmp1, Protection.Runtime.GetString(26342)).Trim(" ")
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26348))
            If H > -1 Then
                tmp2 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26366))
                tmp2 = TextUtil.Squeeze(tmp2)
                tmp2 = TextUtil.CutAfter(tmp2, Protection.Runtime.GetString(26384))
                tmp2 = TextUtil.CutAfter(tmp2, Protection.Runtime.GetString(26390))
                If tmp2 = Protection.Runtime.GetString(26396) _
                Or tmp2 = Protection.Runtime.GetString(26408) Then tmp2 = Protection.Runtime.GetString(26426)
            End If

            ' Three alternative markers all feed tmp3 and are tested in order, so when more than
            ' one matches on the same line, the last one checked wins.
            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26432))
            If H > -1 Then
                tmp3 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26458))
                tmp3 = TextUtil.Squeeze(tmp3)
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26484))
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26490))
                tmp3 = TextUtil.CutBefore(tmp3, Protection.Runtime.GetString(26496))
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26502))
            If H > -1 Then
                tmp3 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26520))
                tmp3 = TextUtil.Squeeze(tmp3)
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26538))
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26544))
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26550))
                tmp3 = TextUtil.CutBefore(tmp3, Protection.Runtime.GetString(26556))
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26562))
            If H > -1 Then
                tmp3 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26582))
                tmp3 = TextUtil.Squeeze(tmp3)
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26602))
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26608))
                tmp3 = TextUtil.CutAfter(tmp3, Protection.Runtime.GetString(26614))
                tmp3 = TextUtil.CutBefore(tmp3, Protection.Runtime.GetString(26620))
            End If
            If tmp3 = Protection.Runtime.GetString(26626) Then tmp3 = Protection.Runtime.GetString(26644)

            ' Each mass variant splits the raw value with FirstPart and SecondPart before Squeeze
            ' runs, so flag1 and flag2 come from the unsqueezed text. tmp4 is taken from the
            ' squeezed text.
            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26650))
            If H > -1 Then
                tmp4 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26664))
                flag1 = TextUtil.FirstPart(tmp4)
                flag2 = TextUtil.SecondPart(tmp4)
                tmp4 = TextUtil.Squeeze(tmp4)
                tmp4 = TextUtil.CutAfter(tmp4, Protection.Runtime.GetString(26678))
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26684))
            If H > -1 Then
                tmp4 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26700))
                flag1 = TextUtil.FirstPart(tmp4)
                flag2 = TextUtil.SecondPart(tmp4)
                tmp4 = TextUtil.Squeeze(tmp4)
                tmp4 = TextUtil.CutAfter(tmp4, Protection.Runtime.GetString(26716))
            End If

            H = reader(i).ToString.IndexOf(Protection.Runtime.GetString(26722))
            If H > -1 Then
                tmp4 = TextUtil.ValueOf(reader(i), Protection.Runtime.GetString(26746))
                flag1 = TextUtil.FirstPart(tmp4)
                flag2 = TextUtil.SecondPart(tmp4)
                tmp4 = TextUtil.Squeeze(tmp4)
                tmp4 = TextUtil.CutAfter(tmp4, Protection.Runtime.GetString(26770))
            End If

            If tmp4 = Protection.Runtime.GetString(26776) Then tmp4 = Protection.Runtime.GetString(26798)

            If flag2.EndsWith(Protection.Runtime.GetString(26804)) = True Then
                ' Removes exactly one character from the end, whatever the length of the marker
                ' that was tested.
                flag2 = flag2.Substring(0, flag2.Length - 1)
            End If

            If reader(i).ToString.LastIndexOf(Protection.Runtime.GetString(26810)) > -1 Then
                depth += 1

                ' Preserve keeps the earlier records. The first record grows the array to bounds
                ' 0..1 and lands in bodies(1).
                ReDim Preserve bodies(depth)
                strsplit = broke_line1.Split(" ")

                Dim i2 As Integer = 0

                ' Splitting on single spaces leaves empty tokens where spaces repeat, and those
                ' are skipped. The first three real tokens become X, Y and Z. For example, "  1.5
                ' -2.0  3.25" gives "1.5", "-2.0" and "3.25". Extra tokens are ignored, and
                ' missing ones leave the field Nothing.
                For i1 = 0 To strsplit.GetUpperBound(0)
                    If Not strsplit(i1) = "" Then
                        i2 += 1
                        Select Case i2
                            Case 1
                                bodies(depth).X = strsplit(i1).ToString()
                            Case 2
                                bodies(depth).Y = strsplit(i1).ToString()
                            Case 3
                                bodies(depth).Z = strsplit(i1).ToString()
                        End Select
                    End If
                Next

                strsplit = broke_line2.Split(" ")

                i2 = 0

                For i1 = 0 To strsplit.GetUpperBound(0)
                    If Not strsplit(i1) = "" Then
                        i2 += 1
                        Select Case i2
                            Case 1
                                bodies(depth).VX = strsplit(i1).ToString()
                            Case 2
                                bodies(depth).VY = strsplit(i1).ToString()
                            Case 3
                                bodies(depth).VZ = strsplit(i1).ToString()
                        End Select
                    End If
                Next

                ' start1 takes precedence. Without it, tmp1 plus a suffix is used, and when both
                ' are empty a fixed default is used.
                If start1 = "" And tmp1 = "" Then
                    bodies(depth).Description = Protection.Runtime.GetString(26844)
                ElseIf Not start1 = "" Then
                    bodies(depth).Description = start1
                Else
                    bodies(depth).Description =
                        tmp1 + Protection.Runtime.GetString(26864)
                End If

                bodies(depth).Name = becuz

                ' When a mass value was seen, the text of tmp4's number is joined with a separator
                ' string and the amount, then the whole string is parsed as one number and divided
                ' by 10^20. The amount is flag1 alone, or flag1 plus flag2 when flag2 is present
                ' (for example, "2" and "1" give "3"). Non-numeric text makes CDbl throw
                ' InvalidCastException. When no mass value was seen, Mass is "0".
                Dim mod_both_in_sec As Double
                Dim mod_amt1 As String
                If Not tmp4 = "" Then
                    If Not flag2 = "" Then
                        mod_amt1 = CStr(CDbl(flag1) + CDbl(flag2))
                        mod_both_in_sec = CDbl(tmp4)
                    Else
                        mod_both_in_sec = CDbl(tmp4)
                        mod_amt1 = flag1
                    End If
                    mod_both_in_sec = (CDbl(CStr(mod_both_in_sec) + Protection.Runtime.GetString(26870) + mod_amt1)) / (10 ^ 20)
                Else
                    mod_both_in_sec = 0
                End If

                If tmp2 = "" Then tmp2 = Protection.Runtime.GetString(26876)

                bodies(depth).Mass = CStr(mod_both_in_sec)

                If tmp3 = "" Then tmp3 = Protection.Runtime.GetString(26882)

                ' Per-record values are reset so they do not leak into the next body. The name and
                ' the two buffered lines are not reset.
                flag1 = ""
                flag2 = ""
                tmp4 = ""
                tmp2 = ""
                tmp3 = ""
                trigger1 = ""
                tmp1 = ""
                start1 = ""
                end1 = ""
            End If
        Next

        ' An explicit file name is passed, so the dated default name in SaveXml is not used for
        ' imports.
        SaveXml(Protection.Runtime.GetString(26888))
        Globals.Status.ShowInfo(Protection.Runtime.GetString(26914))
    End Sub

    ''' <summary>
    ''' Builds one element for bodies(b) with text children in a fixed order: Name, Description, X,
    ''' Y, Z, VX, VY, VZ, Mass. The document argument is used only as the node factory.
    ''' </summary>
    Private Function CreateBodyElement(ByRef a As XmlDocument, b As Integer) As XmlElement

        Dim moddity As XmlElement = Nothing

        If Not Protection.Runtime.IsSkipped(352) Then
            moddity = a.CreateElement(Protection.Runtime.GetString(26958))

            moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(26970), bodies(b).Name))
            moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(26996), bodies(b).Description))
            moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27018), bodies(b).X))
            moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27040), bodies(b).Y))
            moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27062), bodies(b).Z))
        End If
        moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27084), bodies(b).VX))
        moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27106), bodies(b).VY))
        moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27128), bodies(b).VZ))
        moddity.AppendChild(XmlUtil.TextElement(a, Protection.Runtime.GetString(27150), bodies(b).Mass))

        Return moddity

    End Function

    ''' <summary>
    ''' An empty file_loc is replaced by a name built from SaveFolder, the formatted current date
    ''' and the world's frame count, so saves made at different frames get different names. Any
    ''' exception from building or saving is shown with the full path and logged, and is not
    ''' rethrown.
    ''' </summary>
    Public Sub SaveXml(Optional ByVal file_loc As String = "")

        If Protection.Runtime.IsSkipped(356) Then Return

        If file_loc = "" Then file_loc = Globals.Paths.SaveFolder & Protection.Runtime.GetString(27162) & Globals.FormatDate(Now, False) & Protection.Runtime.GetString(27172) & Globals.World.FrameCount & Protection.Runtime.GetString(27182)

        Dim completefile As String = FileUtil.FullPath(file_loc)

        Dim xmlin As XmlDocument

        Try
            xmlin = BuildDocument()
            xmlin.Save(completefile)
        Catch ex As Exception
            Globals.Status.ShowMessage(Protection.Runtime.GetString(27194) & completefile, True)
            Globals.Log.WriteError(Protection.Runtime.GetString(27254), ex)
        End Try

    End Sub

    Private Function BuildDocument() As XmlDocument

        Dim xmldoc As XmlDocument = New XmlDocument()
        Dim xmlnode As XmlElement
        xmlnode = xmldoc.CreateElement(Protection.Runtime.GetString(27310))
        Dim i As Integer
        ' When bodies is Nothing the loop runs 1 To 0, never executes, and an empty root is
        ' written. Index 0 is skipped because records start at 1.
        For i = 1 To If(bodies Is Nothing, 0, bodies.GetUpperBound(0))
            xmlnode.AppendChild(CreateBodyElement(xmldoc, i))
        Next
        ' The root is attached only after all of its children have been appended, so the document
        ' holds exactly one root element.
        xmldoc.AppendChild(xmlnode)

        Return xmldoc

    End Function

End Class
End Namespace
