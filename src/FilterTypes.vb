''' <summary>
''' Builds trees of filters that each render two outputs: a row filter expression string for a given
''' DataTable, and a German-phrased description with a matching negated form. Leaf filters cover raw
''' text, IN lists, and string, number and date columns. FilterCombinator and FilterNegation hold
''' other filters and recurse into them for RowFilter, Description, NegatedDescription and Copy, so
''' Copy deep-copies a whole tree. Most description code reads the shared Config without a null
''' check; only FieldDescription and the user-defined MappingName fall back when it is Nothing.
''' Column-based filters return the literal FALSE when the table lacks their column, so the
''' expression stays valid and matches no rows.
''' </summary>
Public Module FilterTypes
    <Serializable()> _
    Public MustInherit Class Filter
        ''' <summary>
        ''' One Config for all filters of all kinds. It stays Nothing until a caller assigns it; any
        ''' Config.trans.late call made while it is Nothing throws NullReferenceException.
        ''' </summary>
        Public Shared Config As Configuration.ConfigClass = Nothing

        ''' <summary>
        ''' As the Default property, filter(table) yields the expression. The table is passed down
        ''' so that field filters can check whether their column exists before naming it.
        ''' </summary>
        Default Public MustOverride ReadOnly Property RowFilter(ByVal Table As DataTable) As String
        Public MustOverride ReadOnly Property Description() As String
        Public MustOverride Function Copy() As Filter
        ''' <summary>
        ''' Lets wrappers phrase a negation in natural words (for example "ist nicht") instead of
        ''' prefixing the plain description with a NOT.
        ''' </summary>
        Public MustOverride ReadOnly Property NegatedDescription() As String

        ''' <summary>
        ''' Escapes text for use inside a single-quoted literal by doubling each quote, so O'Neil
        ''' becomes O''Neil. With forLike set, each [, ], * and % is also wrapped in brackets so
        ''' LIKE matches it literally: 50% becomes 50[%], and a trailing % added by the caller still
        ''' acts as a wildcard.
        ''' </summary>
        Protected Shared Function quoteSingle(ByVal str As String, ByVal forLike As Boolean) As String
            str = str.Replace("'", "''")
            If forLike Then
                ' see Microsoft Knowledge Base Article - 423190
                ' One pass, so the brackets added here are not escaped again.
                str = System.Text.RegularExpressions.Regex.Replace(str, "[\[\]*%]", "[$0]")
            End If
            Return str
        End Function

        ''' <summary>
        ''' Wraps a column name in brackets and escapes inner brackets with a backslash, so a]b
        ''' becomes [a\]b]. Names with spaces, such as the UserDef columns, need these brackets in
        ''' an expression.
        ''' </summary>
        Protected Shared Function QuoteColumnName(ByVal Name As String) As String
            Return "[" & Name.Replace("[", "\[").Replace("]", "\]") & "]"
        End Function
    End Class

    ''' <summary>
    ''' Stored as Byte. Any value other than CombOr is treated as AND in both the descriptions and
    ''' the row filter.
    ''' </summary>
    Public Enum CombinatorType As Byte
        CombOr = 0
        CombAnd = 1
    End Enum

    <Serializable()> _
    Public Class FilterRaw
        Inherits Filter

        Private val As String

        Public Sub New(ByVal val As String)
            Me.val = val
        End Sub

        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                Return val
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return val
            End Get
        End Property

        Public Overrides Function Copy() As Filter
            Return New FilterRaw(val)
        End Function

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                ' A raw expression cannot be negated in words, so the negation just wraps the same
                ' text in NOT ( ).
                Return "NOT (" & Me.Description & ")"
            End Get
        End Property

    End Class

    <Serializable()> _
    Public Class FilterCombinator
        Inherits Filter

        ''' <summary>
        ''' Public and mutable. Children can be added here directly or through add, and their order
        ''' fixes the order of terms in both outputs.
        ''' </summary>
        Public Filters As New ArrayList
        Public Combinator As CombinatorType

        ''' <summary>
        ''' Wraps a single filter. Rendering then gives (F) as the expression and F's own
        ''' description, whatever the combinator is.
        ''' </summary>
        Sub New(ByVal F As Filter, ByVal combinator As CombinatorType)
            Filters.Add(F)
            Me.Combinator = combinator
        End Sub

        Sub New(ByVal F1 As Filter, ByVal F2 As Filter, ByVal combinator As CombinatorType)
            Filters.Add(F1)
            Filters.Add(F2)
            Me.Combinator = combinator
        End Sub

        ''' <summary>
        ''' Appends without checking for duplicates or for Nothing. A Nothing child fails only when
        ''' the tree is rendered.
        ''' </summary>
        Public Sub add(ByVal F As Filter)
            Filters.Add(F)
        End Sub

        ''' <summary>
        ''' Takes children from any enumerable and casts each element to Filter as it is read. An
        ''' element of another type throws here, at construction time.
        ''' </summary>
        Public Sub New(ByVal filters As System.Collections.IEnumerable, ByVal combinator As CombinatorType)
            For Each F As Filter In filters
                Me.Filters.Add(F)
            Next
            Me.Combinator = combinator
        End Sub

        ''' <summary>
        ''' Display word for the connective, with a fallback text passed to Config.trans.late. Any
        ''' value other than CombOr yields the AND word.
        ''' </summary>
        Shared Function CombinatorDescription(ByVal Combinator As CombinatorType) As String
            If Combinator = CombinatorType.CombOr Then
                Return Config.trans.late(783, "oder")
            Else
                Return Config.trans.late(784, "und")
            End If
        End Function

        ''' <summary>
        ''' Builds the text one step behind the loop: Last holds the current part, and only earlier
        ''' parts reach Buffer, so the connective goes before the final part. For plain AND over A,
        ''' B, C, the first pass leaves Last=A. The second gives Buffer="A" and Lastsep=", ". The
        ''' third gives Buffer="A, B" and Last=C. The result is "A, B und C". An empty first part
        ''' leaves the separator empty until a part with text appears.
        ''' </summary>
        Private Function TheDescription(ByVal Negated As Boolean) As String
            Dim Buffer As String = ""
            Dim Last As String = ""
            Dim Lastsep As String = ""
            For Each Filter As Filter In Filters
                Buffer += Lastsep & Last
                If Last.Length > 0 Then
                    Lastsep = ", "
                End If
                ' A negated OR of several parts keeps them plain, as "weder ... noch" negates them.
                If Negated AndAlso Not (Combinator = CombinatorType.CombOr AndAlso Filters.Count > 1) Then
                    Last = Filter.NegatedDescription
                Else
                    Last = Filter.Description
                End If
            Next

            ' No children gives an empty text. One child gives just that child's text, already
            ' negated if needed, with no connective or "entweder"/"weder" added.
            If Filters.Count = 0 Then
                Buffer = ""
            ElseIf Filters.Count = 1 Then
                Buffer = Last
            Else
                Dim [Operator] As String = CombinatorDescription(Combinator)
                If Negated Then
                    ' For a negated AND, the negated parts are joined with "oder" behind
                    ' "entweder", following NOT(A AND B) = NOT A OR NOT B. For a negated OR, the
                    ' plain parts are joined with "weder ... noch" instead of the plain operator.
                    If Combinator = CombinatorType.CombAnd Then
                        Buffer = Config.trans.late(785, "entweder ") & Buffer
                        [Operator] = CombinatorDescription(CombinatorType.CombOr)
                    Else
                        Buffer = Config.trans.late(786, "weder ") & Buffer
                        [Operator] = Config.trans.late(787, "noch")
                    End If
                End If
                Buffer = Buffer & " " & [Operator] & " " & Last
            End If
            Return Buffer
        End Function

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Me.TheDescription(False)
            End Get
        End Property

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                Return TheDescription(True)
            End Get
        End Property

        ''' <summary>
        ''' Puts children in parentheses joined by AND or OR, so nesting inside a parent combinator
        ''' keeps precedence. Two children give (a AND b). With no children it returns an empty
        ''' string before the parentheses are used.
        ''' </summary>
        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                Dim [Operator] As String
                If Combinator = CombinatorType.CombAnd Then
                    [Operator] = "AND"
                Else
                    [Operator] = "OR"
                End If

                Dim Buffer As String = "("
                Dim sep As String = ""
                If Filters.Count = 0 Then
                    Return ""
                End If

                For Each Filter As Filter In Filters
                    ' Each child renders against the same table, so a child whose column is
                    ' missing contributes its FALSE literal here.
                    Buffer += sep & Filter.RowFilter(Table)
                    sep = " " & [Operator] & " "
                Next
                Buffer = Buffer & ")"
                Return Buffer
            End Get
        End Property

        ''' <summary>
        ''' Copies each child through its own Copy, so the new tree shares no filter objects with
        ''' this one. It goes through the IEnumerable constructor and keeps the same combinator.
        ''' </summary>
        Public Overrides Function Copy() As Filter
            Dim target As New ArrayList
            For Each Filter As Filter In Filters
                target.Add(Filter.Copy)
            Next
            Return New FilterCombinator(target, Combinator)
        End Function
    End Class

    <Serializable()> _
    Public Class FilterIn
        Inherits Filter

        Public Filters As New List(Of String)
        Public Field As DLM.FieldIDs

        Sub New(ByVal which As DLM.FieldIDs, ByVal F As List(Of String))
            Filters.AddRange(F)
            Me.Field = which
        End Sub

        ''' <summary>
        ''' Appends every string of F to the list, keeping duplicates and their order.
        ''' </summary>
        Public Sub add(ByVal F As List(Of String))
            Filters.AddRange(F)
        End Sub

        ''' <summary>
        ''' Returns a fixed marker that does not depend on the field or the values: " ... " for
        ''' plain and " --- " for negated.
        ''' </summary>
        Private Function TheDescription(ByVal Negated As Boolean) As String
            Dim Buffer As String = ""
            Dim Last As String = " ... "
            If Negated Then Last = " --- "
            Buffer += Last
            Return Buffer
        End Function

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Me.TheDescription(False)
            End Get
        End Property

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                Return TheDescription(True)
            End Get
        End Property

        ''' <summary>
        ''' For the values a and O'x this gives [name] IN ('a','O''x'). A Nothing entry becomes ''.
        ''' Each value is followed by a comma, and Substring drops the last one before the closing
        ''' parenthesis. An empty list returns "" rather than an empty IN ( ).
        ''' </summary>
        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                If Filters.Count = 0 Then
                    Return ""
                End If
                Dim Buffer As String = QuoteColumnName(DLM.DFN(Field)) & " IN ("
                For Each F As String In Filters
                    Buffer &= "'" & quoteSingle(If(F, ""), False) & "',"
                Next
                Return Buffer.Substring(0, Buffer.Length - 1) & ")"
            End Get
        End Property

        ''' <summary>
        ''' Builds a new list, so adding values to the copy does not change the original. The
        ''' strings themselves are immutable and are shared.
        ''' </summary>
        Public Overrides Function Copy() As Filter
            Dim target As New List(Of String)
            For Each F As String In Filters
                target.Add(F)
            Next
            Return New FilterIn(Me.Field, target)
        End Function
    End Class


    <Serializable()> _
    Public Class FilterNegation
        Inherits Filter

        Public Filter As Filter
        Public Sub New(ByVal Filter As Filter)
            Me.Filter = Filter
        End Sub

        Public Overrides Function Copy() As Filter
            ' Copies the inner filter too, so the copy shares no filter objects with this one.
            Return New FilterNegation(Me.Filter.Copy)
        End Function

        Public Overrides ReadOnly Property Description() As String
            Get
                Return Filter.NegatedDescription
            End Get
        End Property

        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                ' If the inner filter's column is missing it returns FALSE, so this renders NOT
                ' (FALSE), which matches every row.
                Return "NOT (" & Filter.RowFilter(Table) & ")"
            End Get
        End Property

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                Return Filter.Description
            End Get
        End Property
    End Class

    <Serializable()> _
    Public MustInherit Class FilterField
        Inherits Filter

        Public MustOverride ReadOnly Property FieldDescription() As String
        Public MustOverride ReadOnly Property MappingName() As String
        Protected MustOverride ReadOnly Property RowFilterSuffix() As String


        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                ' Missing columns give the shared FALSE literal instead of a name the expression
                ' could not resolve. For example, a missing Status column makes the filter match
                ' no rows.
                If Table.Columns.Contains(MappingName) Then
                    Return QuoteColumnName(MappingName) & " " & RowFilterSuffix
                Else
                    Return RowFilterNonExistingColumn
                End If
            End Get
        End Property

        ''' <summary>
        ''' Protected Shared, so one value serves every field filter type, FilterDateField included.
        ''' </summary>
        Protected Shared RowFilterNonExistingColumn As String = "FALSE"
    End Class

    <Serializable()> _
    Public Class FilterStringField
        Inherits FilterField

        Sub New(ByVal which As DLM.FieldIDs, ByVal value As Object, ByVal compare As CompareType)
            Me.Field = which
            Me.Value = value
            Me.Compare = compare
        End Sub

        ''' <summary>
        ''' Reads Config.DescriptionList without a null check, unlike FieldDescription.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Config.DescriptionList(Field) & " (" & DLM.DFN(Field) & ")"
        End Function

        Public Field As DLM.FieldIDs
        Public Value As Object
        Public Compare As CompareType
        ''' <summary>
        ''' Byte-based. CompareDescription and the Freigegeben_von phrases handle exactly these four
        ''' members.
        ''' </summary>
        Public Enum CompareType As Byte
            Equal = 0
            BeginsWith
            Contains
            NotContains
        End Enum

        Public Overrides ReadOnly Property MappingName() As String
            Get
                Return DLM.DFN(Field)
            End Get
        End Property

        ''' <summary>
        ''' Equal renders as = 'v'. The LIKE forms add % wildcards around the escaped value: "ab"
        ''' with BeginsWith gives LIKE 'ab%', "50%" with Contains gives LIKE '%50[%]%', and "x" with
        ''' NotContains gives NOT LIKE '%x%'. A Nothing value is rendered as an empty string, so
        ''' Equal then gives = ''.
        ''' </summary>
        Protected Overrides ReadOnly Property RowFilterSuffix() As String
            Get
                Dim precursor As String = ""
                Dim postcursor As String = ""
                Dim negCL As String = ""
                If Compare = CompareType.BeginsWith Then
                    postcursor = "%"
                ElseIf Compare = CompareType.Contains Then
                    postcursor = "%"
                    precursor = "%"
                ElseIf Compare = CompareType.NotContains Then
                    postcursor = "%"
                    precursor = "%"
                    negCL = "NOT "
                End If
                Dim val As String
                ' A RelativeValue is asked for its FilterValue here, at render time. CurrentUser
                ' therefore yields the user name of the process building the expression.
                If TypeOf Me.Value Is RelativeValue Then
                    val = (CType(Me.Value, RelativeValue)).FilterValue
                Else
                    val = If(CType(Me.Value, String), "")
                End If


                ' Only Equal leaves both wildcards empty, so only Equal takes the = branch and
                ' skips LIKE escaping.
                If precursor.Length = 0 And postcursor.Length = 0 Then
                    Return negCL & "= '" & quoteSingle(val, False) & "'"
                Else
                    Return negCL & "LIKE '" & precursor & quoteSingle(val, True) & postcursor & "'"
                End If
            End Get
        End Property

        ''' <summary>
        ''' With Negative set, each text states the opposite test. NotContains negated reads as
        ''' "enthält", which is the same text as plain Contains, so negating a NotContains filter
        ''' reads as a Contains filter. A value outside the enum returns "".
        ''' </summary>
        Public Shared Function CompareDescription(ByVal Which As CompareType, Optional ByVal Negative As Boolean = False) As String
            Dim retVal As String = ""
            If Negative Then
                Select Case Which
                    Case CompareType.BeginsWith
                        retVal = Config.trans.late(789, "beginnt nicht mit")
                    Case CompareType.Contains
                        retVal = Config.trans.late(790, "enthält nicht")
                    Case CompareType.NotContains
                        retVal = Config.trans.late(791, "enthält")
                    Case CompareType.Equal
                        retVal = Config.trans.late(792, "ist nicht")

                End Select
            Else
                Select Case Which
                    Case CompareType.BeginsWith
                        retVal = Config.trans.late(793, "beginnt mit")
                    Case CompareType.Contains
                        retVal = Config.trans.late(791, "enthält")
                    Case CompareType.NotContains
                        retVal = Config.trans.late(790, "enthält nicht")
                    Case CompareType.Equal
                        retVal = Config.trans.late(794, "ist")
                End Select
            End If
            Return retVal
        End Function

        ''' <summary>
        ''' Falls back to the DLM.DFN name of the field while Config is Nothing. FilterNumberField
        ''' and FilterDateField follow the same rule.
        ''' </summary>
        Public Overrides ReadOnly Property FieldDescription() As String
            Get
                If Config Is Nothing Then
                    Return DLM.DFN(Field)
                Else
                    Return Config.DescriptionList(Field)
                End If
            End Get
        End Property


        ''' <summary>
        ''' Picks the value text first. A RelativeValue supplies its own display text, Nothing or ""
        ''' becomes the Config.trans.late text for key 795, and any other string is put in single
        ''' quotes. For DLM.FieldIDs.Freigegeben_von, whole-sentence templates are used without the
        ''' field name. Every other field gives "field comparison value", for example Name enthält
        ''' 'ab'.
        ''' </summary>
        Private Function TheDescription(ByVal Negative As Boolean) As String
            Dim valDescr As String
            If TypeOf Me.Value Is RelativeValue Then
                valDescr = (CType(Me.Value, RelativeValue)).DescriptionValue
            Else
                Dim nullValue As Boolean
                If Me.Value Is Nothing Then
                    nullValue = True
                ElseIf CType(Me.Value, String).Length = 0 Then
                    nullValue = True
                Else
                    nullValue = False
                End If
                If nullValue Then
                    valDescr = Config.trans.late(795, "<leer>")
                Else
                    valDescr = "'" & CType(Me.Value, String) & "'"
                End If
            End If
            ' The Freigegeben_von branch returns only for the four CompareType members. Any other
            ' value falls through to the empty string at the end.
            Select Case Field
                Case DLM.FieldIDs.Freigegeben_von
                    If Negative Then
                        Select Case Compare
                            Case CompareType.Equal
                                Return String.Format(Config.trans.late(796, "ist nicht freigegeben von {0}"), valDescr)
                            Case CompareType.Contains
                                Return String.Format(Config.trans.late(797, "ist nicht freigegeben von einem Benutzer, dessen Name '{0}' enthält"), valDescr)
                            Case CompareType.NotContains
                                Return String.Format(Config.trans.late(798, "ist freigegeben von einem Benutzer, dessen Name '{0}' enthält"), valDescr)
                            Case CompareType.BeginsWith
                                Return String.Format(Config.trans.late(799, "ist nicht freigegeben von einem Benutzer, dessen Name mit '{0}' beginnt"), valDescr)
                        End Select
                    Else
                        Select Case Compare
                            Case CompareType.Equal
                                Return String.Format(Config.trans.late(800, "ist freigegeben von {0}"), valDescr)
                            Case CompareType.Contains
                                Return String.Format(Config.trans.late(801, "ist freigegeben von einem Benutzer, dessen Name '{0}' enthält"), valDescr)
                            Case CompareType.NotContains
                                Return String.Format(Config.trans.late(802, "ist nicht freigegeben von einem Benutzer, dessen Name '{0}' enthält"), valDescr)
                            Case CompareType.BeginsWith
                                Return String.Format(Config.trans.late(803, "ist freigegeben von einem Benutzer, dessen Name mit '{0}' beginnt"), valDescr)
                        End Select
                    End If

                Case Else
                    Dim comp As String = CompareDescription(Compare, Negative)
                    Dim descr As String = Me.FieldDescription
                    Return String.Format("{0} {1} {2}", descr, comp, valDescr)
            End Select
            Return ""
        End Function

        Public Overrides ReadOnly Property Description() As String
            Get
                Return TheDescription(False)
            End Get
        End Property

        ''' <summary>
        ''' The copy refers to the same Value object, so a RelativeValue instance such as
        ''' CurrentUserValue is shared between the original and the copy.
        ''' </summary>
        Public Overrides Function Copy() As Filter
            Return New FilterStringField(Field, Value, Compare)
        End Function

        <Serializable()> _
        Public MustInherit Class RelativeValue
            Public MustOverride ReadOnly Property DescriptionValue() As String
            Public MustOverride ReadOnly Property FilterValue() As String
            Public Overrides Function ToString() As String
                Return DescriptionValue
            End Function
        End Class

        <Serializable()> _
        Public Class CurrentUser
            Inherits RelativeValue

            Public Overrides ReadOnly Property DescriptionValue() As String
                Get
                    Return Config.trans.late(788, "[momentaner Benutzer]")
                End Get
            End Property

            Public Overrides ReadOnly Property FilterValue() As String
                Get
                    Return System.Environment.UserName
                End Get
            End Property
        End Class

        ''' <summary>
        ''' A ready instance that callers can assign as Value. It holds no state, so one instance
        ''' serves every filter that uses it.
        ''' </summary>
        Public Shared CurrentUserValue As CurrentUser = New CurrentUser

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                Return Me.TheDescription(True)
            End Get
        End Property
    End Class

    <Serializable()> _
    Public Class FilterUserDefinedStringField
        Inherits FilterStringField

        Sub New(ByVal Name As String, ByVal Value As String, ByVal Compare As CompareType)
            MyBase.New(DLM.FieldIDs.Custom, Value, Compare)
            Me.Name = Name
        End Sub

        Private Name As String

        Public Overrides Function ToString() As String
            Return Name & " (Custom)"
        End Function

        Public Overrides Function Copy() As Filter
            ' Value is cast to String here, which matches the String-only constructor.
            Return New FilterUserDefinedStringField(Name, CType(Value, String), Compare)
        End Function

        Public Overrides ReadOnly Property FieldDescription() As String
            Get
                Return Name
            End Get
        End Property

        ''' <summary>
        ''' Without Config, the bare Name is the column name, so the same filter can look up a
        ''' different column before and after Config is assigned.
        ''' </summary>
        Public Overrides ReadOnly Property MappingName() As String
            Get
                If Config Is Nothing Then
                    'Table ist (noch) nicht konfiguriert
                    Return Name
                End If
                Return "UserDef " & Name
            End Get
        End Property

        ''' <summary>
        ''' Lists the user-defined names in a table by stripping the "UserDef " prefix from matching
        ''' columns, so a column "UserDef Color" yields Color. Names come back in column order. A
        ''' table with no such columns gives an empty array.
        ''' </summary>
        Public Shared Function Get_AllNames(ByVal Table As DataTable) As String()
            Dim ColNames As New List(Of String)
            For Each Col As DataColumn In Table.Columns
                If Col.ColumnName.StartsWith("UserDef ") Then
                    Dim Name As String = Col.ColumnName.Substring("UserDef ".Length)
                    ColNames.Add(Name)
                End If
            Next
            Return ColNames.ToArray
        End Function
    End Class

    <Serializable()> _
    Public Class FilterNumberField
        Inherits FilterField

        Sub New(ByVal which As DLM.FieldIDs, ByVal value As Decimal, ByVal compare As CompareType)
            Me.Field = which
            Me.Value = Convert.ToDouble(value)
            Me.Compare = compare
        End Sub

        Public Overrides Function ToString() As String
            Return Config.DescriptionList(Me.Field) & " (" & DLM.DFN(Me.Field) & ")"
        End Function

        Public Field As DLM.FieldIDs
        Public Compare As CompareType
        Public Value As Double
        ''' <summary>
        ''' Built with the NumberFormatInfo constructor, so it uses culture-independent formatting
        ''' with "." as the decimal separator, whatever the current culture is. It is Shared, and
        ''' RowFilterSuffix sets its digit count on each call.
        ''' </summary>
        Private Shared nfi As New System.Globalization.NumberFormatInfo

        Public Enum CompareType As Integer
            Equal = 0
            NotEqual
            LessThan
            LessOrEqual
            GreaterThan
            GreaterOrEqual
        End Enum

        Public Overrides ReadOnly Property FieldDescription() As String
            Get
                If Config Is Nothing Then
                    Return DLM.DFN(Field)
                Else
                    Return Config.DescriptionList(Field)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Display text for an operator. Case Else covers NotEqual and any value outside the enum.
        ''' </summary>
        Public Shared Function CompareDescription(ByVal Compare As CompareType) As String
            Dim retVal As String
            Select Case Compare
                Case CompareType.Equal
                    retVal = Config.trans.late(807, "ist gleich")
                Case CompareType.GreaterOrEqual
                    retVal = Config.trans.late(808, "ist größer oder gleich")
                Case CompareType.GreaterThan
                    retVal = Config.trans.late(809, "ist größer als")
                Case CompareType.LessOrEqual
                    retVal = Config.trans.late(810, "ist kleiner oder gleich")
                Case CompareType.LessThan
                    retVal = Config.trans.late(811, "ist kleiner")
                Case Else
                    retVal = Config.trans.late(812, "ist ungleich")
            End Select
            Return retVal
        End Function
        Public Overrides ReadOnly Property Description() As String
            Get
                ' Value is joined with &, so its display text follows the current culture, unlike
                ' the invariant text in RowFilterSuffix.
                Return FieldDescription & " " & CompareDescription(Compare) & " " & Value
            End Get
        End Property

        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                ' Maps each operator to its logical complement: Equal and NotEqual swap, >=
                ' becomes <, > becomes <=, and the reverse. For example, GreaterThan 5 reads as
                ' "... ist kleiner oder gleich 5". A value outside the enum leaves newC at Equal.
                Dim newC As CompareType
                Select Case Compare
                    Case CompareType.Equal
                        newC = CompareType.NotEqual
                    Case CompareType.GreaterOrEqual
                        newC = CompareType.LessThan
                    Case CompareType.GreaterThan
                        newC = CompareType.LessOrEqual
                    Case CompareType.LessOrEqual
                        newC = CompareType.GreaterThan
                    Case CompareType.LessThan
                        newC = CompareType.GreaterOrEqual
                    Case CompareType.NotEqual
                        newC = CompareType.Equal
                End Select
                Return FieldDescription & " " & CompareDescription(newC) & " " & Value
            End Get
        End Property

        Public Overrides ReadOnly Property MappingName() As String
            Get
                Return DLM.DFN(Field)
            End Get
        End Property

        ''' <summary>
        ''' Format "F" with 10 decimal digits and the shared invariant format writes LessOrEqual 3
        ''' as &lt;= 3.0000000000. RowFilter then prefixes the bracketed column name.
        ''' </summary>
        Protected Overrides ReadOnly Property RowFilterSuffix() As String
            Get
                nfi.NumberDecimalDigits = 10
                Dim comp As String
                Select Case Compare
                    Case CompareType.Equal
                        comp = "="
                    Case CompareType.GreaterOrEqual
                        comp = ">="
                    Case CompareType.GreaterThan
                        comp = ">"
                    Case CompareType.LessOrEqual
                        comp = "<="
                    Case CompareType.LessThan
                        comp = "<"
                    Case Else
                        comp = "<>"
                End Select
                Dim val As String = Me.Value.ToString("F", nfi)
                Return comp & " " & val
            End Get
        End Property

        Public Overrides Function Copy() As Filter
            Return New FilterNumberField(Me.Field, CDec(Me.Value), Me.Compare)
        End Function
    End Class

    <Serializable()> _
    Public Class FilterDateField
        Inherits FilterField

        ''' <summary>
        ''' Leaves both dates empty. It is meant for the relative periods, which compute their start
        ''' when rendered.
        ''' </summary>
        Sub New(ByVal which As DLM.FieldIDs, ByVal period As PeriodType)
            Me.Field = which
            Me.Period = period
            Me.StartDate = Nothing
            Me.EndDate = Nothing
        End Sub

        Public Sub New(ByVal which As DLM.FieldIDs, ByVal period As PeriodType, ByVal StartDate As Date, ByVal EndDate As Date)
            Me.Field = which
            Me.Period = period
            Me.StartDate = StartDate
            Me.EndDate = EndDate
        End Sub

        Public Overrides Function ToString() As String
            Return Config.DescriptionList(Me.Field) & " (" & DLM.DFN(Me.Field) & ")"
        End Function

        Public Field As DLM.FieldIDs
        Public Period As PeriodType
        Public StartDate As Date
        Public EndDate As Date
        Public Enum PeriodType As Byte
            Today = 0
            LastWeek
            LastMonth
            LastYear
            Fixed
            Unknown
        End Enum

        Public Overrides ReadOnly Property FieldDescription() As String
            Get
                If Config Is Nothing Then
                    Return DLM.DFN(Field)
                Else
                    Return Config.DescriptionList(Field)
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Dim Buffer As String = Me.FieldDescription
                Select Case Period
                    Case PeriodType.Fixed
                        ' Comparing with Nothing tests for Date.MinValue. A Fixed filter without
                        ' an end date is described as "after the start".
                        If Me.EndDate = Nothing Then
                            Return Buffer & Config.trans.late(773, " nach dem ") & Me.StartDate.ToShortDateString
                        Else
                            Return Buffer & Config.trans.late(774, " zwischen dem ") & Me.StartDate.ToShortDateString & _
                                Config.trans.late(775, " und dem ") & Me.EndDate.ToShortDateString
                        End If
                    Case PeriodType.Today
                        Return Config.trans.late(778, "Heute") & Buffer
                    Case PeriodType.LastWeek
                        Return Config.trans.late(779, "Letzte 7 Tage") & Buffer
                    Case PeriodType.LastMonth
                        Return Config.trans.late(780, "Letzter Monat") & Buffer
                    Case PeriodType.LastYear
                        Return Config.trans.late(781, "Letztes Jahr") & Buffer
                    Case Else
                        Return Config.trans.late(238, "Unbekannt") & Buffer
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Prefixes the Config.trans.late text for key 813 to the plain description instead of
        ''' phrasing an inverse range.
        ''' </summary>
        Public Overrides ReadOnly Property NegatedDescription() As String
            Get
                Return Config.trans.late(813, "nicht ") & Description
            End Get
        End Property

        Public Overrides ReadOnly Property MappingName() As String
            Get
                Return DLM.DFN(Field)
            End Get
        End Property

        ''' <summary>
        ''' Never reached through the base RowFilter, because this class overrides RowFilter and
        ''' builds the whole expression itself. The throw guards any other caller.
        ''' </summary>
        Protected Overrides ReadOnly Property RowFilterSuffix() As String
            Get
                Throw New InvalidOperationException("RowFilterSuffix in FilterDateField")
            End Get
        End Property

        ''' <summary>
        ''' Checks the column first and returns the shared FALSE literal if it is missing. It then
        ''' picks a start date: the stored dates for Fixed, Now minus 7 days, one month or one year
        ''' for the relative periods, and Now for Today. Unknown gets Date.MinValue as its start, so
        ''' its expression compares against that date.
        ''' </summary>
        Default Public Overrides ReadOnly Property RowFilter(ByVal Table As DataTable) As String
            Get
                Dim prefix As String
                If Table.Columns.Contains(MappingName) Then
                    prefix = QuoteColumnName(MappingName)
                Else
                    Return RowFilterNonExistingColumn
                End If

                Dim FilterStart As Date
                Dim FilterEnd As Date = Nothing
                Select Case Period
                    Case PeriodType.Fixed
                        FilterStart = StartDate
                        FilterEnd = EndDate
                    Case PeriodType.Today
                        FilterStart = Now
                    Case PeriodType.LastWeek
                        FilterStart = Now.AddDays(-7)
                    Case PeriodType.LastMonth
                        FilterStart = Now.AddMonths(-1)
                    Case PeriodType.LastYear
                        FilterStart = Now.AddYears(-1)
                    Case Else
                        FilterStart = Nothing
                End Select
                ' The pattern has no time part, so a relative start such as Now minus 7 days is
                ' cut back to midnight of that day. Row filter date literals are written between #
                ' signs in month/day/year order, in the invariant culture: "/" and the Gregorian calendar.
                Dim sFormat As String = "M/d/yyyy"
                Dim sFrom As String = FilterStart.ToString(sFormat, Globalization.CultureInfo.InvariantCulture)

                Dim sTo As String = Nothing
                ' Only Fixed can set an end date. One day is added and compared with <, so rows at
                ' any time on the end day still match. Without an end date the result is an
                ' open-ended >= test.
                If FilterEnd <> Nothing Then
                    sTo = FilterEnd.AddDays(1).ToString(sFormat, Globalization.CultureInfo.InvariantCulture)
                End If

                If sTo Is Nothing Then
                    Return prefix & " >= #" & sFrom & "#"
                Else
                    Return "(" & prefix & " >= #" & sFrom & "# AND " & prefix & " < #" & sTo & "#)"
                End If

            End Get
        End Property

        Public Overrides Function Copy() As Filter
            ' Copies the period and both dates. Relative periods are recomputed each time the copy
            ' renders.
            Return New FilterDateField(Me.Field, Me.Period, Me.StartDate, Me.EndDate)
        End Function
    End Class
End Module
