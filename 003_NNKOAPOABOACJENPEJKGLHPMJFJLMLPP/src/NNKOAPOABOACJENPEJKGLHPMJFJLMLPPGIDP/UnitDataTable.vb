' Reads a comma-separated unit file into a two-dimensional string table and writes every row out
' as one XML document. LoadDataFile must run first: it skips lines that begin with a marker text,
' takes the next line as field names and the one after it as labels, then copies each remaining
' line into UnitData. CreateXMLDataDoc passes each row to CreateCurrentUnitXMLElement, which looks
' up columns by name through GetFieldValue. DumpCurrentUnitDataFields chooses a file name, saves
' the document in the data folder and reports success or failure.
Imports System.Xml

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class UnitDataTable

#Region " Storage "
    Private UnitRecords() As UnitRecord
    ''' <summary>
    ''' Rows hold the data lines that follow the label line, in file order, and columns follow the
    ''' order of FieldNames.
    ''' </summary>
    Private UnitData(,) As String
    Private FieldNames() As String
    Private FieldLabels() As String
#End Region

#Region " Method:  New - Constructor "
    Public Sub New()
        Startup.Runtime.Initialize()
    End Sub
#End Region

#Region " Method #2:  LoadDataFile - load file data and parse "
    Public Sub LoadDataFile(fileName As String)

        ' A missing file only shows a message, so any table loaded earlier stays as it was.
        If Storage.FileExists(fileName) = False Then
            Main.Messages.Show("ModFile could not be found:" & fileName, True)
            Exit Sub
        End If

        Dim UnitFile() As String = IO.File.ReadAllLines(fileName)    ' load entire unit file into memory

        Dim UnitRow As Integer = 0  '  first data row
        For UnitRow = 0 To UnitFile.GetUpperBound(0)
            ' Leading lines that start with the marker text are skipped. The first other line
            ' supplies the field names and the line after it supplies the labels.
            If UnitFile(UnitRow).StartsWith(TextStore.Table.GetText(28014)) Then Continue For
            Me.FieldNames = UnitFile(UnitRow).Split(",")
            UnitRow += 1
            Me.FieldLabels = UnitFile(UnitRow).Split(",")
            Exit For
        Next

        ReDim UnitData(UnitFile.GetUpperBound(0) - UnitRow - 1, Me.FieldNames.GetUpperBound(0))
        Dim TempUnitRow As Integer = 0
        For UnitRow = (UnitRow + 1) To UnitFile.GetUpperBound(0)    '  first real data line, contains values
            Dim OneUnitLine() As String = UnitFile(UnitRow).Split(",")
            Dim TempAttributesRow As Integer = 0
            ' Only as many values as there are field names are copied, so extra values at the end
            ' of a line are ignored.
            For TempAttributesRow = 0 To Me.FieldNames.GetUpperBound(0)
                UnitData(TempUnitRow, TempAttributesRow) = OneUnitLine(TempAttributesRow)
            Next
            TempUnitRow = TempUnitRow + 1
        Next

    End Sub
#End Region

#Region " Method #3:  GetFieldValue - return value of a field in one unit"
    Private Function GetFieldValue(FieldName As String, UnitRow As Integer) As String

        GetFieldValue = ""
        ' The column is found by its position in FieldNames, so the name must match a header entry
        ' exactly.
        Dim ColumnIndex As Integer = Array.IndexOf(Me.FieldNames, FieldName)
        GetFieldValue = UnitData(UnitRow, ColumnIndex).Trim
        ' A cell whose trimmed text equals the stored placeholder text is returned as empty, so
        ' callers treat it as absent.
        If GetFieldValue = TextStore.Table.GetText(28020) Then Return ""

    End Function
#End Region

