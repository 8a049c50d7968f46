' The camera keyframe editor's readable names (CameraAngleFrame), written from its calls. A keyframe is a
' point of the program's camera path (CameraScript, DFBAMF….NLOOED…); its Rotation is where the camera looks
' there: the point of the target path (EHIALE…) at the same rank. The fields are the program's number box.
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

Namespace TriggerComponents
    Public Class PropertyFrame
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
    End Class

    ' A number box with a caption; its text box carries the name the frame's handlers switch on, and its
    ' options (preset values) are listed under it once the category is expanded.
    Public Class PropertyField
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelTextBox
        Public Expanded As Boolean
        Public Sub CreateTextBox(ByVal name As String, ByVal tip As String)
            GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = name
            SetTooltip(name, tip)
        End Sub
        Public Sub ExpandCategory()
            Expanded = True
        End Sub
        Public Sub AddOption(ByVal text As String, ByVal value As String)
            AddItem(text)
        End Sub
        ' Focused while its text is being edited.
        Public Shadows ReadOnly Property IsFocused As Boolean
            Get
                Return IsEditing()
            End Get
        End Property
        Public WriteOnly Property Value As String
            Set(ByVal text As String)
                SetText(text)
            End Set
        End Property
    End Class

    Public Class TimeTrackEntry
        Public cameraAngleX, cameraAngleY, cameraAngleZ As Double
        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            cameraAngleX = x : cameraAngleY = y : cameraAngleZ = z
        End Sub
    End Class

    ' Keyframe index of the camera path.
    Public Class Cinematography
        Private ReadOnly index As Integer
        Public Sub New(ByVal index As Integer)
            Me.index = index
        End Sub
        Public Property Rotation As TimeTrackEntry
            Get
                Dim p As V = TimeTrack.Paths.TargetCurve.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(index).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM
                Return New TimeTrackEntry(p.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, p.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, p.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
            End Get
            Set(ByVal value As TimeTrackEntry)
                TimeTrack.Paths.TargetCurve.AOJCNGNHDPHMFBCBDAIEGMCIBCNMFAEABPAB(index, New V(value.cameraAngleX, value.cameraAngleY, value.cameraAngleZ))
            End Set
        End Property
    End Class

    Public NotInheritable Class TimeTrack
        Friend Shared ReadOnly Property Paths As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.CameraScript
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP
            End Get
        End Property
        ' A keyframe can be edited while the target path has a point at its rank.
        Public Shared Function CheckTimeTrack(ByVal index As Integer) As Boolean
            Dim p = Paths
            Return p IsNot Nothing AndAlso p.TargetCurve IsNot Nothing AndAlso index >= 0 AndAlso index < p.TargetCurve.HMDCGCDBDFGMGMDANEDOBPKBHFODFNIGACID
        End Function
    End Class

    ' The timeline's selection: set once a camera keyframe has been edited.
    Public NotInheritable Class TTRC
        Public Shared CameraSelected As Boolean
    End Class

    Public NotInheritable Class ValueFormat
        Public Shared Function ToDisplay(ByVal value As Double) As String
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(value)
        End Function
    End Class

    Partial Public Class CameraAngleFrame
        Public Sub New()
            AngX = New PropertyField : AngY = New PropertyField : AngZ = New PropertyField
            For i As Integer = 0 To 2
                Dim f = {AngX, AngY, AngZ}(i)
                f.Position = New Squid.Point(0, i * 22)
                f.Size = New Squid.Point(200, 20)
                Controls.Add(f)
            Next
            Size = New Squid.Point(200, 66)
        End Sub

        Private Shared Function Triggers(ByVal index As Integer) As Cinematography
            Return New Cinematography(index)
        End Function

        ' A preset value replaces the axis when chosen (isDef); otherwise the axis keeps its value.
        Private Shared Function CheckCache(ByVal current As Double, ByVal defVal As Double, ByVal isDef As Boolean) As Double
            Return If(isDef, defVal, current)
        End Function

        Private Shared Function ParseDouble(ByVal text As String) As Double
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AMBNNLKJMOPMOOOGALABKCDOODLAGAAPGGEF(text)
        End Function
    End Class
End Namespace
