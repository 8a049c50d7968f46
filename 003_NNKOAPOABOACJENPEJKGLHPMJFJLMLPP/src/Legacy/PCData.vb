' Converts plain-text asteroid belt listings into XML files, writing one file per distinct body
' name. ImportAsteroidBelts first reads a reference mass and distance from one set of lines. It
' then parses a second set into PCEntry records plus a list of unique names. For each name it
' builds an XmlDocument and hands it to Archive under a user file path. Every input line passes
' through TrimLineOfUSOTags before it is parsed.
Imports System.IO
Imports System.Xml

Imports MTV3D65

Namespace Legacy
Public Class PCData

    'This namespace contains code from the old asteroid belt system (Legacy). This code is abandoned and being replaced
    'by a new PCSystem, NBodySystem, and NPlanetData. The current PCData class that handles load/save needs to be replaced
    'with something less complicated to load/save asteroid belts. It should just be a list of positions that define
    'the shape of the belt.

    Private Shared Function GenerateXMLStringFromPCData(ByVal entries As ArrayList, ByVal bodyName As String, ByVal coordinateValue As String, ByVal referenceName As String) As XmlDocument
        ' Only entries whose Name equals bodyName become asteroid elements, so a single list
        ' holding every belt can feed one call per name. Children go in the order coordinate,
        ' asteroids, selectedbody, and the root is attached to the document last.
        Dim document As New XmlDocument

        Dim root As XmlElement = document.CreateElement("plantat")
        ' The coordinateValue string becomes the beltname child; ImportAsteroidBelts passes the
        ' converted reference mass here.
        root.AppendChild(CreateCoordinateElement(document, coordinateValue))

        Dim entry As PCEntry
        For Each item As Object In entries
            entry = CType(item, PCEntry)
            If entry.Name = bodyName Then
                root.AppendChild(CreateAsteroidElement(document, entry))
            End If
        Next

        ' The referenceName string ends up as the rf child with a "ref " prefix;
        ' ImportAsteroidBelts passes the converted reference distance here.
        root.AppendChild(CreateSelectedBodyElement(document, bodyName, referenceName))
        document.AppendChild(root)

        Return document
    End Function

    Private Shared Function CreateTextElement(ByRef document As XmlDocument, ByVal elementName As String, ByVal text As String) As XmlElement
        Dim element As XmlElement = document.CreateElement(elementName)
        element.InnerText = text
        Return element
    End Function

    ''' <summary>
    ''' Joins the fields with single spaces behind "ref ", with size placed before name. For
    ''' example, X "1.2e0", Y "3", Z "4", size "5", name "a1" and color "7" give "ref 1.2e0 3 4 5 a1
    ''' 7".
    ''' </summary>
    Private Shared Function BuildPCDataString(ByVal entry As PCEntry) As String
        Dim parts(11) As String
        parts(0) = "ref "
        parts(1) = entry.X
        parts(2) = " "
        parts(3) = entry.Y
        parts(4) = " "
        parts(5) = entry.Z
        parts(6) = " "
        parts(7) = entry.PrintSize
        parts(8) = " "
        parts(9) = entry.PrintName
        parts(10) = " "
        parts(11) = entry.PrintColor

        Return String.Concat(parts)
    End Function

    Private Shared Function CreateSelectedBodyElement(ByRef document As XmlDocument, ByVal bodyName As String, ByVal referenceName As String) As XmlElement
        Dim element As XmlElement = document.CreateElement("selectedbody")
        element.AppendChild(CreateTextElement(document, "name", ("ref " & bodyName)))
        element.AppendChild(CreateTextElement(document, "parent", "none"))
        element.AppendChild(CreateTextElement(document, "rf", ("ref " & referenceName)))

        Return element
    End Function

    Private Shared Function CreateCoordinateElement(ByRef document As XmlDocument, ByVal value As String) As XmlElement
        Dim element As XmlElement = document.CreateElement("coordinate")
        element.AppendChild(CreateTextElement(document, "x", "0"))

        element.AppendChild(CreateTextElement(document, "beltname", value))

        Return element
    End Function

    Private Shared Function CreateAsteroidElement(ByRef document As XmlDocument, ByVal entry As PCEntry) As XmlElement
        Dim element As XmlElement = document.CreateElement("asteroid")
        element.AppendChild(CreateTextElement(document, "rf", entry.Reference))
        element.AppendChild(CreateTextElement(document, "setting", entry.Setting))
        element.AppendChild(CreateTextElement(document, "pcdata", BuildPCDataString(entry)))
        Return element
    End Function

    ''' <summary>
    ''' Despite its name, this inserts a space into each "[bk]" rather than removing it. The loop
    ''' repeats until the length stops changing, so "a[bk]b" (6 chars) becomes "a[bk ]b" (7), and
    ''' the second pass finds nothing and exits.
    ''' </summary>
    Public Shared Function TrimLineOfUSOTags(ByVal line As String) As String
        line = line.Trim()
        Dim length As Integer
        Do
            length = line.Length
            line = line.Replace("[bk]", "[bk ]")
        Loop While length <> line.Length
        Return line
    End Function

    ''' <summary>
    ''' Every field holds text copied from the parsed line. Because this is a Structure,
    ''' ArrayList.Add stores a boxed copy, so resetting the working entry afterwards leaves stored
    ''' items intact.
    ''' </summary>
    Public Structure PCEntry
        Public Reference As String
        Public Name As String
        Public X As String
        Public Y As String
        Public Z As String
        Public PrintName As String
        Public PrintSize As String
        Public PrintColor As String
        Public Setting As String
    End Structure

    Private Shared Sub ReadReferenceValues(ByRef lines As ArrayList, ByRef refMass As Double, ByRef refDist As Double)
        ' These defaults survive when no refmass or refdist line exists or its value is empty. A
        ' later matching line overwrites an earlier one.
        refMass = 332981.7865273872
        refDist = 86400.0

        Dim line As String
        For Each line In lines
            line = TrimLineOfUSOTags(line)
            If line.Length <> 0 Then

                If line.ToLower.StartsWith("refdist") Then
                    ' The exponent is read from the parentheses and appended after an "e". A value
                    ' "1.5" with "(8)" in the line becomes "1.5e8".
                    Dim distExponent As String = TextTools.GetTextBetween(line, "("c, ")"c)

                    Dim distName As String
                    Dim distValue As String
                    TextTools.SplitNameValue(line, distName, distValue)
                    If distValue <> "" Then
                        refDist = Converter.ToDouble(String.Concat(distValue, "e", distExponent))
                    End If

                ElseIf line.ToLower.StartsWith("refmass") Then
                    Dim massExponent As String = TextTools.GetTextBetween(line, "("c, ")"c)

                    Dim massName As String
                    Dim massValue As String
                    TextTools.SplitNameValue(line, massName, massValue)
                    If massValue <> "" Then
                        refMass = Converter.ParseDouble(String.Concat(massValue, "e", massExponent))
                    End If
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' A line without spaces becomes the header, and its cleaned form is the Reference for the data
    ''' lines that follow it. Data lines are positional and need at least eight fields split on
    ''' single spaces, so a double space yields an empty field and shifts the rest.
    ''' </summary>
    Private Shared Sub ReadAsteroids(ByRef lines As ArrayList, ByRef entries As ArrayList, ByRef names As ArrayList)
        Dim header As String
        Dim entry As New PCEntry
        Dim line As String
        Dim fields As String()

        For Each line In lines
            line = TrimLineOfUSOTags(line)

            'Ignore blank lines and lines beginning with a comment character.
            If line.Length <> 0 Then
                If line.ToLower.StartsWith("##") Then
                    Continue For
                End If

                fields = line.Split(" "c)
                If (fields.Length = 1) Then
                    header = line
                Else
                    ' The same converted value feeds both the names list and Name (with
                    ' "_rionlog"), which keeps the name match in ImportAsteroidBelts consistent.
                    fields(0) = Str(fields(0))

                    entry.Reference = TextTools.CleanName(header)
                    entry.Name = String.Concat(fields(0), "_rionlog")

                    ' Only X and Setting receive the "e0" suffix; Y and Z are kept exactly as
                    ' read.
                    entry.X = String.Concat(fields(1), "e0")
                    entry.Y = fields(2)
                    entry.Z = fields(3)
                    entry.PrintName = fields(4)
                    entry.PrintSize = fields(5)
                    entry.PrintColor = fields(6)

                    entry.Setting = String.Concat(fields(7), "e0")

                    ' Names stay unique in first-seen order, and that order decides the order in
                    ' which files are written.
                    If Not names.Contains(fields(0)) Then
                        names.Add(fields(0))
                    End If

                    entries.Add(entry)
                    ' A fresh entry keeps one line's fields from carrying into the next.
                    entry = New PCEntry
                End If
            End If
        Next

        If (entry.Reference <> "") Then
            entries.Add(entry)
        End If
    End Sub

    ''' <summary>
    ''' On return, fileName holds the path of the last file written. It is left unchanged when no
    ''' data lines produced a name.
    ''' </summary>
    Public Shared Sub ImportAsteroidBelts(ByRef asteroidLines As ArrayList, ByRef referenceLines As ArrayList, ByRef fileName As String)
        Dim refMass As Double
        Dim entries As New ArrayList
        Dim names As New ArrayList

        Dim refDist As Double

        ReadReferenceValues(referenceLines, refMass, refDist)
        ReadAsteroids(asteroidLines, entries, names)

        Dim document As XmlDocument
        Dim baseName As String
        Dim stream As MemoryStream
        Dim name As String
        For Each name In names
            ' Mass and distance are converted once per name and passed as the belt name and the
            ' reference string respectively.
            document = GenerateXMLStringFromPCData(entries, String.Concat(name, "_rionlog"), String.Concat(CStr(Units.ConvertMass(refMass)), ""), String.Concat(CStr(Units.ConvertDistance(refDist)), ""))
            baseName = String.Concat("PCData-", Converter.FormatTimeStamp(Now, False), "_", name, ".xml")

            stream = New MemoryStream()
            document.Save(stream)
            ' The path ends in ".xml.pcz", for example "PCData-<stamp>_<name>.xml.pcz". Names
            ' written within the same timestamp still differ by their name part.
            fileName = Paths.GetUserFilePath(String.Concat(baseName, ".pcz"))

            Archive.SaveStream(fileName, stream, String.Concat("<asteroidbelt>", baseName, "</asteroidbelt>"))
        Next
    End Sub

End Class
End Namespace
