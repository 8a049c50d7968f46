' Applies per-body display settings read from texture tags on each body's material, and finds and
' counts bodies by name. UpdateBodyOrbit goes through bodies 1 to Globals.BodyTotal and maps each
' to a material through GetMaterialIndex. It then sends rotation, orbit offsets, effects, alpha
' and sphere style to the meshes, the renderer and the effect engine. GetBodyIndexFromName
' searches loadedBodies, and BodyCount uses it after calling SetBody whenever loadedSystem differs
' from the current system name.
Imports System.IO
Imports Microsoft.Win32
Imports TVEngine
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports MTV3D65
Imports MenuStrip = Squid.MenuStrip
Imports ToolStripMenuItem = Squid.MenuItem
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports System.Math


Namespace UniverseSandbox
Partial Public Class SandBox
    ''' <summary>
    ''' GetBodyIndexFromName searches from index 1, so slot 0 is never matched.
    ''' </summary>
    Private loadedBodies As BodyCatalog.BodyRecord()
    ''' <summary>
    ''' BodyCount compares this with systemInfo.Name to decide whether SetBody must be called.
    ''' </summary>
    Private loadedSystem As String
    Private systemInfo As SandBox.SystemInfo
    Private bodyMaterials As SandBox.BodyMaterial()
    Private _primaryState As ISimulation.BodyState
    Private _secondaryState As ISimulation.BodyState

    Public Sub UpdateBodyOrbit()
        For i = 1 To Globals.BodyTotal()
            Dim x As Integer = GetMaterialIndex(i)

            ' Rotation and orbit offsets are applied only for materials with a texture, but the
            ' effect, alpha and style tags below are read for every body.
            If bodyMaterials(x).Texture <> "" Then
                Dim rotx As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "omat_rotx", 0)
                Dim rotz As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "omat_rotz", 1)
                Dim roty As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "omat_roty", 2)
                ' Any rotation tag resets the mesh to zero first, so the rotations below replace
                ' an earlier orientation instead of adding to it.
                If rotx & rotz & roty <> "" Then Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).SetRotation(0, 0, 0)
                If rotx.ToLower() = "random" Then
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateX(CSng(Globals.RandomBetween(0, 360)))
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateY(CSng(Globals.RandomBetween(0, 360)))
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateZ(CSng(Globals.RandomBetween(0, 360)))
                ElseIf rotx.ToLower() = "random90" Then
                    ' Picks a right-angle multiple per axis; for example, RandomBetween giving 2
                    ' turns that axis by 180 degrees.
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateX(CSng(90 * CInt(Globals.RandomBetween(0, 3))))
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateY(CSng(90 * CInt(Globals.RandomBetween(0, 3))))
                    Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateZ(CSng(90 * CInt(Globals.RandomBetween(0, 3))))
                Else
                    ' Numeric tags are applied in X, Z, Y order, and CSng throws if a tag holds
                    ' text that is not a number.
                    If rotx <> "" Then Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateX(CSng(rotx))
                    If rotz <> "" Then Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateZ(CSng(rotz))
                    If roty <> "" Then Globals.Meshes(Globals.BodyObjects(i).GetMeshIndex()).RotateY(CSng(roty))
                End If

                Dim rotoffsets As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "omat_rotoffset", 0).ToLower
                Dim xx As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "offsetx", 0)

                Dim yy As String = ""
                Dim zz As String = ""
                Dim ii As Integer
                ' Finds the first slot from 1 to 5 whose orbit_offsety and orbit_offsetx tags are
                ' both set; for example, if only slot 3 has both, ii stops at 3.
                For ii = 1 To 5
                    yy = ""
                    zz = ""
                    yy = Globals.ReadTextureTag(bodyMaterials(x).Texture, "orbit_offsety" & ii, 0)
                    zz = Globals.ReadTextureTag(bodyMaterials(x).Texture, "orbit_offsetx" & ii, 1)
                    If yy <> "" And zz <> "" Then
                        Exit For
                    End If
                Next


                ' When no slot qualifies, the For loop ends with ii at 6, so no offsets are sent.
                If ii < 6 And ii >= 1 Then
                    Globals.Renderer.SetBodyOrbitOffsets(ii, i, yy, zz)
                End If
            End If

            Dim orbitEffect As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, ResourceText.Table.GetText(29100), 0)
            If orbitEffect <> "" Then
                Dim fx As BodyEffects = Globals.Engine.Effects.Create()
                fx.SetEffect(i, orbitEffect, 3, 5)
            End If

            Dim object_alpha As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "object_alpha", -1)
            If object_alpha <> "" Then
                Dim alp As BodyEffects = Globals.Engine.Effects.Create()
                alp.SetAlpha(i, object_alpha)
            End If

            Dim objstyle As String = Globals.ReadTextureTag(bodyMaterials(x).Texture, "omat_style", 0)
            If objstyle.ToLower() = "sphere" Then
                Globals.Renderer.SetSphereStyle(i)
            End If
        Next
    End Sub

    Public Function GetBodyIndexFromName(a As String) As Integer
        ' -99 marks both Nothing and no match; the comparison is exact and case-sensitive, and the
        ' first match wins when names repeat.
        If a Is Nothing Then Return -99

        For i = 1 To loadedBodies.GetUpperBound(0)
            If loadedBodies(i).Name = a Then Return i
        Next

        Return -99
    End Function

    Public ReadOnly Property PrimaryState As ISimulation.BodyState
        Get
            Return _primaryState
        End Get
    End Property

    Public ReadOnly Property SecondaryState As ISimulation.BodyState
        Get
            Return _secondaryState
        End Get
    End Property

    Public Function BodyCount() As Integer
        Dim c As Integer
        Dim t As Integer
        ' Overwrites the system name on every call, so the check below always compares against
        ' this fixed text table entry.
        systemInfo.Name = ResourceText.Table.GetText(29182)


        For i = 1 To Globals.SystemEntries.GetUpperBound(0)
            ' Only entries whose Kind is exactly "csv" or "model" are counted, since the
            ' comparison is case-sensitive.
            If Globals.SystemEntries(i).Kind = "csv" Or Globals.SystemEntries(i).Kind = "model" Then

                ' The check runs for each entry, so SetBody is called before the first lookup
                ' whenever loadedSystem does not match.
                If loadedSystem <> systemInfo.Name Then
                    SetBody(systemInfo.Name)
                End If
                t = GetBodyIndexFromName(Globals.SystemEntries(i).Name)

                ' Entries with no matching body are skipped; for example, three model entries with
                ' one unknown name give a count of 2.
                If t <> -99 Then c += 1
            End If
        Next

        Globals.Logger.WriteLine("Number of Bodies in Current System: " & c, False)


        Return c
    End Function

End Class
End Namespace
