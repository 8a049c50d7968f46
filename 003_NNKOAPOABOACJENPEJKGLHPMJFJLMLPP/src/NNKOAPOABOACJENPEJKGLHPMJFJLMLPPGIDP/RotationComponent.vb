' Shows and edits the rotation speed and direction of one entry in AllSystems.Systems, chosen by
' PlanetIndex. Setting PlanetIndex or calling UpdateValues runs CheckPlanet, whose flag
' m_loadingControls gates the text and button handlers, so they write nothing while the index is
' absent from AllSystems.Universe. Edits flow from the controls into Systems(m_planetIndex), and
' UpdateValues pushes the stored speed back into RotX. Init fills in RotX's title, units and
' buttons and the TidalLock label.
Option Explicit On
Option Strict On

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class RotationComponent
        Inherits PlanetFormComponent

        Public WithEvents RotX As ValueEditor

        Public WithEvents RotY As ValueEditor

        Public WithEvents RotZ As ValueEditor

        Public WithEvents TidalLock As CheckLabel

        ''' <summary>
        ''' Index into AllSystems.Systems, read by every handler; CheckPlanet validates it against
        ''' Universe.
        ''' </summary>
        Private m_planetIndex As Integer
        ''' <summary>
        ''' True only when Universe contains m_planetIndex, as set by CheckPlanet; it marks the
        ''' entry as valid for editing.
        ''' </summary>
        Private m_loadingControls As Boolean
        ''' <summary>
        ''' Set by numValueChanged so the next UpdateValues rewrites RotX even while it has focus,
        ''' then cleared there.
        ''' </summary>
        Private m_updatingControls As Boolean

        Public Sub Init()
            ' When IsHidden reports true, the controls get no title, units, buttons or tooltip.
            If AllLanguages.Current.IsHidden(3516) Then
            Else
                RotX.SetTitle(AllLanguages.Current.GetString(196470))
                RotX.SetUnits(AllLanguages.Current.GetString(196484), "")
                RotX.ClearButtons()
                RotX.AddButton(AllLanguages.Current.GetString(196528), AllLanguages.Current.GetString(196538), AllLanguages.Current.GetString(196556))
                RotX.AddButton(AllLanguages.Current.GetString(196576), AllLanguages.Current.GetString(196582), AllLanguages.Current.GetString(196588))
                RotX.AddButton(AllLanguages.Current.GetString(196594), AllLanguages.Current.GetString(196608), AllLanguages.Current.GetString(196622))
                TidalLock.Text = AllLanguages.Current.GetString(196636)
                AllSystems.MainForm.Tooltips.SetTooltip(TidalLock, AllLanguages.Current.GetString(196662), AllLanguages.Current.GetString(196686))
            End If
        End Sub

        Private Sub numValueChanged(ByVal sender As Object, ByVal oldValue As Double, ByVal isEmpty As Boolean)

            If AllLanguages.Current.IsHidden(3520) Then
            Else
                If Me.m_loadingControls Then
                    AllSystems.MainForm.MarkChanged(True)

                    Dim oCtrl As Squid.TextBox = DirectCast(sender, Squid.TextBox)
                    Me.m_updatingControls = True

                    Select Case oCtrl.Name
                        Case AllLanguages.Current.GetString(197174)
                            ' UpdateValueFromComponent gets the current speed with the editor's
                            ' old value and empty flag to produce the new speed.
                            AllSystems.Systems(m_planetIndex).RotationSpeed = AllSystems.UpdateValueFromComponent(AllSystems.Systems(m_planetIndex).RotationSpeed, oldValue, isEmpty)
                        Case AllLanguages.Current.GetString(197186)
                        Case AllLanguages.Current.GetString(197198)
                    End Select

                End If

            End If
        End Sub

        Private Sub keyValueChanged(ByVal sender As Object)
            If Me.m_loadingControls Then

                Dim oCtrl As Squid.TextBox = DirectCast(sender, Squid.TextBox)

                Select Case oCtrl.Name
                    Case AllLanguages.Current.GetString(197210)
                        ' Stores the text converted by CDoubleInvariant directly, without going
                        ' through UpdateValueFromComponent.
                        AllSystems.Systems(m_planetIndex).RotationSpeed = AllSystems.CDoubleInvariant(oCtrl.Text)
                End Select
            End If
        End Sub

        Public Property PlanetIndex As Integer
            Get
                Return m_planetIndex
            End Get
            Set(ByVal value As Integer)
                m_planetIndex = value
                ' Revalidates the new index at once, so handlers stop or resume writing
                ' immediately.
                RefreshPlanet()
            End Set
        End Property

        Private Sub RefreshPlanet()
            CheckPlanet()
        End Sub

        Private Sub CheckPlanet()
            If AllSystems.Universe.Contains(m_planetIndex) Then
                m_loadingControls = True
            Else
                m_loadingControls = False
            End If
        End Sub

        Public Overrides Sub UpdateValues()
            CheckPlanet()
            If m_loadingControls Then
                ' Leaves RotX alone while the user is typing in it, unless the change came from
                ' numValueChanged; Or evaluates both sides, so HasFocus is always called.
                If Not RotX.HasFocus() Or m_updatingControls Then
                    ' A missing speed is shown as 0.0 through ValueOrDefault.
                    RotX.SetValue(AllSystems.ValueOrDefault(AllSystems.Systems(m_planetIndex).RotationSpeed, 0.0))
                End If
                m_updatingControls = False
            End If
        End Sub

        Private Sub RotX_ButtonClicked(ByVal e As ValueEditorButtonEventArgs) Handles RotX.ButtonClicked
            If Me.m_loadingControls AndAlso e.ButtonName = AllLanguages.Current.GetString(197222) Then
                ' Negation flips the sign on each click, e.g. 1 becomes -1 and then 1 again; the
                ' speed itself is untouched.
                AllSystems.Systems(m_planetIndex).RotationDirection *= -1
            End If
        End Sub

        Private Sub TidalLock_Click(ByVal sender As Squid.Control) Handles TidalLock.OnMouseClick
            ' Checks Universe directly rather than m_loadingControls, and also requires the parent
            ' entry before asking for a lock.
            If AllSystems.Universe.Contains(m_planetIndex) AndAlso AllSystems.Universe.Contains(AllSystems.Systems(m_planetIndex).ParentIndex) Then
                Dim lockInfo As AllSystems.TidalLockInfo = AllSystems.Universe.GetTidalLock(m_planetIndex, AllSystems.Systems(m_planetIndex).ParentIndex)
                ' A lock speed of zero or less leaves the current RotationSpeed unchanged.
                If lockInfo.RotationSpeed > 0 Then
                    AllSystems.Systems(m_planetIndex).RotationSpeed = lockInfo.RotationSpeed
                End If
            End If
        End Sub
    End Class
End Namespace