#Region " Method #4:  CreateCurrentUnitXMLElement - create xml for one units attributes "
    Private Function CreateCurrentUnitXMLElement(ByRef xmlDoc As Xml.XmlDocument, ByVal UnitRow As Integer) As Xml.XmlElement

        Dim CreateRootForEachAttempt As XmlElement = xmlDoc.CreateElement(TextStore.Table.GetText(28026))
        ' The element number is 1-based, so row 0 is written as 1.
        CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28042), UnitRow + 1))
        CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28050), TextStore.Table.GetText(28062)))

        Dim data As String = GetFieldValue(TextStore.Table.GetText(28074), UnitRow)
        If Not data = "" Then
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28090), data))
        End If

        Dim LeftValue As String = GetFieldValue(TextStore.Table.GetText(28102), UnitRow)
        Dim RightValue As String = GetFieldValue(TextStore.Table.GetText(28120), UnitRow)
        ' The first four characters of LeftValue are dropped; a shorter value leaves nothing.
        data = If(LeftValue.Length > 4, LeftValue.Remove(0, 4), "")
        ' After the four-character prefix is dropped, five text fragments are removed. The cleaned
        ' value is then compared with RightValue.
        data = data.Replace(TextStore.Table.GetText(28140), "")
        data = data.Replace(TextStore.Table.GetText(28146), "")
        data = data.Replace(TextStore.Table.GetText(28152), "")
        data = data.Replace(TextStore.Table.GetText(28158), "")
        data = data.Replace(TextStore.Table.GetText(28164), "")
        ' The cleaned value goes under one element name when it equals RightValue and under
        ' another name when it differs.
        If data = RightValue Then
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28170), data))
        Else
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28184), data))
        End If

        data = GetFieldValue(TextStore.Table.GetText(28216), UnitRow)
        If Not data = "" Then
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28234), data & TextStore.Table.GetText(28246)))
        End If

        Dim FirstValue As String = GetFieldValue(TextStore.Table.GetText(28254), UnitRow)
        If Not FirstValue = "" Then
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28270), FirstValue))
        End If

        Dim SecondValue As String = GetFieldValue(TextStore.Table.GetText(28294), UnitRow)
        If Not SecondValue = "" Then
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28314), SecondValue))
        End If

        ' The combined value is computed only when both inputs are present. CDbl parses them using
        ' the current culture, and the result is formatted and given a suffix.
        If Not FirstValue = "" And Not SecondValue = "" Then
            data = Physics.Formulas.Combine(CDbl(FirstValue), CDbl(SecondValue)).ToString(TextStore.Table.GetText(28340)) & TextStore.Table.GetText(28354)
            CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28362), data))
        End If

        ' These last three elements are always added, even when their field is empty.
        data = GetFieldValue(TextStore.Table.GetText(28382), UnitRow)
        CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28390), data))

        data = GetFieldValue(TextStore.Table.GetText(28398), UnitRow)
        CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28408), data))

        data = GetFieldValue(TextStore.Table.GetText(28418), UnitRow) & TextStore.Table.GetText(28436)
        CreateRootForEachAttempt.AppendChild(CreateXmlDataElement(xmlDoc, TextStore.Table.GetText(28446), data))
        Return CreateRootForEachAttempt

    End Function
#End Region

#Region " Method #5:  DumpCurrentUnitDataFields - save unit data as xml "
    Public Sub DumpCurrentUnitDataFields(Optional mfileToSave As String = "")
        Dim MdcfileToSave As String
        Dim xmlDoc As XmlDocument
        Dim e As System.Exception
        If mfileToSave = "" Then
            ' The default name joins the simulation title, a timestamp and the renderer's frame
            ' count, with stored separator and extension texts between them.
            mfileToSave = Main.Simulation.Title & TextStore.Table.GetText(28466) & Main.FormatTimestamp(Now, False) & TextStore.Table.GetText(28476) & CStr(Main.Renderer.FrameCount) & TextStore.Table.GetText(28486)
        End If
        ' The name is appended directly to the data folder path, with no separator added here.
        MdcfileToSave = Storage.GetDataFolder() & mfileToSave
        Try
            xmlDoc = CreateXMLDataDoc()
            xmlDoc.Save(MdcfileToSave)
            Main.Messages.Show("XML Data file saved as " & mfileToSave, True)
        Catch e
            Main.Messages.Show("Unable to save " & MdcfileToSave, True)
            Main.ErrorHandler.Report("", e)
        End Try

    End Sub
#End Region

#Region " Method #6:  CreateXMLDataDoc - create xml from loaded data "
    Private Function CreateXMLDataDoc() As Xml.XmlDocument

        Dim xmlDoc As New XmlDocument()
        ' A single root element receives one child per table row, in row order. UnitData must
        ' already be filled by LoadDataFile.
        Dim CreateCompleteXMLRoot As XmlElement = xmlDoc.CreateElement(TextStore.Table.GetText(28630))
        Dim UnitRow As Integer = 0
        For UnitRow = 0 To UnitData.GetUpperBound(0)
            CreateCompleteXMLRoot.AppendChild(CreateCurrentUnitXMLElement(xmlDoc, UnitRow))
        Next
        xmlDoc.AppendChild(CreateCompleteXMLRoot)
        Return xmlDoc

    End Function
#End Region

    Public Structure UnitRecord
        Public Column1 As String
        Public Column2 As String
        Public Column3 As String
        Public Column4 As String
        Public Column5 As String
        Public Column6 As String
        Public Column7 As String
        Public Column8 As String
        Public Column9 As String
    End Structure

End Class
End Namespace
