Imports DataStorage
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

' Object serialisation to XML and binary.
Public Class FilesTests
    <Fact> Public Sub ObjectRoundTripsThroughXml()
        Dim o As New Scenario.OffsetVector With {.X = 1.5F, .Y = -2.0F, .Z = 3.25F}
        Dim back = ObjectSerializer.FromXml(Of Scenario.OffsetVector)(Text.Encoding.UTF8.GetBytes(ObjectSerializer.ToXml(o)))
        Assert.Equal(New Single() {1.5F, -2.0F, 3.25F}, New Single() {back.X, back.Y, back.Z})
    End Sub

    <Fact> Public Sub VectorRoundTripsThroughBinary()
        Dim v As New VectorMath.DVector3(1.0E+20, -3, 0.5)
        Assert.Equal(v, ObjectSerializer.FromBinary(Of VectorMath.DVector3)(ObjectSerializer.ToBinary(v)))
    End Sub

    ' Binary data names the types it holds: only the type asked for and the types its fields hold are made.
    <Fact> Public Sub BinaryOfAnotherTypeIsRefused()
        Dim vs As VectorMath.DVector3() = {New VectorMath.DVector3(1, 2, 3)}
        Assert.Equal(vs, ObjectSerializer.FromBinary(Of VectorMath.DVector3())(ObjectSerializer.ToBinary(vs)))
        Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() ObjectSerializer.FromBinary(Of VectorMath.DVector3)(ObjectSerializer.ToBinary(New Collections.ArrayList())))
    End Sub

    <Fact> Public Sub BrokenXmlThrowsAndMissingFileGivesNothing()
        Assert.Throws(Of System.Xml.XmlException)(Function() ObjectSerializer.FromXml(Of Scenario.OffsetVector)(Text.Encoding.UTF8.GetBytes("<OffsetVector><X>1")))
        Assert.Null(ObjectSerializer.FromXml(Of Scenario.OffsetVector)(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")))
    End Sub

    <Fact> Public Sub SavedXmlFileLoadsBack()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        ObjectSerializer.SaveXml(New Scenario.OffsetVector With {.Z = 7}, "o", folder, ".xml")
        Assert.Equal(7.0F, ObjectSerializer.FromXml(Of Scenario.OffsetVector)(IO.Path.Combine(folder, "o.xml")).Z)
        IO.Directory.Delete(folder, True)
    End Sub
End Class
