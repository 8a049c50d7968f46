Imports System.IO
Imports System.Xml.Serialization
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath

' The double vector, through the particle element that saves it as XML.
Public Class VectorTests
    <Fact> Public Sub ParticleXmlKeepsPositionAndVelocityOnce()
        Dim p As New IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ
        p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = New DVector3(1.5, -2, 1.0E+20)
        p.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = New DVector3(0, 4, 0).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim s As New XmlSerializer(GetType(IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ))
        Dim w As New StringWriter
        s.Serialize(w, p)
        Assert.DoesNotContain("<X>", w.ToString())
        Dim back = CType(s.Deserialize(New StringReader(w.ToString())), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ)
        Assert.True(back.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO)
        Assert.Equal(1.0, back.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.Y)
    End Sub
End Class
