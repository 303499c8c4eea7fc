Imports System.IO

Namespace Configuration

    ''' <summary>
    ''' The settings that are stored by name in the settings file.
    ''' </summary>
    Public Enum ConfigItem
        DNAutomatik
        DNLfdNrUngrouped
        DNTypeValue
        DNPrefixLength
        DNLfdNrFormat
        DNPostfixLength
        DNLastPrefix
        DNLastPostfix
        DNFromValue
        DNToValue
        DNRange
        DNColumns
        SQLConnection
    End Enum

    ''' <summary>
    ''' Texts by number, read from a file of "id=text" lines.
    ''' </summary>
    Public Class TranslationClass
        Private Texts As New Dictionary(Of Integer, String)

        Public Sub New(ByVal TranslationFile As String)
            If String.IsNullOrEmpty(TranslationFile) Then Return
            For Each line As String In File.ReadAllLines(TranslationFile)
                Dim pos As Integer = line.IndexOf("="c)
                Dim id As Integer
                If pos > 0 AndAlso Integer.TryParse(line.Substring(0, pos), id) Then Texts(id) = line.Substring(pos + 1)
            Next
        End Sub

        ''' <summary>
        ''' The translation stored for id, else the given text.
        ''' </summary>
        Public Function late(ByVal id As Integer, ByVal text As String) As String
            Dim stored As String = Nothing
            If Texts.TryGetValue(id, stored) Then Return stored
            Return text
        End Function
    End Class

    ''' <summary>
    ''' The settings of one user, read from a file of "name=value" lines. A line "user\name=value"
    ''' holds the value of that user, which wins over the value common to all users. Every value
    ''' that is set is written back to the file at once.
    ''' </summary>
    Public Class ConfigClass
        Public ReadOnly trans As TranslationClass
        Public ReadOnly LoadedUserName As String
        Private SettingsFile As String
        Private Lines As New List(Of String)
        Private Values As New Dictionary(Of String, String)

        Public Sub New(ByVal SettingsFile As String, Optional ByVal UserName As String = Nothing)
            Me.SettingsFile = SettingsFile
            LoadedUserName = UserName
            Lines.AddRange(File.ReadAllLines(SettingsFile))
            For Each line As String In Lines
                Dim pos As Integer = line.IndexOf("="c)
                If pos > 0 AndAlso Not line.StartsWith("#") Then Values(line.Substring(0, pos)) = line.Substring(pos + 1)
            Next
            Dim TranslationFile As String = Nothing
            If Values.TryGetValue("Translations", TranslationFile) AndAlso TranslationFile.Length > 0 Then
                TranslationFile = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(SettingsFile)), TranslationFile)
            End If
            trans = New TranslationClass(TranslationFile)
        End Sub

        ''' <summary>
        ''' The caption of a field, "" for a field without one.
        ''' </summary>
        Public ReadOnly Property DescriptionList(ByVal Field As DLM.FieldIDs) As String
            Get
                Dim caption As String = Nothing
                If Values.TryGetValue("Caption." & Field.ToString(), caption) Then Return caption
                Return ""
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Field As DLM.FieldIDs) As String
            Get
                Return DescriptionList(Field)
            End Get
        End Property

        ''' <summary>
        ''' User Nothing stands for the loaded user, "" for the values common to all users.
        ''' </summary>
        Private Function Key(ByVal Item As ConfigItem, ByVal User As String) As String
            If User Is Nothing Then User = LoadedUserName
            If String.IsNullOrEmpty(User) Then Return Item.ToString()
            Return User & "\" & Item.ToString()
        End Function

        ''' <summary>
        ''' The stored value, or Nothing where none is stored.
        ''' </summary>
        Public Property AsString(ByVal Item As ConfigItem, ByVal User As String) As String
            Get
                Dim value As String = Nothing
                If Values.TryGetValue(Key(Item, User), value) OrElse Values.TryGetValue(Item.ToString(), value) Then Return value
                Return Nothing
            End Get
            Set(ByVal value As String)
                Dim k As String = Key(Item, User)
                Values(k) = value
                Dim index As Integer = Lines.FindIndex(Function(line) line.StartsWith(k & "="))
                If index < 0 Then
                    Lines.Add(k & "=" & value)
                Else
                    Lines(index) = k & "=" & value
                End If
                File.WriteAllLines(SettingsFile, Lines)
            End Set
        End Property

        Public Property AsBoolean(ByVal Item As ConfigItem, ByVal User As String) As Boolean
            Get
                Dim value As String = AsString(Item, User)
                Return value IsNot Nothing AndAlso CBool(value)
            End Get
            Set(ByVal value As Boolean)
                AsString(Item, User) = value.ToString()
            End Set
        End Property

        Public Property AsInteger(ByVal Item As ConfigItem, ByVal User As String) As Integer
            Get
                Dim value As String = AsString(Item, User)
                If value Is Nothing Then Return 0
                Return CInt(value)
            End Get
            Set(ByVal value As Integer)
                AsString(Item, User) = value.ToString()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One part of a name built from properties: the field's value between two texts.
    ''' </summary>
    Public Class DNColumnConfig
        Public DBFieldID As DLM.FieldIDs
        Public TextBefore As String = ""
        Public TextAfter As String = ""
        Public Visible As Boolean
    End Class

    ''' <summary>
    ''' The settings of the file-name assistant.
    ''' </summary>
    Public Class DateinamenAssiConfigClass
        ''' <summary>0 running number, 1 date and number, 2 date and time, 3 properties.</summary>
        Public TypeValue As Integer = 0
        ''' <summary>0 no prefix, -1 any prefix, n a prefix of n characters.</summary>
        Public PrefixLength As Integer = 0
        Public LfdNrFormat As String = "00000"
        Public PostfixLength As Integer = 0
        Public LastPrefix As String = ""
        Public LastPostfix As String = ""
        Public FromValue As Long = 0
        Public ToValue As Long = 99999
        ''' <summary>The index of the range in DNbyLfdeNrSetup, 1 is the full range.</summary>
        Public Range As Integer = 1
        Public TheColumns As DNColumnConfig()
        Public LfdNrUngrouped As Boolean = False

        Private Shared Function Read(ByVal Config As ConfigClass, ByVal Item As ConfigItem, ByVal DefaultValue As String) As String
            Return If(Config.AsString(Item, Nothing), DefaultValue)
        End Function

        ''' <summary>
        ''' Takes the stored values; what is not stored keeps its default. Without stored columns,
        ''' there is a hidden column for each field with a caption and a visible running number.
        ''' </summary>
        Public Sub GetFromConfig(ByVal Config As ConfigClass)
            TypeValue = CInt(Read(Config, ConfigItem.DNTypeValue, CStr(TypeValue)))
            PrefixLength = CInt(Read(Config, ConfigItem.DNPrefixLength, CStr(PrefixLength)))
            LfdNrFormat = Read(Config, ConfigItem.DNLfdNrFormat, LfdNrFormat)
            PostfixLength = CInt(Read(Config, ConfigItem.DNPostfixLength, CStr(PostfixLength)))
            LastPrefix = Read(Config, ConfigItem.DNLastPrefix, LastPrefix)
            LastPostfix = Read(Config, ConfigItem.DNLastPostfix, LastPostfix)
            FromValue = CLng(Read(Config, ConfigItem.DNFromValue, CStr(FromValue)))
            ToValue = CLng(Read(Config, ConfigItem.DNToValue, CStr(ToValue)))
            Range = CInt(Read(Config, ConfigItem.DNRange, CStr(Range)))
            LfdNrUngrouped = Config.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing)

            Dim columns As New List(Of DNColumnConfig)
            Dim stored As String = Config.AsString(ConfigItem.DNColumns, Nothing)
            If stored Is Nothing Then
                For Each field As DLM.FieldIDs In [Enum].GetValues(GetType(DLM.FieldIDs))
                    If Config(field).Length > 0 Then columns.Add(New DNColumnConfig With {.DBFieldID = field})
                Next
                columns.Add(New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Custom, .Visible = True})
            ElseIf stored.Length > 0 Then
                For Each column As String In stored.Split(";"c)
                    Dim parts As String() = column.Split("|"c)
                    columns.Add(New DNColumnConfig With {
                        .DBFieldID = CType([Enum].Parse(GetType(DLM.FieldIDs), parts(0)), DLM.FieldIDs),
                        .TextBefore = Uri.UnescapeDataString(parts(1)),
                        .TextAfter = Uri.UnescapeDataString(parts(2)),
                        .Visible = CBool(parts(3))})
                Next
            End If
            TheColumns = columns.ToArray()
        End Sub

        ''' <summary>
        ''' Stores every value for the loaded user.
        ''' </summary>
        Public Sub SetToConfig(ByVal Config As ConfigClass)
            Config.AsInteger(ConfigItem.DNTypeValue, Nothing) = TypeValue
            Config.AsInteger(ConfigItem.DNPrefixLength, Nothing) = PrefixLength
            Config.AsString(ConfigItem.DNLfdNrFormat, Nothing) = LfdNrFormat
            Config.AsInteger(ConfigItem.DNPostfixLength, Nothing) = PostfixLength
            Config.AsString(ConfigItem.DNLastPrefix, Nothing) = LastPrefix
            Config.AsString(ConfigItem.DNLastPostfix, Nothing) = LastPostfix
            Config.AsString(ConfigItem.DNFromValue, Nothing) = CStr(FromValue)
            Config.AsString(ConfigItem.DNToValue, Nothing) = CStr(ToValue)
            Config.AsInteger(ConfigItem.DNRange, Nothing) = Range
            Config.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing) = LfdNrUngrouped
            Config.AsString(ConfigItem.DNColumns, Nothing) = String.Join(";", TheColumns.Select(
                Function(c) c.DBFieldID.ToString() & "|" & Uri.EscapeDataString(c.TextBefore) & "|" &
                    Uri.EscapeDataString(c.TextAfter) & "|" & c.Visible.ToString()))
        End Sub
    End Class
End Namespace
