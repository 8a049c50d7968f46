' Keeps an array of window entries, each with an integer id and an attached object, plus helpers
' for points, key state, screen clamping and texture-atlas UV coordinates. Open appends an entry
' or calls the attached object of an existing one. Close only marks an entry's id as -99, and
' Cleanup later rebuilds the array from entries that are unmarked and pass an external id check.
' UpdateWindows calls each entry's object, marks entries whose flag reads False, then runs Cleanup
' if the dirty flag is set. When no entry survives Cleanup, CloseAll empties the array and resets
' two shared external fields.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class WindowStack


    Private _windows() As EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL
    ''' <summary>
    ''' Dirty flag: set by Open, Close and CloseAll, cleared only by Cleanup or ClearCleanupFlag;
    ''' UpdateWindows uses it to decide whether to rebuild.
    ''' </summary>
    Private _needsCleanup As Boolean

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        _windows = New EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL() {}
        ' Starts dirty, so the first UpdateWindows runs Cleanup even with no windows.
        _needsCleanup = True
    End Sub

    Public Sub SetWindows(ByVal windows As EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL())
        _windows = windows
        ' The new array is filtered straight away, so marked or rejected entries passed in are
        ' dropped, unless Cleanup's external check makes it return early.
        Cleanup()
    End Sub
    Public ReadOnly Property HasWindows() As Boolean
        Get
            If _windows.Length > 0 Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property NeedsCleanup() As Boolean
        Get
            Return _needsCleanup
        End Get
    End Property
    Public Sub ClearCleanupFlag()

        _needsCleanup = False
    End Sub
    Public ReadOnly Property HasMultipleWindows() As Boolean
        Get
            If _windows.Length > 1 Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property OpenWindows() As EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL()
        Get
            Return _windows
        End Get
    End Property
    Public Function WindowCount() As Integer
        Return _windows.Length
    End Function
    Public Function IsOpen(ByVal id As Integer) As Boolean
        ' A linear scan on id; marked entries carry -99, which is why Close and FocusWindow reject
        ' -99 before calling here.
        For Each elem In _windows
            If elem.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = id Then Return True
        Next
        Return False
    End Function

    Public Sub CloseAll()
        _needsCleanup = True
        _windows = New EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL() {}
        ' Sets two shared external fields to False and -99 so that state outside this class
        ' matches the empty stack.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BHGAOIPOMIDGDIIEFFFMIMANMJKOHDIDHMGO = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HODJHBKNDLLHPCGFBCNDFDKJLOCJOALCEBEL = -99
    End Sub
    Public Sub Close(ByVal id As Integer)
        If id = -99 Then Exit Sub
        If IsOpen(id) Then
            _needsCleanup = True
            ' Only the first entry with this id is marked; the entry stays in the array until
            ' Cleanup removes it.
            For s = 0 To _windows.GetUpperBound(0)
                If _windows(s).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = id Then
                    ' Marking instead of removing keeps indexes stable while UpdateWindows is
                    ' still looping over the array.
                    _windows(s).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = -99
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub FocusWindow(ByVal id As Integer)
        If id = -99 Then Exit Sub
        For e = 0 To _windows.GetUpperBound(0)
            If _windows(e).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = id Then
                ' Only the first matching entry's object is called; an unknown id does nothing.
                _windows(e).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                Exit For
            End If
        Next
    End Sub
    Public Sub Cleanup()
        ' If the external check with 2756 returns True, nothing is removed and the dirty flag
        ' stays as it was.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2756) Then Exit Sub

        ' Starts with upper bound -1 (empty) and grows by one slot for each kept entry, so the
        ' order of survivors is kept.
        Dim tempelements(-1) As EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL
        Dim b2 As Integer
        For e = 0 To _windows.GetUpperBound(0)
            If _windows(e).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI <> -99 Then
                ' An unmarked entry is kept only if this external check accepts its id.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(_windows(e).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI) Then
                    b2 = tempelements.GetUpperBound(0) + 1
                    ReDim Preserve tempelements(b2)
                    ' Each survivor becomes a new entry object holding the same id and attached
                    ' object.
                    tempelements(b2) = New EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL()
                    tempelements(b2).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = _windows(e).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI
                    tempelements(b2).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = _windows(e).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
                End If
            End If
        Next
        ' With no survivors, CloseAll also resets the external fields; it sets the dirty flag, but
        ' the next line clears it again.
        If tempelements.GetUpperBound(0) = -1 Then
            CloseAll()
        Else
            _windows = tempelements
        End If
        _needsCleanup = False
    End Sub
    Public Sub UpdateWindows()
        For e = 0 To _windows.GetUpperBound(0)
            _windows(e).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            ' Entries whose object reports False after its update are marked here, and Cleanup
            ' removes them after the loop.
            If _windows(e).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC = False Then
                Close(_windows(e).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI)
            End If
        Next
        If _needsCleanup Then Cleanup()
    End Sub
    Public Sub Open(ByVal id As Integer)
        ' If the external check with 2760 returns True, no window is opened or called.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2760) Then Exit Sub

        If id = -99 Then Exit Sub
        For b = 0 To _windows.GetUpperBound(0)
            ' An id that is already present is not added twice; its object is called again
            ' instead.
            If _windows(b).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = id Then
                _windows(b).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
                Exit Sub
            End If
        Next

        _needsCleanup = True
        ' Grows the array by one and puts the new entry last; with an empty array the upper bound
        ' goes from -1 to 0.
        ReDim Preserve _windows(_windows.GetUpperBound(0) + 1)
        _windows(_windows.GetUpperBound(0)) = New EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL()
        _windows(_windows.GetUpperBound(0)).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = id
        _windows(_windows.GetUpperBound(0)).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()


    End Sub

