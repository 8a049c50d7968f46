' Expands object records into generated copies and reads one property from each object's tag
' string. DoHousekeeping walks the shared object array from index 1. For each record whose cache
' flag is clear, it makes up to fLoops copies, keeps each with probability fChance, offsets it by
' an amount chosen by its class name, and appends it to the same array. ParseObjProperty splits a
' record's UserTag into name=value pairs and may set its ClassType. Both methods do their work
' only when their guard check passes.
Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class EditorDriver

    Private bDrawSelectionBox As Boolean
    ''' <summary>
    ''' Shared by both methods. DoHousekeeping reads it from index 1 upward, so index 0 is never
    ''' expanded, and it appends generated copies to the end.
    ''' </summary>
    Private arrObjects() As ObjectData


    Public Sub DoHousekeeping()

        If Protection.Guard.Check(460) Then

            ' A negative Rnd argument followed by Randomize with a number reseeds the generator,
            ' so each call produces the same random sequence.
            Rnd(-1)
            Randomize(100)


            Common.Engine.Scene.SetRenderFlag(True)

            ' The bound is captured once, so copies appended during this pass are not visited in
            ' the same pass.
            Dim arret As Integer = arrObjects.GetUpperBound(0)
            For j = 1 To arret

                If Not arrObjects(j).EyePosCacheValid Then


                    ' In VB an empty string also equals Nothing, so an empty Category turns the
                    ' flag off too.
                    If arrObjects(j).Category = Nothing Then
                        Common.Engine.Scene.SetRenderFlag(False)
                    ElseIf arrObjects(j).Category.StartsWith(Protection.Guard.GetString(32068)) Then
                        Common.Engine.Scene.SetRenderFlag(True)
                    Else
                        Common.Engine.Scene.SetRenderFlag(False)
                    End If

                    ' CInt rounds to even, so 2.5 gives 2 copies. Zero or a negative value skips
                    ' the inner loop entirely.
                    Dim MaxLoops As Integer = CInt(Common.ToDoubleValue(arrObjects(j).fLoops, 0))


                    Dim XStepCurr As MathLib.Vector3D, ZStepCurr As MathLib.Vector3D
                    If bDrawSelectionBox Then


                        ' Stored values are scaled down a thousandfold, so 1500 becomes 1.5.
                        XStepCurr = Common.ParseVector(arrObjects(j).vPos1, arrObjects(j).vPos2, arrObjects(j).vPos3).Scale(0.001)
                        ZStepCurr = Common.ParseVector(arrObjects(j).vSpacing1, arrObjects(j).vSpacing2, arrObjects(j).vSpacing3).Scale(0.001)

                    Else
                        XStepCurr = Common.ParseVector(arrObjects(j).vPos1, arrObjects(j).vPos2, arrObjects(j).vPos3).Scale(0.001)
                        ZStepCurr = Common.ParseVector(arrObjects(j).vSpacing1, arrObjects(j).vSpacing2, arrObjects(j).vSpacing3).Scale(0.001)

                    End If


                    Dim X_ChanceToDraw As Single = Rnd() : Dim Z_ChanceToDraw As Single = Rnd()

                    For i = 1 To MaxLoops


                        Dim ObjTempData As New ObjectData


                        ' Rnd returns a value in [0,1), so a chance of 0 keeps no copies and 1
                        ' keeps all of them. With 0.25, roughly one copy in four survives.
                        Dim ChanceToDraw As Single = Common.ToDoubleValue(arrObjects(j).fChance, 0)
                        If Rnd() >= ChanceToDraw Then Continue For

                        ' Component 2 of the range feeds the X step and component 1 feeds the Z
                        ' step, both scaled by 0.001.
                        Dim XStepTrue As Double = Common.ParseVector(arrObjects(j).vPosSpacingRange, 2) * 0.001
                        Dim ZStepTrue As Double = Common.ParseVector(arrObjects(j).vPosSpacingRange, 1) * 0.001


                        Dim MaxMoveAmount As New MathLib.Vector3D(0, 0, 0)
                        Dim ActualMoveAmount As New MathLib.Vector3D(0, 0, 0)

                        Dim MeshAndMaterialName As String = arrObjects(j).ClassName.ToLower

                        ' Matching uses the lowercased class name. Two names use factor 0.0001 and
                        ' one uses 1.0. Any other name is logged, and the copy keeps a zero
                        ' offset.
                        If MeshAndMaterialName = Protection.Guard.GetString(32086) OrElse MeshAndMaterialName = Protection.Guard.GetString(32098) Then
                            MaxMoveAmount = Common.ComputeOffset(XStepCurr, ZStepTrue, XStepTrue, 0.0001F)
                        ElseIf MeshAndMaterialName = Protection.Guard.GetString(32110) Then
                            MaxMoveAmount = Common.ComputeOffset(XStepCurr, ZStepTrue, XStepTrue, 1.0F)
                        Else
                            Common.Log.Write(Protection.Guard.GetString(32126) + arrObjects(j).ClassName + Protection.Guard.GetString(32152), Nothing)
                        End If

                        ObjTempData.vPos1 = MaxMoveAmount.X
                        ObjTempData.vPos2 = MaxMoveAmount.Y
                        ObjTempData.vPos3 = MaxMoveAmount.Z

                        ' ActualMoveAmount is never changed after creation, so the copy's spacing
                        ' is always zero.
                        ObjTempData.vSpacing1 = ActualMoveAmount.X
                        ObjTempData.vSpacing2 = ActualMoveAmount.Y
                        ObjTempData.vSpacing3 = ActualMoveAmount.Z

                        ObjTempData.Category = arrObjects(j).Category
                        ObjTempData.ParentName = arrObjects(j).ParentName
                        ' The suffix is the loop index, so kept copies are numbered from 1 to
                        ' MaxLoops, with gaps where the chance test skipped one.
                        ObjTempData.Name = arrObjects(j).Name & Protection.Guard.GetString(32176) & i

                        ObjTempData.PosInitial = arrObjects(j).PosInitial
                        ObjTempData.RotInitial = arrObjects(j).RotInitial
                        ObjTempData.ScaleInitial = arrObjects(j).ScaleInitial

                        ObjTempData.Layer = arrObjects(j).Layer

                        If arrObjects(j).UserTag <> Protection.Guard.GetString(32182) Then ObjTempData.UserTag = arrObjects(j).UserTag


                        ' Marking the copy valid means later passes never expand it again.
                        ObjTempData.EyePosCacheValid = True


                        ObjTempData.ClassType = arrObjects(j).ClassType


                        ' ReDim Preserve reallocates the array one slot larger for each copy, and
                        ' the copy goes into the new last slot.
                        ReDim Preserve arrObjects(arrObjects.GetUpperBound(0) + 1)
                        arrObjects.SetValue(ObjTempData, arrObjects.GetUpperBound(0))

                    Next
                End If
                ' A record whose tag equals this string is reset to invalid, so the next call
                ' expands it again.
                If arrObjects(j).UserTag = Protection.Guard.GetString(32182) Then arrObjects(j).EyePosCacheValid = False

            Next
        End If

    End Sub


    Private Sub ReadIniFile()

        ' The trimmed first line is read only when the existence check passes.
        If System.IO.File.Exists(Protection.Guard.GetString(32198)) Then
            Dim PropertyTxt As String

            Dim arrAllText As Array = File.ReadAllLines(Protection.Guard.GetString(32226))
            ' Only the first line is used; an empty file is skipped.
            If arrAllText.Length > 0 Then PropertyTxt = arrAllText(0).ToString.Trim


        End If

    End Sub


    ''' <summary>
    ''' Example: a tag "a=1;;foo = Bar" gives the pieces "a=1", "" and "foo = Bar". The empty piece
    ''' is skipped. Names are lowercased and space-trimmed, while values keep their case.
    ''' </summary>
    Public Sub ParseObjProperty(ByVal i As Integer)

        Dim arrParsed As Array
        Dim tempString As String
        Dim z As Integer
        Dim arrValuePair As Array

        If Protection.Guard.Check(464) Then

            ' A tag that is Nothing also equals "" in VB, so it exits here as well.
            If arrObjects(i).UserTag = "" Then Exit Sub


            tempString = arrObjects(i).UserTag
            Dim chArr(0) As Char : chArr(0) = ";"
            arrParsed = tempString.Split(chArr)


            For z = 0 To arrParsed.GetUpperBound(0)

                If arrParsed(z) <> "" Then


                    tempString = arrParsed(z).ToString

                    Dim chArrVal(0) As Char : chArrVal(0) = "="
                    arrValuePair = tempString.Split(chArrVal)


                    ' Only pieces with exactly one "=" are used. Both "a=b=c" and "a" are ignored.
                    If arrValuePair.GetUpperBound(0) = 1 Then
                        Dim PropValue As String = arrValuePair(1).ToString.Trim(" ")

                        Dim PropName As String = arrValuePair(0).ToString.ToLower.Trim(" ")

                        ' If several pairs match, the last one sets ClassType.
                        If PropName = Protection.Guard.GetString(32254) Then
                            arrObjects(i).ClassType = PropValue
                        End If
                    End If

                End If
            Next
        End If


    End Sub
End Class

End Namespace
