' Holds resource entries, per-draw render records, and a stepper that moves a point toward a
' moving target. ResourceEntry wraps a name, a payload, a kind and an optional path, and turns the
' payload into text when asked. RenderEntry is a plain bag of public fields whose constructor only
' resets its indices and counters. OrbitSimulator keeps Position and _velocity, and advances them
' on each Update call. Each step is either a single inverse-square Euler step or a four-stage
' weighted step that stores its intermediates in the body record at _bodyIndex. Update() with no
' argument must derive TimeStep before it steps.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    ''' <summary>
    ''' Only the constructors assign the fields, and the properties are read-only, so an entry does
    ''' not change after construction.
    ''' </summary>
    Public Class ResourceEntry
        ' Properties
        Public ReadOnly Property Name() As String
            Get
                Return Me._name
            End Get
        End Property
        Private _name As String
        Private _data As Object
        Public ReadOnly Property Data() As Object
            Get
                Return Me._data
            End Get
        End Property
        Public ReadOnly Property Text() As String
            Get
                ' A Stream entry with a Stream payload reads everything from the stream's current
                ' position. The reader is never disposed, so the stream stays open, and a second
                ' read returns only what is left. Any other payload falls back to a String cast,
                ' which throws InvalidCastException for non-strings and yields Nothing for a
                ' Nothing payload.
                Dim txt As String = String.Empty
                Select Case Me._type
                    Case EntryType.Stream
                        Dim s As System.IO.Stream = TryCast(Me._data, System.IO.Stream)
                        If s IsNot Nothing Then
                            Dim reader As New System.IO.StreamReader(s)
                            txt = reader.ReadToEnd
                        Else
                            txt = DirectCast(Me._data, String)
                        End If
                    Case EntryType.Text
                        txt = DirectCast(Me._data, String)
                    ' This is reached only when _type holds a value outside the two named members,
                    ' and a Nothing payload here throws NullReferenceException.
                    Case Else
                        txt = Me._data.ToString
                End Select
                Return txt
            End Get
        End Property
        Public ReadOnly Property [Type]() As EntryType
            Get
                Return Me._type
            End Get
        End Property
        Private _type As EntryType
        Private _path As String
        Public ReadOnly Property Path() As String
            Get
                Return Me._path
            End Get
        End Property
        ''' <summary>
        ''' Strips the directory part of the path, for example "data\a.txt" gives "a.txt", and an
        ''' empty path gives an empty string.
        ''' </summary>
        Public Function FileName() As String
            Return System.IO.Path.GetFileName(Me._path)
        End Function


        ' Constructor
        Public Sub New(ByVal itemName As String, ByVal itemData As Object)
            ' Defaults are assigned first and then overwritten, so this two-argument form leaves
            ' the kind as Text and the path empty. Text then treats the payload as a String.
            Me._name = String.Empty
            Me._data = Nothing
            Me._type = EntryType.Text
            Me._path = String.Empty
            Me._name = itemName
            Me._data = itemData
        End Sub
        Public Sub New(ByVal itemName As String, ByVal itemData As Object, ByVal itemType As EntryType, ByVal filePath As String)
            ' This form sets all four fields, and only a Stream kind makes Text try to read the
            ' payload as a stream.
            Me._name = String.Empty
            Me._data = Nothing
            Me._type = EntryType.Text
            Me._path = String.Empty
            Me._name = itemName
            Me._data = itemData
            Me._type = itemType
            Me._path = filePath
        End Sub



        ' Nested Types
        Public Enum EntryType
            ' Fields
            Stream = 0
            Text = 1
        End Enum
    End Class

    ''' <summary>
    ''' Carries the data for one draw, and none of its fields are checked or derived inside this
    ''' class.
    ''' </summary>
    Public Class RenderEntry
        ' Fields
        Public Source As PDHFDMNLOAMMJANNMCNCHEDMFKJLHJJBAHAE
        Public Id As Integer
        Public Indices() As Integer
        Public Transform As TV_3DMATRIX
        Public StartIndex As Integer
        Public Count As Integer
        Public Target As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        ' Constructors
        Public Sub New()
            ' Indices starts as Nothing and both counters as zero, so a caller must fill them
            ' before the entry describes any range.
            Me.Indices = Nothing
            Me.StartIndex = 0
            Me.Count = 0
        End Sub

    End Class


    ''' <summary>
    ''' All state lives in the fields, and each Update call moves Position, _velocity and
    ''' _targetPosition forward by one step.
    ''' </summary>
    Public Class OrbitSimulator

        ' Fields
        Private _targetMass As Double
        Public TimeStep As Double
        Public Position As VectorMath.DVector3
        Public PreviousPosition As VectorMath.DVector3
        Private _velocity As VectorMath.DVector3
        Private _targetVelocity As VectorMath.DVector3
        Private _targetPosition As VectorMath.DVector3
        Private _bodyIndex As Integer

        ' Methods
        Public Sub ComputeTimeStep()
            ' TimeStep = tan(HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(7)) times the
            ' Position/_targetPosition measure, divided by EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI of
            ' _velocity. The step therefore grows with that measure and shrinks as the velocity
            ' value rises. A zero divisor gives Infinity or NaN rather than an exception, and
            ' Update then uses that value.
            Dim z As Double
            Dim RAD As Single
            RAD = 7.0!
            z = Math.Tan(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(RAD)) * VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(Me.Position, Me._targetPosition)
            Me.TimeStep = (z / Me._velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        End Sub

        Public Sub Update()
            ' TimeStep is recomputed from the current state before stepping, so each automatic
            ' step size matches where the point is now.
            Me.ComputeTimeStep()
            Me.Update(Me.TimeStep)
        End Sub
        Public Sub Update(ByVal LolDT As Double)
            ' When this check is False the call does nothing at all, and even PreviousPosition
            ' keeps its old value.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1540) Then
                Dim i As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(Me.Position, Me._targetPosition)
                ' PreviousPosition is saved before either branch moves Position, so afterwards it
                ' holds the state from before this step.
                Me.PreviousPosition = Me.Position
                ' This flag picks the branch: the simple step when it is False, the four-stage
                ' step stored in the body record when it is True.
                If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM Then
                    Dim k As Double
                    ' k = constant × _targetMass / i². For example, with _targetMass 8 and i 2, k
                    ' is the constant times 2. The next line scales (target − Position) by k/i.
                    k = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (Me._targetMass / (i * i))
                    Dim jvel As VectorMath.DVector3 = ((k * (Me._targetPosition - _
                        Me.Position)) / i)
                    ' Velocity is updated before Position, so the position move already uses the
                    ' new velocity.
                    Me._velocity = (Me._velocity + _
                        jvel.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(LolDT))
                    Me.Position = (Me.Position + _
                        Me._velocity.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(LolDT))
                    ' The target moves linearly by its own velocity after the point moves, so the
                    ' next call measures i against the moved target.
                    Me._targetPosition = (Me._targetPosition + _
                        Me._targetVelocity.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(LolDT))
                Else
                    ' The two fields that receive the final increments are cleared before the
                    ' stages run.
                    Dim F As Body
                    F = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex)
                    Dim jv As New VectorMath.DVector3(0.0, 0.0, 0.0)
                    F.PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA = jv
                    F = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex)
                    jv = New VectorMath.DVector3(0.0, 0.0, 0.0)
                    F.BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG = jv
                    ' The body's state fields are seeded with the current Position and _velocity
                    ' before the first stage.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD = Me.Position
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FBFFFLDNGPDOFFFPGBJCDCOHCJPGAJLNEOOF = Me._velocity
                    ' The first stage runs at time offset zero. Its two components are copied into
                    ' the body's state fields before the next stage is computed.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KEOCOFNBEPHEMLIHJOIFOHHGGGOLBILAPOEL = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(Me._bodyIndex, Me.Position, Me._velocity, 0.0)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD = _
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KEOCOFNBEPHEMLIHJOIFOHHGGGOLBILAPOEL.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FBFFFLDNGPDOFFFPGBJCDCOHCJPGAJLNEOOF = _
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KEOCOFNBEPHEMLIHJOIFOHHGGGOLBILAPOEL.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF
                    ' The second and third stages use half the step and the fourth uses the full
                    ' step. Each stage receives Me.Position and Me._velocity, which stay unchanged
                    ' until the end.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).GIAJLOLGAJJJGNOPFMDEFIDEGPPGHAAFKNBO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(Me._bodyIndex, Me.Position, Me._velocity, (LolDT * 0.5))
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).GIAJLOLGAJJJGNOPFMDEFIDEGPPGHAAFKNBO.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FBFFFLDNGPDOFFFPGBJCDCOHCJPGAJLNEOOF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).GIAJLOLGAJJJGNOPFMDEFIDEGPPGHAAFKNBO.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).AHJGOJBAFHMPHMADNFEGENONBHFEDFIIJMCN = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(Me._bodyIndex, Me.Position, Me._velocity, (LolDT * 0.5))
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).AHJGOJBAFHMPHMADNFEGENONBHFEDFIIJMCN.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FBFFFLDNGPDOFFFPGBJCDCOHCJPGAJLNEOOF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).AHJGOJBAFHMPHMADNFEGENONBHFEDFIIJMCN.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FPJOKDCHEOLOEJOANDIECKBGDKCJPNNMALLE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(Me._bodyIndex, Me.Position, Me._velocity, LolDT)
                    ' The four stages are combined with weights 1/6, 2/6, 2/6 and 1/6, then
                    ' multiplied by the step. For example, stage components 1, 2, 3 and 4 give (1
                    ' + 2×(2+3) + 4)/6 = 2.5 times LolDT.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA = ((0.16666666666666666 * (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KEOCOFNBEPHEMLIHJOIFOHHGGGOLBILAPOEL.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK + (2.0 * _
                                (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).GIAJLOLGAJJJGNOPFMDEFIDEGPPGHAAFKNBO.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).AHJGOJBAFHMPHMADNFEGENONBHFEDFIIJMCN.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK)) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FPJOKDCHEOLOEJOANDIECKBGDKCJPNNMALLE.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK)) * LolDT)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG = ((0.16666666666666666 * (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).KEOCOFNBEPHEMLIHJOIFOHHGGGOLBILAPOEL.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF + (2.0 * _
                                (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).GIAJLOLGAJJJGNOPFMDEFIDEGPPGHAAFKNBO.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).AHJGOJBAFHMPHMADNFEGENONBHFEDFIIJMCN.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF)) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).FPJOKDCHEOLOEJOANDIECKBGDKCJPNNMALLE.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF)) * LolDT)
                    ' The weighted increments are applied only after all four stages are done, so
                    ' no stage saw a partly advanced state.
                    Me._velocity = (Me._velocity + _
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG)
                    Me.Position = (Me.Position + _
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me._bodyIndex).PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA)
                    ' The target advances the same way as in the other branch, so both branches
                    ' leave it equally far along.
                    Me._targetPosition = (Me._targetPosition + _
                        Me._targetVelocity.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(LolDT))
                End If
            End If
        End Sub

    End Class
End Namespace
