' Loads virtual-planet definitions and SDB object data from XML files into shared arrays, and
' picks the current scene type. ENGINE_InitVirtualPlanetsXML resets the virtual-planet array and
' passes up to two files to LoadVirtualPlanetsFromXML. Entries from the second file replace
' same-named entries from the first. ReLoadSDBObjectData rebuilds SDBObjectData from one file on
' its own. Each routine starts with a firstEvent guard and logs failures instead of throwing.
Imports System.Math
Imports System.IO
Imports System.Runtime.CompilerServices
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM

    ''' <summary>
    ''' Slot 0 is left empty by the ReDim (0) resets, and records are appended from index 1 onward.
    ''' </summary>
    Dim NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK() As VirtualPlanetInfo
    ''' <summary>
    ''' Holds the base file name of the last virtual-planet set that loaded from at least one
    ''' location.
    ''' </summary>
    Dim MEGODLGMJHDAINEKEFLOOLNIFJNELPPEJMHA As String

#Region "SpiceQL+Ephemeris"

    Public Sub ENGINE_InitVirtualPlanetsXML(aFN As String)
        'init virtual planets from a xml file

        If Not firstEvent(420) Then Exit Sub

        ' Clears any previous set, so a later call starts again from only the empty slot 0.
        ReDim NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(0)

        Dim fn As String = "..\Data\" & aFN & ".xml"
        Dim buf2 As String = ""


        Dim success As Boolean = False

        Dim objfilename As String = GetOKPath(fn)
        Dim pn As String = Universe_Planetdata_Directory() & objfilename

        ' The planet-data copy loads first and only appends records.
        If FileExists(pn) Then
            LoadVirtualPlanetsFromXML(pn, False)
            success = True
        Else
            buf2 = "VirtualPlanet XMLfile " & pn
        End If

        ' A second copy in the universe-data location loads in merge mode when the first copy was
        ' found. In that mode a record whose name already exists overwrites that entry. For
        ' example, A and B at indices 1 and 2 followed by B and C updates 2 and appends C at 3.
        pn = UniverseData_Directoy(objfilename)
        If FileExists(pn) Then
            If success Then
                LoadVirtualPlanetsFromXML(pn, True)
            Else
                LoadVirtualPlanetsFromXML(pn, False)
            End If
            success = True
        Else
            ' Both missing paths are collected, separated by a semicolon, and logged only when
            ' neither file exists.
            buf2 = buf2 & ";VirtualPlanet XMLfile " & pn
        End If

        If success Then
            MEGODLGMJHDAINEKEFLOOLNIFJNELPPEJMHA = aFN
        Else
            Logger.print(buf2, False)
        End If
    End Sub

    Private Sub LoadVirtualPlanetsFromXML(ByVal a As String, Optional setPlanetPos As Boolean = False)
        'called by ENGINE_InitVirtualPlanetsXML

        Dim n As Integer
        Dim subn As Xml.XmlNode = Nothing

        ' This guard has the opposite sense to the checks in the other routines, which exit when
        ' firstEvent is False.
        If firstEvent(424) Then Exit Sub

        Try
            Dim xmldoc As New Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(a)
            Dim node As Xml.XmlNode
            Dim _xt, _name As String
            Dim xlst As Xml.XmlNodeList
            _xt = "VirtualPlanet"

            Dim _s As String = "UniverseData"

            node = xmldoc.SelectSingleNode(_s)

            xlst = node.SelectNodes(_xt)

            For Each node In xlst

                _name = Nothing

                ' -1 marks "no existing entry", so the record is appended unless the merge lookup
                ' returns a real index.
                n = -1

                Try
                    ' A missing Name element is handled by initErrorHandler. _name then stays
                    ' Nothing and the record is still stored with no name.
                    _name = node.SelectSingleNode("Name").InnerText
                Catch ex As Exception
                    initErrorHandler(ex)
                End Try

                If setPlanetPos Then
                    n = FindVirtualPlanetIndex(_name)
                End If

                If (n = -1) Then
                    n = NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK.GetUpperBound(0) + 1
                    ReDim Preserve NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n)
                End If

                NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).Name = _name


                For Each subn In node.ChildNodes

                    ' Child elements are matched case-insensitively, and unknown ones are ignored.
                    ' Fields that are not present keep whatever the entry already held, which
                    ' matters when merging.
                    Select Case subn.Name.ToLower
                        Case "type" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).Type = subn.InnerText
                        Case "oe" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).OE = subn.InnerText
                        Case "oeclass" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).OEClass = subn.InnerText
                        Case "spice" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).Spice = subn.InnerText
                        Case "lagrange" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).Lagrange = subn.InnerText
                        Case "parent" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).Parent = subn.InnerText
                        Case "axispositionly" : NOIJLKJONGKKOCOMLCKLFEHIAGKMIHABIAHK(n).AxisPositionLy = subn.InnerText
                    End Select
                Next
            Next
        Catch ex As Exception
            Logger.LogError("FATAL: Exception at LoadVirtualPlanetsFromXML " & DateString, Nothing)
            ' subn still refers to the last child visited, so this logs the element being read
            ' when the failure happened.
            If Not subn Is Nothing Then
                Logger.LogError("FATAL: Exception at LoadVirtualPlanetsFromXML " & subn.LocalName.ToString(), Nothing)
            End If
        End Try

        ' n is the index of the last record written, not a count. With appends only after slot 0,
        ' it equals the number added, and it stays -1 if the file had no VirtualPlanet elements.
        Logger.print("ENGINE_InitVirtualPlanetsXML: " & CStr(n) & " Virtual Objects loaded from file: " & a, False)
    End Sub


    Sub ReLoadSDBObjectData()

        If Not firstEvent(428) Then Exit Sub

        Dim fn As String = Universe_Planetdata_Directory() & "SDBObjectData.xml"

        If Not File.Exists(fn) Then
            Logger.print("SDBObjectData.xml not found." & fn, False)
            Exit Sub
        End If

        ' Resets to a single empty slot 0 only after the file is known to exist, so a missing file
        ' leaves the previous data in place.
        ReDim SDBObjectData(0)

        Try
            Dim xmldoc As New Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(fn)


            Dim xlst As Xml.XmlNodeList

            xlst = xmldoc.DocumentElement.SelectNodes("SDBObject")

            Dim node As Xml.XmlNode
            Dim n As Integer

            For Each node In xlst

                n = SDBObjectData.GetUpperBound(0) + 1

                ReDim Preserve SDBObjectData(n)

                ' Each record is created fresh. Type defaults to an empty string, while the other
                ' fields are set only when their element exists.
                SDBObjectData(n) = New SDBObjectInfo

                SDBObjectData(n).Type = ""

                Dim d As Xml.XmlNode = node.SelectSingleNode("Name")

                If Not d Is Nothing Then
                    SDBObjectData(n).Name = d.InnerText
                End If

                d = node.SelectSingleNode("Texture")

                If Not d Is Nothing Then
                    SDBObjectData(n).Texture = d.InnerText
                End If

                d = node.SelectSingleNode("ColorVivid")

                If Not d Is Nothing Then
                    ' Color values are converted from hex text by HexToCol256.
                    SDBObjectData(n).ColorVivid = HexToCol256(d.InnerText)
                End If

                d = node.SelectSingleNode("ColorReal")

                If Not d Is Nothing Then
                    SDBObjectData(n).ColorReal = HexToCol256(d.InnerText)
                End If

                d = node.SelectSingleNode("Type")

                If Not d Is Nothing Then
                    SDBObjectData(n).Type = d.InnerText
                End If

                d = node.SelectSingleNode("Parent")

                If Not d Is Nothing Then
                    SDBObjectData(n).Parent = d.InnerText
                End If

            Next

        Catch ex As Exception
            ' Records appended before the failure stay in the array.
            Logger.print("FATAL: Exception at ReLoadSDBObjectData ", False)
            Logger.print(ex.ToString, False)
        End Try
    End Sub

    Public Sub UpdateSceneType()

        If firstEvent(432) Then Exit Sub

        ' An explicit SceneType overrides everything else, and it is mapped to one of two values
        ' by a case-insensitive comparison.
        If Not KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.SceneType Is Nothing Then
            If KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.SceneType.ToLower = DecryptString(30800) Then
                CurrentSettings.SceneType = DecryptString(30816)
            Else
                CurrentSettings.SceneType = DecryptString(30832)
            End If
            Exit Sub
        End If

        Dim a, b As Integer

        ' The scan starts at 1, skipping slot 0. It checks names by exact, case-sensitive match,
        ' and the first match wins.
        For a = 1 To CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)
            If CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(a).Name = DecryptString(30846) Then
                CurrentSettings.SceneType = DecryptString(30864)
                Exit Sub
            End If
        Next

        For a = 1 To CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)
            ' -99 is the not-found value from ObjectLookup.IndexOf. Entries without a scene object
            ' are skipped before SceneObjects is indexed.
            b = ObjectLookup.IndexOf(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(a).ObjectId)
            If b <> -99 AndAlso SceneObjects(b).Name.ToLower = DecryptString(30880) Then
                CurrentSettings.SceneType = DecryptString(30896)
                Exit Sub
            End If
        Next

        ' This is the fallback when neither scan found a matching object.
        CurrentSettings.SceneType = DecryptString(30912)
    End Sub

#End Region

End Class
End Namespace
