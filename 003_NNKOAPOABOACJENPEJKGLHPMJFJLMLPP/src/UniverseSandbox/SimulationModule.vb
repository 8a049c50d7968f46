Imports MTV3D65

Namespace UniverseSandbox
Partial Public Module SimulationModule

    ''' <summary>
    ''' Unless the lookup check is true, clears bodies and HUD, releases views, destroys all engine
    ''' actors, landscapes, meshes, minimeshes and particle systems, then deletes textures,
    ''' materials, lights and effects, and finally releases and drops prm, logging between stages.
    ''' </summary>
    Sub UnloadScene()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(220) Then Exit Sub
        Try
            Globals.Bodies.Clear()
            Globals.AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15472), False)
            ReleaseViews()
            Cursor.Current = Cursors.Default
            Globals.Hud.Clear()
            Globals.Engine.DestroyAllActors()
            Globals.Engine.DestroyAllLandscapes()
            Globals.Engine.DestroyAllMeshes()
            Globals.Engine.DestroyAllMinimeshes()
            Globals.Engine.DestroyAllParticleSystems()
            Globals.AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15520), False)
            Globals.TextureFactory.DeleteAllTextures()
            Globals.Materials.Clear()
            Globals.LightEngine.DeleteAllLights()
            Globals.AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15588), False)
            Globals.Effects.UnloadScene()
            Globals.AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15642), False)
            ' ReleaseAll has its own catch, so a failure there is logged and prm is still cleared
            ' and the last log line written.
            Try
                Globals.prm.ReleaseAll()
            Catch ex As Exception
                Globals.AppLog.WriteError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15694), ex)
            End Try
            Try
                Globals.prm = Nothing
            Catch ex As Exception
                Globals.AppLog.WriteError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15724), ex)
            End Try
            Globals.AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15748), False)
        Catch ex As Exception
            Globals.AppLog.WriteError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(15790), ex)
        End Try
    End Sub

End Module
End Namespace
