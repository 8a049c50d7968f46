' Fills in missing position and velocity text on each scene object, and only runs while
' ROTATESCREEN is set. For each existing object it first derives X/Y/Z from the object's own angle
' pairs (DEX/SMA, then STRX/STRY). If position or velocity is still missing, it looks up the
' object's size ID and asks the catalog through GETSIZEREQ and NEWSIZELIST, loading the catalog
' from PATHS.CATALOGPATH when a different one is loaded. When the catalog supplies nothing, the
' matching GSIZEARRAY entry provides angles and a distance instead. Objects still left without
' data are logged, and some have their STATUS cleared.
Imports System.Drawing
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class OBJECTENGINE

    Public Sub DRAWSCENEOBJECTS()
        ' CATALOGREADY is set at most once per call and never reset, so once one object finds the
        ' catalog, every later object in the loop also treats it as ready.
        Dim CATALOGREADY As Boolean
        Dim DECOUT As Double, RAOUT As Double, REFDEC As Double, REFRA As Double
        If ROTATESCREEN = True Then
            Dim a As Integer
            Dim testV As VECTORMATH.Vector3
            Dim test As VECTORMATH.Vector3
            Dim denn As VECTORMATH.Vector3
            Dim VEL As VECTORMATH.Vector3
            Dim REFDISTANCE As Double
            Dim REFDISTANCE2 As Double
            Dim vex As VECTORMATH.Vector3
            Dim vexv As VECTORMATH.Vector3
            ' The loop starts at 1, so element 0 of OBJECTS is never processed.
            For a = 1 To UBound(OBJECTS)
                Dim NOPOSITION As Boolean
                NOPOSITION = False
                Dim NOVELOCITY As Boolean
                NOVELOCITY = False 'default

                If OBJECTS(a).EXIST = True Then
                    If OBJECTS(a).OBJECT <> "" Then
                        NOPOSITION = False
                        NOVELOCITY = False
                    End If
                    ' NOPOSITION is set only when all three coordinates are blank, so one filled
                    ' coordinate counts as having a position.
                    If OBJECTS(a).X = "" And OBJECTS(a).Y = "" And OBJECTS(a).Z = "" Then
                        NOPOSITION = True
                    End If
                    If OBJECTS(a).DEX = "" And OBJECTS(a).SMA = "" Then
                    Else
                        ' The distance comes from REFERENCEP through CPTONUMBER. The result is
                        ' stored as text with an " AU" suffix, so X/Y/Z hold strings rather than
                        ' numbers.
                        testV = VECTOR(OBJECTS(a).DEX, OBJECTS(a).SMA, GLOBALS.CPTONUMBER(OBJECTS(a).REFERENCEP, 0))
                        OBJECTS(a).X = CStr(testV.x) & " AU"
                        OBJECTS(a).Y = CStr(testV.y) & " AU"
                        OBJECTS(a).Z = CStr(testV.z) & " AU"
                        NOPOSITION = False
                    End If
                    ' This block runs after the DEX/SMA block, so when both angle pairs are
                    ' filled, the STRX/STRY result overwrites the earlier position.
                    If OBJECTS(a).STRX = "" And OBJECTS(a).STRY = "" Then
                    Else
                        ASTRO.CONVERTER.EQUATORIALTOANGLES(GLOBALS.PARSEANGLE(OBJECTS(a).STRX), GLOBALS.PARSEANGLE(OBJECTS(a).STRY), RAOUT, DECOUT)
                        ' The factor of 15 is the hours-to-degrees ratio, so a first output of 2
                        ' becomes 30 before it is passed to VECTOR.
                        test = VECTOR(RAOUT * 15.0, DECOUT, GLOBALS.CPTONUMBER(OBJECTS(a).REFERENCEP, 0))
                        OBJECTS(a).X = CStr(test.x) & " AU"
                        OBJECTS(a).Y = CStr(test.y) & " AU"
                        OBJECTS(a).Z = CStr(test.z) & " AU"
                        NOPOSITION = False
                    End If
                    If OBJECTS(a).VX = "" And OBJECTS(a).VY = "" And OBJECTS(a).VZ = "" Then
                        NOVELOCITY = True
                    End If
                    ' Catalog and size lookups happen only for objects that still lack a position
                    ' or a velocity.
                    If NOPOSITION Or NOVELOCITY Then
                        If CATALOGFILES.CATALOGEXISTS(PATHS.CATALOGPATH) Then
                            CATALOGREADY = True
                            ' The catalog is reloaded only when its path differs from
                            ' LOADEDCATALOG, so a single load serves all the objects in the loop.
                            If LOADEDCATALOG <> PATHS.CATALOGPATH Then
                                LOADCATALOG(PATHS.CATALOGPATH)
                            End If
                        End If
                        Dim h As Nullable(Of Integer) = Nothing
                        Dim T As Integer = -99
                        Dim RFOUND As Boolean = False
                        ' -99 is the sentinel for "no size entry" and gates every later use of T
                        ' as an index into GSIZEARRAY.
                        T = GLOBALS.SIZELOOKUP.GETSIZEID(OBJECTS(a))
                        ' The error is logged only when a size was actually requested and the
                        ' request does not start with the given prefix.
                        If T = -99 AndAlso OBJECTS(a).REQUESTEDSIZE <> "" AndAlso Not OBJECTS(a).REQUESTEDSIZE.StartsWith("AAF?CLSID") Then
                            GLOBALS.ERRORLOG.LogError("No size for " & OBJECTS(a).REQUESTEDSIZE, Nothing)
                            OBJECTS(a).STATUS = ""
                        End If
                        ' The size entry's SIZEANGLE takes precedence over the object's own
                        ' SIZEANGLE.
                        If CATALOGREADY = True Then
                            If T <> -99 Then
                                h = GETSIZEREQ(GLOBALS.GSIZEARRAY(T).SIZEANGLE)
                            ElseIf OBJECTS(a).SIZEANGLE <> "" Then
                                h = GETSIZEREQ(OBJECTS(a).SIZEANGLE)
                            End If
                            ' h is nullable. If neither angle source applied, h stays Nothing, the
                            ' comparison yields Nothing, and If treats that as false, so the
                            ' catalog is skipped and RFOUND stays False.
                            If h <> -99 Then
                                If NOPOSITION = True Then
                                    ' Y and Z are swapped when copying from the catalog record:
                                    ' catalog Z becomes the object's Y. The velocity copy below
                                    ' swaps VY and VZ in the same way.
                                    OBJECTS(a).X = NEWSIZELIST(CInt(h)).X
                                    OBJECTS(a).Y = NEWSIZELIST(CInt(h)).Z
                                    OBJECTS(a).Z = NEWSIZELIST(CInt(h)).Y
                                    OBJECTS(a).COMPLETEPOSITION = True
                                End If
                                If NOVELOCITY = True Then
                                    OBJECTS(a).VX = NEWSIZELIST(CInt(h)).VX
                                    OBJECTS(a).VY = NEWSIZELIST(CInt(h)).VZ
                                    OBJECTS(a).VZ = NEWSIZELIST(CInt(h)).VY
                                    OBJECTS(a).COMPLETEPOSITION = True
                                End If
                                RFOUND = True
                            End If
                        End If
                        ' This fallback runs only when the catalog gave nothing and a size entry
                        ' exists, so T is a real index here.
                        If Not RFOUND And Not (T = -99) Then
                            If NOPOSITION = True Then
                                If GLOBALS.GSIZEARRAY(T).DEX <> "" And GLOBALS.GSIZEARRAY(T).SMA <> "" Then
                                    ' A REFERENCEP on the object overrides the size entry's own
                                    ' Distance.
                                    If OBJECTS(a).REFERENCEP <> "" Then
                                        REFDISTANCE = GLOBALS.CPTONUMBER(OBJECTS(a).REFERENCEP, 0)
                                        denn = VECTOR(GLOBALS.GSIZEARRAY(T).DEX, GLOBALS.GSIZEARRAY(T).SMA, REFDISTANCE)
                                    Else
                                        denn = VECTOR(GLOBALS.GSIZEARRAY(T).DEX, GLOBALS.GSIZEARRAY(T).SMA, GLOBALS.GSIZEARRAY(T).Distance)
                                    End If
                                    OBJECTS(a).X = CStr(denn.x) & " AU"
                                    OBJECTS(a).Y = CStr(denn.y) & " AU"
                                    OBJECTS(a).Z = CStr(denn.z) & " AU"
                                    RFOUND = True
                                ElseIf GLOBALS.GSIZEARRAY(T).STRX <> "" And GLOBALS.GSIZEARRAY(T).STRY <> "" Then
                                    ASTRO.CONVERTER.EQUATORIALTOANGLES(GLOBALS.PARSEANGLE(GLOBALS.GSIZEARRAY(T).STRX), GLOBALS.PARSEANGLE(GLOBALS.GSIZEARRAY(T).STRY), REFRA, REFDEC)
                                    If OBJECTS(a).REFERENCEP <> "" Then
                                        REFDISTANCE2 = GLOBALS.CPTONUMBER(OBJECTS(a).REFERENCEP, 0)
                                        denn = VECTOR(REFRA * 15.0, REFDEC, REFDISTANCE2)
                                    Else
                                        denn = VECTOR(REFRA * 15.0, REFDEC, GLOBALS.GSIZEARRAY(T).Distance)
                                    End If
                                    OBJECTS(a).X = CStr(denn.x) & " AU"
                                    OBJECTS(a).Y = CStr(denn.y) & " AU"
                                    OBJECTS(a).Z = CStr(denn.z) & " AU"
                                    RFOUND = True
                                Else
                                    If GLOBALS.GSIZEARRAY(T).FRAME = "" Then
                                    ElseIf GLOBALS.GSIZEARRAY(T).FRAME = "" Then
                                        vex.x = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).X & "", 0)
                                        vex.z = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).Y & "", 0)
                                        vex.y = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).Z & "", 0)
                                        denn = PLANETSTRUCTURE(vex)
                                        OBJECTS(a).X = CStr(denn.x) & " AU"
                                        OBJECTS(a).Y = CStr(denn.y) & " AU"
                                        OBJECTS(a).Z = CStr(denn.z) & " AU"
                                        RFOUND = True
                                    End If
                                End If
                            End If
                            ' A velocity is taken from the size entry only when the entry's VX
                            ' text is neither empty nor Nothing.
                            If NOVELOCITY And Not (GLOBALS.GSIZEARRAY(T).VX = "" Or GLOBALS.GSIZEARRAY(T).VX Is Nothing) Then
                                If GLOBALS.GSIZEARRAY(T).FRAME = "" Then
                                ElseIf GLOBALS.GSIZEARRAY(T).FRAME = "" Then
                                    vexv.x = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).VX & "", 0)
                                    vexv.z = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).VY & "", 0)
                                    vexv.y = GLOBALS.CPTONUMBER(GLOBALS.GSIZEARRAY(T).VZ & "", 0)
                                    VEL = PLANETSTRUCTURE(vexv)
                                    VEL = VEL.MULTIPLY(3.168808781402895E-08)
                                    OBJECTS(a).VX = CStr(VEL.x) & ""
                                    OBJECTS(a).VY = CStr(VEL.y) & ""
                                    OBJECTS(a).VZ = CStr(VEL.z) & ""
                                End If
                            End If
                        End If
                        ' Here neither the catalog nor the size entry supplied a position, so the
                        ' requested size is logged for objects that named one.
                        If Not RFOUND Then
                            If OBJECTS(a).REQUESTEDSIZE <> "" Then
                                GLOBALS.ERRORLOG.LogError("" & OBJECTS(a).REQUESTEDSIZE, Nothing)
                            End If
                            ' STATUS is cleared only for an object with no parent, orbit, linked
                            ' body or template that also lacks both a position and a velocity.
                            If (OBJECTS(a).PARENTNAME Is Nothing Or OBJECTS(a).PARENTNAME = "") And NOPOSITION And NOVELOCITY And (OBJECTS(a).ORBITNAME Is Nothing Or OBJECTS(a).ORBITNAME = "") And OBJECTS(a).LINKEDBODY Is Nothing And OBJECTS(a).TEMPLATE = "" AndAlso NOPOSITION Then
                                OBJECTS(a).STATUS = ""
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub


End Class
End Namespace
