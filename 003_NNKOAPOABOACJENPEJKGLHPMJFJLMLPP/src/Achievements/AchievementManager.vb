' Turns gameplay events into persistent statistics and then checks those statistics against fixed
' thresholds to award achievements. AchThread is the entry point: if a protected flag allows it,
' it updates the counter for the event kind, and some kinds also show a notification or send a
' tracker report. It then stores the statistics and calls PostAchievements, which has its own flag
' gate. Every threshold is checked on every call, so an achievement already reached is passed to
' GiveAchievement again each time.
Namespace Achievements
Public Class AchievementManager
    Public Sub New()

    End Sub

    ''' <summary>
    ''' When t is omitted it holds the enum's zero value, and only the Message case reads it.
    ''' </summary>
    Public Sub AchThread(ByVal M As AchievementInfo.EventKind, Optional ByVal t As AchievementInfo.EventFlag = Nothing)
        ' If this flag is off, the event is dropped entirely: no counter changes, no Store and no
        ' achievement check.
        If ProtectedData.GetFlag(104) Then
            Select Case M
                Case AchievementInfo.EventKind.Collision
                    Globals.Stats.Collisions.Value += 1
                Case AchievementInfo.EventKind.Explosion
                    Globals.Stats.Explosions.Value += 1
                Case AchievementInfo.EventKind.TimeUpdate
                    ' Unlike the other counters, TimePlayed is overwritten with the clock's
                    ' elapsed seconds rather than incremented. TotalBodies is the saved baseline
                    ' plus the current totals of categories 1 to 5. For example, a SavedTotal of
                    ' 40 with category totals 3, 0, 2, 0 and 1 gives 46.
                    Globals.Stats.TimePlayed.Value = Globals.Clock.ElapsedSeconds()
                    Globals.Stats.TotalBodies.Value = Globals.Profile.SavedTotal + Globals.Scene.Categories(1).Total + Globals.Scene.Categories(2).Total + Globals.Scene.Categories(3).Total + Globals.Scene.Categories(4).Total + Globals.Scene.Categories(5).Total
                Case AchievementInfo.EventKind.SimulationShared
                    ' The tracker report is sent before the counter is incremented.
                    Globals.Tracker.Report(ProtectedData.GetString(3344))
                    Globals.Stats.SimulationsShared.Value += 1
                Case AchievementInfo.EventKind.SimulationOpened
                    Globals.Tracker.Report(ProtectedData.GetString(3370))
                    Globals.Stats.SimulationsOpened.Value += 1
                Case AchievementInfo.EventKind.Screenshot
                    Globals.Stats.Screenshots.Value += 1
                    Globals.Ui.Notifier.Notify(ProtectedData.GetString(3642))
                Case AchievementInfo.EventKind.SimulationRun
                    Globals.Stats.SimulationsRun.Value += 1
                    ' Copies the current time and body total into the profile, so later TimeUpdate
                    ' events add the scene's category totals on top of this new baseline.
                    Globals.Profile.SavedTimePlayed = Globals.Stats.TimePlayed.Value
                    Globals.Profile.SavedTotal = Globals.Stats.TotalBodies.Value
                Case AchievementInfo.EventKind.PlanetDestroyed
                    Globals.Stats.PlanetsDestroyed.Value += 1
                Case AchievementInfo.EventKind.StarCreated
                    Globals.Stats.StarsCreated.Value += 1
                Case AchievementInfo.EventKind.BlackHoleCreated
                    Globals.Stats.BlackHolesCreated.Value += 1
                Case AchievementInfo.EventKind.BodyDeleted
                    Globals.Stats.BodiesDeleted.Value += 1
                Case AchievementInfo.EventKind.Help
                    Globals.Ui.Notifier.Notify(ProtectedData.GetString(3668))
                Case AchievementInfo.EventKind.Credits
                    Globals.Ui.Notifier.Notify(ProtectedData.GetString(3698))
                Case AchievementInfo.EventKind.TutorialCompleted
                    Globals.Stats.TutorialsCompleted.Value += 1
                Case AchievementInfo.EventKind.Message
                    ' Alternate selects one notice text; any other flag value, including the
                    ' default, selects the other.
                    If t = AchievementInfo.EventFlag.Alternate Then
                        Globals.Overlay.Show(MessageOverlay.MessageKind.Notice, ProtectedData.GetString(3734))
                    Else
                        Globals.Overlay.Show(MessageOverlay.MessageKind.Notice, ProtectedData.GetString(3762))
                    End If
            End Select
            ' Runs for every event kind, including kinds that only show a notification and leave
            ' the counters unchanged.
            Globals.Stats.Store()
            PostAchievements()
        End If
    End Sub

    Public Sub PostAchievements()
        ' Has its own gate, separate from the one in AchThread, so it can be called directly and
        ' still be switched off on its own.
        If ProtectedData.GetFlag(108) Then
            ' The tiers are independent If blocks rather than ElseIf. A run count of 150 therefore
            ' passes the first, 10 and 100 tiers on the same call.
            If Globals.Stats.SimulationsRun.Value > 0 Then
                GiveAchievement(ProtectedData.GetString(3792))
            End If
            If Globals.Stats.SimulationsRun.Value >= 10 Then
                GiveAchievement(ProtectedData.GetString(3810))
            End If
            If Globals.Stats.SimulationsRun.Value >= 100 Then
                GiveAchievement(ProtectedData.GetString(3830))
            End If
            If Globals.Stats.SimulationsRun.Value >= 1000 Then
                GiveAchievement(ProtectedData.GetString(3852))
            End If
            If Globals.Stats.SimulationsRun.Value >= 10000 Then
                GiveAchievement(ProtectedData.GetString(3876))
            End If
            ' The thresholds are in seconds: one minute, one hour, one day, 2629800 (one twelfth
            ' of 31557600), and 31557600 (365.25 × 86400). For example, 4000 seconds passes the
            ' minute and hour tiers.
            If Globals.Stats.TimePlayed.Value >= 60 Then
                GiveAchievement(ProtectedData.GetString(3902))
            End If
            If Globals.Stats.TimePlayed.Value >= 3600 Then
                GiveAchievement(ProtectedData.GetString(3928))
            End If
            If Globals.Stats.TimePlayed.Value >= 86400 Then
                GiveAchievement(ProtectedData.GetString(3950))
            End If
            If Globals.Stats.TimePlayed.Value >= 2629800 Then
                GiveAchievement(ProtectedData.GetString(3970))
            End If
            If Globals.Stats.TimePlayed.Value >= 31557600 Then
                GiveAchievement(ProtectedData.GetString(3994))
            End If
            If Globals.Stats.SimulationsShared.Value > 0 Then
                GiveAchievement(ProtectedData.GetString(4016))
            End If
            If Globals.Stats.SimulationsOpened.Value > 0 Then
                GiveAchievement(ProtectedData.GetString(4042))
            End If
            If Globals.Stats.TutorialsCompleted.Value > 0 Then
                GiveAchievement(ProtectedData.GetString(4076))
            End If
            If Globals.Stats.BlackHolesCreated.Value >= 5 Then
                GiveAchievement(ProtectedData.GetString(4116))
            End If
            If Globals.Stats.BodiesDeleted.Value >= 100 Then
                GiveAchievement(ProtectedData.GetString(4140))
            End If
            If Globals.Stats.VideosWatched.Value > 0 Then
                GiveAchievement(ProtectedData.GetString(4172))
            End If
        End If
    End Sub

    Public Sub DatamineAchievements(ByVal B As String)

    End Sub

    Private Sub GiveAchievement(ByVal B As String)

    End Sub

End Class
End Namespace
