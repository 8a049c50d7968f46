Imports System.Runtime.CompilerServices

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class GImaginaryObject
    Inherits GSpaceObject
#Region "Variables"
    ''' <summary>
    ''' In this class every setting field is written only by calling SetValue on it, so each field
    ''' must already hold an object before either method below runs, or that call fails with a null
    ''' reference.
    ''' </summary>
    Public TextValue1 As StringSetting
    Public TextValue2 As StringSetting
    Public TextValue3 As StringSetting
    Public IntegerValue1 As IntegerSetting
    Public IntegerValue2 As IntegerSetting
    Public IntegerValue3 As IntegerSetting
    Public IntegerValue4 As IntegerSetting
    Public IntegerValue5 As IntegerSetting
    Public DoubleValue1 As DoubleSetting
    Public IntegerValue6 As IntegerSetting
    Public IntegerValue7 As IntegerSetting
    Public DoubleValue2 As DoubleSetting
    Public IntegerValue8 As IntegerSetting
    Public TextValue4 As StringSetting
    Public IntegerValue9 As IntegerSetting
    Public IntegerValue10 As IntegerSetting
    Public IntegerValue11 As IntegerSetting
    Public TextValue5 As StringSetting
    Public IntegerValue12 As IntegerSetting
    Public Flags As IntegerSetting
    Public GLOBALVISIBLE As BooleanSetting
    Public NODIVIDE As DoubleSetting
    Public Scale As DoubleSetting
    Public Rotation As DoubleSetting
    Public Title As StringSetting
    Public Description As StringSetting
    Public Group As IntegerSetting
    Public Layer As IntegerSetting
    Public OFFSET As DoubleSetting
    Public TextValue6 As StringSetting
    Public BooleanValue1 As BooleanSetting
    Public BooleanValue2 As BooleanSetting
    Public TextValue7 As StringSetting
    Public ADJUSTSIZE As BooleanSetting
    Public BooleanValue3 As BooleanSetting
    Public DoubleValue3 As DoubleSetting
#End Region

#Region "Initialization"
    ''' <summary>
    ''' Puts seven settings back to fixed values: title and description come from the string table
    ''' by number, scale becomes 1.5, and flags, rotation, group and layer become zero; every other
    ''' setting keeps whatever value it had.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub SetupDefaultVariables()
        Title.SetValue(StringTable.Instance.GetString(88486))
        Description.SetValue(StringTable.Instance.GetString(88504))
        Scale.SetValue(1.5)
        Flags.SetValue(0)
        Rotation.SetValue(0R)
        Group.SetValue(0)
        Layer.SetValue(0)
    End Sub
#End Region

#Region "Methods"
#Region "Physics"
    ''' <summary>
    ''' Renderer itself is used without a check, so it must be set before this runs; only its
    ''' Visuals may be absent.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub CreateBackupParticles()
        ' Runs the common reset first, so title, scale, flags, rotation, group and layer are back
        ' at their defaults; the four settings after it are never touched by that reset.
        SetupDefaultVariables()
        ' Every value set here is a constant, so calling the method twice leaves the same settings
        ' as calling it once.
        OFFSET.SetValue(0.35R)
        NODIVIDE.SetValue(1.0R)
        GLOBALVISIBLE.SetValue(False)
        ADJUSTSIZE.SetValue(False)
        ' With no visuals attached, the collision bypass is skipped, while the settings above
        ' still take effect.
        If Renderer.Visuals IsNot Nothing Then
            ' True is passed on each call, and nothing in this class ever passes False back.
            Renderer.Visuals.BypassCollision(True)
        End If
    End Sub
#End Region

#End Region
End Class
End Namespace
