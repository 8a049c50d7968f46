' Moves game options between the setup form's input boxes and the shared settings, economy and
' defense objects held in Globals. ApplyOptions and ApplyAll read the form into those objects,
' LoadOptions writes them back into the form, and StoreDefaults copies setup values onto the
' defaults form. Each direction is gated by its own lock check, so a caller cannot assume that a
' call changed anything. Mode boxes hold plain indexes that Select Case tables turn into enum
' values.
Namespace GameSetup
Public Class GameOptions

    Public Sub New()
        StartupCheck.Instance.Run()
    End Sub

    Public Shared Sub ApplyOptions()
        ' Returns before any setting is touched when lock 936 is set, so nothing below is partly
        ' applied.
        If Locks.Current.IsLocked(936) Then
            Exit Sub
        End If

        ' LevelMap turns the box index into a level value, and LoadOptions uses LevelMap.ToIndex
        ' for the reverse trip.
        Globals.Settings.AbilityLevel = LevelMap.FromIndex(Globals.SetupForm.txtAbilityLevel.Value)
        Globals.Settings.BaseLevel = LevelMap.FromIndex(Globals.SetupForm.txtBaseLevel.Value)

        ' Indexes 0 to 4 each pick a mode; any other value matches no Case and leaves the previous
        ' mode in place.
        Select Case Globals.SetupForm.txtPumpJackMode.Value
            Case 0 : Globals.Settings.SetPumpJackMode(GameTypes.PumpJackMode.Aggressive)
            Case 1 : Globals.Settings.SetPumpJackMode(GameTypes.PumpJackMode.Normal)
            Case 2 : Globals.Settings.SetPumpJackMode(GameTypes.PumpJackMode.Passive)
            Case 3 : Globals.Settings.SetPumpJackMode(GameTypes.PumpJackMode.Defensive)
            Case 4 : Globals.Settings.SetPumpJackMode(GameTypes.PumpJackMode.None)
        End Select

        Select Case Globals.SetupForm.txtSiloMode.Value
            Case 0 : Globals.Settings.SiloBehavior = GameTypes.SiloMode.Aggressive
            Case 1 : Globals.Settings.SiloBehavior = GameTypes.SiloMode.Normal
            Case 2 : Globals.Settings.SiloBehavior = GameTypes.SiloMode.Passive
        End Select

        Select Case Globals.SetupForm.txtDebrisType.Value
            Case 0 : Globals.Settings.DebrisKind = GameTypes.DebrisType.Metallic
            Case 1 : Globals.Settings.DebrisKind = GameTypes.DebrisType.Carbonaceous
            Case 2 : Globals.Settings.DebrisKind = GameTypes.DebrisType.Silicaceous
        End Select

        Globals.Settings.SetAsteroidDensity(CSng(Globals.SetupForm.txtAsteroidDensity.Value))
        Globals.Settings.CreditsPerScrap = CSng(Globals.SetupForm.txtCreditsPerScrap.Value)

    End Sub

    Public Shared Sub ApplyAll()
        ' The two settings below are still written when ApplyOptions returned early because lock
        ' 936 was set.
        ApplyOptions()

        Globals.Economy.Greediness = CSng(Globals.SetupForm.txtGreediness.Value)
        Globals.Defense.SetAggressiveness(CSng(Globals.SetupForm.txtSiloAggressiveness.Value))
    End Sub

    Public Shared Sub LoadOptions()

        ' This uses lock 940, which is separate from the lock that ApplyOptions checks.
        If Locks.Current.IsLocked(940) Then
            Exit Sub
        End If

        Globals.SetupForm.txtAbilityLevel.Value = LevelMap.ToIndex(Globals.Settings.AbilityLevel)
        Globals.SetupForm.txtBaseLevel.Value = LevelMap.ToIndex(Globals.Settings.BaseLevel)
        ' CInt puts the enum's underlying integer value into the box.
        Globals.SetupForm.txtPumpJackMode.Value = CInt(Globals.Settings.GetPumpJackMode())
        Globals.SetupForm.txtAsteroidDensity.Value = Globals.Settings.GetAsteroidDensity()
        Globals.SetupForm.txtCreditsPerScrap.Value = Globals.Settings.CreditsPerScrap
        Globals.SetupForm.txtGreediness.Value = Globals.Economy.Greediness
        Globals.SetupForm.txtSiloAggressiveness.Value = Globals.Defense.GetAggressiveness()

        ' A stored greediness of 0 is shown as 1, so the form does not display zero, while
        ' Globals.Economy itself keeps 0.
        If Globals.SetupForm.txtGreediness.Value = 0 Then
            Globals.SetupForm.txtGreediness.Value = 1
        End If
    End Sub

    Public Shared Sub RefreshDefaults()
        ' Only the seed and the player count are refreshed here, and no lock is checked.
        Globals.DefaultsForm.txtSeed.Value = Session.GetSeed()
        Globals.DefaultsForm.txtPlayerCount.Value = Globals.GetPlayerCount()
    End Sub

    Public Shared Sub StoreDefaults()
        ' Unlike the other methods, this copies only when lock 944 is set; otherwise the defaults
        ' form is left untouched.
        If Locks.Current.IsLocked(944) Then

            Globals.DefaultsForm.txtAliensPerHomeworld.Value = Globals.SetupForm.txtAliensPerHomeworld.Value
            Globals.DefaultsForm.txtAliensPerOceanworld.Value = Globals.SetupForm.txtAliensPerOceanworld.Value
            Globals.DefaultsForm.txtCommonLifeFrequency.Value = Globals.SetupForm.txtCommonLifeFrequency.Value
            Globals.DefaultsForm.txtRareLifeFrequency.Value = Globals.SetupForm.txtRareLifeFrequency.Value

            ' Population maxima only rise: a setup value of 50 over a default of 30 gives 50,
            ' while a setup value of 20 leaves 30.
            If Globals.SetupForm.txtMaxCommonPopulation.Value > Globals.DefaultsForm.txtMaxCommonPopulation.Value Then
                Globals.DefaultsForm.txtMaxCommonPopulation.Value = Globals.SetupForm.txtMaxCommonPopulation.Value
            End If
            If Globals.SetupForm.txtMaxRarePopulation.Value > Globals.DefaultsForm.txtMaxRarePopulation.Value Then
                Globals.DefaultsForm.txtMaxRarePopulation.Value = Globals.SetupForm.txtMaxRarePopulation.Value
            End If

            Globals.DefaultsForm.txtDebrisDistribution.Value = Globals.SetupForm.txtDebrisDistribution.Value
            Globals.DefaultsForm.txtDebrisTypeDistribution.Value = Globals.SetupForm.txtDebrisTypeDistribution.Value
            Globals.DefaultsForm.txtScrapSalvage.Value = Globals.SetupForm.txtScrapSalvage.Value
            Globals.DefaultsForm.txtEncounterDifficulty.Value = Globals.SetupForm.txtEncounterDifficulty.Value
            Globals.DefaultsForm.txtStartingCredits.Value = Globals.SetupForm.txtStartingCredits.Value
            Globals.DefaultsForm.txtStartingScrap.Value = Globals.SetupForm.txtStartingScrap.Value
            Globals.DefaultsForm.txtTicketCount.Value = Globals.SetupForm.txtTicketCount.Value

        End If
    End Sub

End Class
End Namespace