End Class

Public Module GuiHelpers


    Public Function MakePoint(ByVal x As Integer, ByVal y As Integer) As Squid.Point
        Dim p As New Squid.Point(x, y)
        Return p
    End Function

    Public Function IsKeyPressed(ByVal key As Squid.Keys) As Boolean
        ' Only the first buffer entry for the key counts, so a later Pressed entry for the same
        ' key is ignored.
        For Each k In Squid.GUI.KeyBuffer
            If k.Key = key Then
                If k.Pressed = True Then Return True Else Return False
            End If
        Next
        Return False
    End Function
    Public Function GetTextWidth(ByVal text As String, ByVal style As Squid.ControlStyle) As Integer
        Dim width As Integer
        Return width
    End Function

    Public Function KeepOnScreen(ByVal offset As Squid.Point, ByVal position As Squid.Point, ByVal size As Squid.Point, ByVal padding As Squid.Point) As Squid.Point
        ' Clamps with position and size passed as the offset and position arguments and a fixed 10
        ' by 10 size; the padding argument is never read.
        Dim newoffset As Squid.Point = KeepOnScreen(position, size, MakePoint(10, 10))
        Dim loc As Squid.Point
        loc.x = offset.x - position.x
        loc.y = offset.y - position.y
        ' The result adds offset minus position to the clamped point.
        Return MakePoint(loc.x + newoffset.x, loc.y + newoffset.y)
    End Function

    Public Function KeepOnScreen(ByVal offset As Squid.Point, ByVal position As Squid.Point, ByVal size As Squid.Point) As Squid.Point
        Dim top As Integer = offset.x
        Dim left As Integer = offset.y

        ' Only the right and bottom edges are clamped. Example: with edge value 800, position.x
        ' 100, size.x 200 and offset.x 600, 700 exceeds 600, so top becomes 800 - 100 - 200 = 500.
        If top + position.x > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB - size.x Then top = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB - position.x - size.x
        If left + position.y > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD - size.y Then left = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD - position.y - size.y

        Return MakePoint(top, left)
    End Function

    Public Function SmallAtlasUV(ByVal x As Integer, ByVal y As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Squid.UVCoords
        ' Divides by 64 as floating point, so pixel 32 maps to 0.5.
        Return New Squid.UVCoords With {.U1 = x / 64, .U2 = x2 / 64, .V1 = y / 64, .V2 = y2 / 64}
    End Function

    Public Function AtlasUV(ByVal x As Integer, ByVal y As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Squid.UVCoords
        ' Pixel coordinates over 256, so x 64 gives U1 0.25.
        Return New Squid.UVCoords With {.U1 = x / 256, .U2 = x2 / 256, .V1 = y / 256, .V2 = y2 / 256}
    End Function

    Public Function AtlasUVFromRect(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Squid.UVCoords
        ' Takes width and height instead of corner coordinates: x 32 with width 64 gives U1 0.125
        ' and U2 0.375.
        Return New Squid.UVCoords With {.U1 = x / 256, .U2 = (x + width) / 256, .V1 = y / 256, .V2 = (y + height) / 256}
    End Function

    Public Structure SkinRegion
        Public Name As String
        Public Location As Squid.Point
        Public Size As Squid.Point
        Public Sub New(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
            Me.Name = name
            Me.Location = MakePoint(x, y)
            Me.Size = MakePoint(width, height)
        End Sub
        Public Function ToUVCoords() As Squid.UVCoords
            ' Converts the stored location and size into corner coordinates for the 256-pixel
            ' atlas.
            Return AtlasUV(Location.x, Location.y, Location.x + Size.x, Location.y + Size.y)
        End Function
    End Structure

End Module
End Namespace
