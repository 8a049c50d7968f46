' Holds the scene's bodies in a 1-based array whose slot 0 is left empty, and exposes it to XML
' serialization under "objects", writing each active body as an "obj" element. Loading through the
' array property rebuilds the slots and gives each body its new index. Adding reuses the first
' inactive slot or grows the array. A refresh method writes a unique display name into each body,
' and the case-insensitive lookups search those names, so the refresh must run after bodies are
' added or renamed.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    <System.Xml.Serialization.XmlRoot("objects")> _
    Public Class BodyList
        Public Sub New()
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        End Sub
#Region "Only manage files"
        ''' <summary>
        ''' Saving always writes the getter's value, and the empty setter discards any version read
        ''' from the file.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute("version")> Public Property GLPFLPHICLNFCAEJBJANEBFIHJNAKHKGNJBK() As String
            'Загрузка версии
            Get
                Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DPKBJFHKHFMEAGFOEPOIECNGDCOCMFONKLAI()
            End Get
            'Сохранение версии
            Set(ByVal value As String)

            End Set
        End Property
#End Region

        <System.Xml.Serialization.XmlElement("obj")> _
        Public Property DOAIADLMNFFOPHJGAEMPBKMANPONKAIABFMO() As Body()
            'Загрузка объектов
            Get
                ' Only slots from 1 upward are visited, so slot 0 never reaches the output. Saving
                ' also compacts the list: with slots 1 and 3 active and slot 2 inactive, the file
                ' holds two elements.
                Dim enviroitems As New List(Of Body)
                'Заполняем настоящие обЪекты
                For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                    ' Inactive slots are left out of the saved file.
                    If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                        enviroitems.Add(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i))
                    End If
                Next
                Return enviroitems.ToArray
            End Get
            'Сохранение объектов
            Set(ByVal value As Body())
                ' A null array loads as empty. Nothing is inserted at the front of the copied list
                ' so the first loaded body lands in slot 1. Reloading the compacted example above
                ' puts the old slot 3 body into slot 2.
                Dim NewEnvironment As New List(Of Body)

                'Заполняем настоящие обЪекты
                NewEnvironment = New List(Of Body)(If(value, New Body() {}))
                'сдвигаем на единицу
                NewEnvironment.Insert(0, Nothing)

                'Приравниваем мирам
                HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = NewEnvironment.ToArray
                'Обновляем список объектов
                For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                    LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.KCBDKNDMLOHEADPMHMCJEKOBFIGEDICGDALA = Nothing
                    LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.LKHMJCEJJNIIPJIFNKJPABPBFNADMFENHAGL = True
                    ' Each body receives its current slot index, the same call the add method
                    ' makes for a new body.
                    HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).NPKCFOALHFBJCHFGCONBKFEHNMMDKHGKNGON(i) 'указываем ID
                    HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).NGEICOLOMAGFGECLGNFABAMJFMKMMJDAPIGA(Nothing)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Gives raw slot access with no bounds or activity check, and index 0 returns Nothing
        ''' after loading.
        ''' </summary>
        Default Public Property Element(ByVal index As Integer) As Body
            Get
                Return HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index)
            End Get
            Set(ByVal value As Body)
                HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index) = value
            End Set
        End Property

        'Adds new object in the first empty place or in the end of array
        Public Function GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ() As Integer
            Dim BreakFrom As Boolean
            Dim TargetID As Integer
            ' Scans from slot 1 for the first body whose activity flag is off. With flags true,
            ' false, true in slots 1 to 3, slot 2 is chosen and its body is replaced.
            For TargetID = 1 To HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0) 'Check at all empty places
                If Not HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(TargetID).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then BreakFrom = True : Exit For
            Next

            ' When every slot is active, or only slot 0 exists, the array grows by one, so three
            ' active slots give a new slot 4.
            If Not BreakFrom Then
                TargetID = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0) + 1
                ReDim Preserve HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(TargetID)
            End If
            ' A fresh Body always replaces whatever was in the chosen slot, and it receives that
            ' slot index before the index is returned.
            HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(TargetID) = New Body
            HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(TargetID).NPKCFOALHFBJCHFGCONBKFEHNMMDKHGKNGON(TargetID)
            LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.KCBDKNDMLOHEADPMHMCJEKOBFIGEDICGDALA = Nothing
            Return TargetID
        End Function

        ''' <summary>
        ''' Counts bodies with positive mass, inactive slots included, while the next counter goes
        ''' by the activity flag alone.
        ''' </summary>
        Public Function AJPMGIFEAFGPJNGMDMGEMFHJKBPAACCDMFNA() As Integer
            Dim total As Integer = 0
            For i As Integer = 1 To HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0)
                If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Mass > 0.0 Then total += 1
            Next
            Return total
        End Function
        Public Function EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB() As Integer
            Dim total As Integer = 0
            For i As Integer = 1 To HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0)
                If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then total += 1
            Next
            Return total
        End Function

        Public Sub DLJBMGGPJBPEHJFOFLMHPEKMPKCPINEIFBCF()
            For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).LHNAAKABJCFPOLLFELEOIPAHDEPIBHCLCOPA = MKGHOPEOEOKEIPGECNAJDICMKJOPCJCDIOLL(i)
            Next
        End Sub

        ''' <summary>
        ''' Returns 0 when no body matches the name.
        ''' </summary>
        Public Function GBNDACIEOOLAFLBMHNOPFEPFAFDDMHNONBNN(ByVal Name As String) As Integer
            Dim item As Body = DHKMIPCOAMMHMAHDCMIDFMGCJFKONELCKNCE(Name)
            If item IsNot Nothing Then Return item.ID
            Return 0
        End Function

        ''' <summary>
        ''' Name must not be Nothing, because it is lowercased before the loop. Slots are filtered
        ''' by an external per-index check before any comparison.
        ''' </summary>
        Public Function DHKMIPCOAMMHMAHDCMIDFMGCJFKONELCKNCE(ByVal Name As String) As Body
            ' Both sides are compared lowercased. The first matching slot wins.
            Name = Name.ToLower
            For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                    If Name = LCase(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).LHNAAKABJCFPOLLFELEOIPAHDEPIBHCLCOPA) Then
                        Return HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
                    End If
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds a display name that is unique among slots passing the same external check. An
        ''' empty name gives the index, such as "7". A name shared with another slot gets the index
        ''' appended, so two "Box" bodies in slots 3 and 5 become "Box3" and "Box5". Otherwise the
        ''' name is kept.
        ''' </summary>
        Public Function MKGHOPEOEOKEIPGECNAJDICMKJOPCJCDIOLL(ByVal id As Integer) As String
            Dim obj As Body = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(id)
            If obj.Name = "" Then Return id.ToString
            For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                ' This comparison is case-sensitive, so "Box" and "box" both keep their names, and
                ' the lowercase lookup then returns the body in the lower slot.
                If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) And i <> id Then
                    If obj.Name = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Name Then
                        Return obj.Name + id.ToString
                    End If
                End If
            Next
            Return obj.Name
        End Function

    End Class
End Namespace
