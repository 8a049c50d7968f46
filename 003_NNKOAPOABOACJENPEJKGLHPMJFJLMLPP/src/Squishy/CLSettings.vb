Imports System.Xml

Namespace Squishy

    Public Class CLSettings
        Implements IDisposable


        ''' <summary>
        ''' The xml document that contains our settings
        ''' </summary>
        Private _document As XmlDocument


        ''' <summary>
        ''' The path of our settings file, or Nothing if it was created/loaded from a string
        ''' </summary>
        Private _file As String


        ''' <summary>
        ''' Whether the settings are saved before new settings are loaded and when this instance is disposed
        ''' </summary>
        Private _autoSave As Boolean = True

        ''' <summary>
        ''' If True, empty settings are removed before saving
        ''' </summary>
        Private _clearOnSave As Boolean = False


        ''' <summary>
        ''' Creates a new instance with the default settings and no file
        ''' </summary>
        Public Sub New()
            _document = New XmlDocument
            ' With no resolver, loaded XML can't pull in external DTDs or entities.
            _document.XmlResolver = Nothing

            ' _file is still Nothing here, so the AutoSave inside LoadXml writes nothing.
            LoadXml(x("63f818540ef8480583ca31f7da83107d9195413fadeb43ecbfbdfd490f5217b6"))
        End Sub



        ''' <summary>
        ''' Creates a new instance and loads it from a file
        ''' </summary>
        ''' <param name="file">The file to create the settings instance from (Load()).</param>
        Public Sub New(ByVal file As String, ByVal areMemorySettingsEnabled As Boolean)
            _document = New XmlDocument
            _document.XmlResolver = Nothing
            Load(file, areMemorySettingsEnabled)
        End Sub


        ''' <summary>
        ''' Checks if the root node is in a valid state
        ''' </summary>
        ''' <param name="returnFalse">If true, this function will return a boolean instead of throwing an exception if the root node is invalid</param>
        ''' <returns>If <paramref name="returnFalse"/> is true, returns True if the root node is in a valid state and False if it is not; otherwise, always returns True</returns>
        Public Function Validate(ByVal returnFalse As Boolean) As Boolean
            If Not Settings.IsValid Then
                If returnFalse Then Return False Else Throw New Exception(x("6525b3ca9bcc40ba82e34e21ff3d377be2de3db53f6340caa994f43d71ec18aa"))
            Else
                Return True
            End If
        End Function



        ''' <summary>
        ''' Removes all empty settings from this instance
        ''' </summary>
        Public Sub Clear()
            Settings.Clear()
        End Sub


        Public Property ClearOnSave() As Boolean
            Get
                Return _clearOnSave
            End Get
            Set(ByVal value As Boolean)
                _clearOnSave = value
            End Set
        End Property


        Public Property AutoSave() As Boolean
            Get
                Return _autoSave
            End Get
            Set(ByVal value As Boolean)
                _autoSave = value
            End Set
        End Property


        Public Sub Dispose() Implements IDisposable.Dispose
            If AutoSave Then Save()
        End Sub

        ''' <summary>
        ''' Loads a settings file into this instance
        ''' </summary>
        ''' <param name="file">The settings file to load</param>
        ''' <param name="areMemorySettingsEnabled">If True, a file that can't be loaded is replaced with the default settings; if False, an exception is thrown</param>
        Public Sub Load(ByVal file As String, ByVal areMemorySettingsEnabled As Boolean)
            ' With AutoSave on, the current settings are written to the previously used file
            ' before being replaced. Nothing is written if there is no such file.
            If AutoSave Then Save()
            Try
                _document.Load(file)
            Catch
                ' Any load failure ends up here, whether the file is missing or the XML is bad.
                If areMemorySettingsEnabled = False Then Throw New Exception(x("c7cd09d550b6479b9f7ffd45abbcea83690f521997d544579219eff97cf6bc21"))
                _document.LoadXml(x("d9b8a187bd8449d6a4fec5898e230c8c7c0f14d2f1574836b1abfb9103f698f4"))
                ' The defaults are written at once so the file exists next time. This also sets
                ' _file.
                Save(file)
            End Try
            ' Throws when any name in the loaded tree isn't alphanumeric. On the normal path,
            ' _file changes only after this check passes.
            Validate(False)
            _file = file
        End Sub

        Public Sub Load(ByVal file As String)
            Load(file, False)
        End Sub

        ''' <summary>
        ''' Loads the specified XML string into this instance
        ''' </summary>
        ''' <param name="xml">The XML data to load</param>
        Public Sub LoadXml(ByVal xml As String)
            If AutoSave Then Save()
            _document.LoadXml(xml)
            ' Cleared so that Save() and Dispose write nothing until a file is given again.
            _file = Nothing
            Validate(False)
        End Sub

        ''' <summary>
        ''' Loads XML made from a template filled with the given value into this instance
        ''' </summary>
        ''' <param name="file">The value to fill into the template</param>
        Public Sub LoadFromTemplate(ByVal file As String)
            If AutoSave Then Save()
            LoadXml(String.Format(x("892134eac0144c17aeb54b7510493e0403f0b91ff9af412ba46ae0d9b16b8f47"), file))
        End Sub


        ''' <summary>
        ''' Saves all settings to disk if the root element checks out
        ''' </summary>
        ''' <param name="file">The file to save to</param>
        Public Sub Save(ByVal file As String)
            Validate(False)

            If ClearOnSave Then
                ' Pruning changes the in-memory tree as well, not only what is written.
                Clear()
            End If

            _document.Save(file)
            _file = file
        End Sub
        Public Sub Save(ByVal stream As System.IO.Stream)
            Validate(False)

            If ClearOnSave Then
                Clear()
            End If

            ' Writing to a stream leaves _file unchanged, so Save() still targets the last file.
            _document.Save(stream)
        End Sub


        ''' <summary>
        ''' Attempts to save to the file specified previously in a Save() or Load() call
        ''' </summary>
        ''' <returns>True if the save was successful</returns>
        Public Function Save() As Boolean
            ' Both statements after Then belong to the If, so True is returned only when a save
            ' was made.
            If _file IsNot Nothing Then Save(_file) : Return True
            Return False
        End Function

        Public Function Reload() As Boolean
            ' Load is called with False here, so an unreadable file throws. AutoSave is held off
            ' during the Load, so the settings in memory are replaced by what is on disk.
            If _file IsNot Nothing Then
                Dim wasAutoSave As Boolean = _autoSave
                _autoSave = False
                Try
                    Load(_file)
                Finally
                    _autoSave = wasAutoSave
                End Try
                Return True
            End If
            Return False
        End Function


        ''' <summary>
        ''' Gets the root element of this instance
        ''' </summary>
        Public ReadOnly Property Settings() As Settings
            Get
                ' Each call wraps the current root in a new object. All wrappers edit the same
                ' document.
                Return New Settings(_document.DocumentElement)
            End Get
        End Property


    End Class


End Namespace
