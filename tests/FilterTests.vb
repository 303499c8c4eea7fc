Imports FastFinderCommons.FilterTypes

Public Class FilterTests
    ''' <summary>
    ''' Four rows whose names contain a quote, the LIKE wildcards '[', ']' and '*', and '%'. One row
    ''' has a null release name and one has a null user-defined value.
    ''' </summary>
    Private Shared ReadOnly Table As DataTable = MakeTable()

    ''' <summary>
    ''' Filters read captions from the shared Config, so it is set before any test builds a
    ''' description.
    ''' </summary>
    Shared Sub New()
        Filter.Config = NewConfig()
    End Sub

    Private Shared Function MakeTable() As DataTable
        Dim t As New DataTable()
        ' Columns are named through DLM.DFN, so they match the names that the filters put into
        ' their expressions.
        t.Columns.Add(DLM.DFN(DLM.FieldIDs.Filename), GetType(String))
        t.Columns.Add(DLM.DFN(DLM.FieldIDs.Status), GetType(Integer))
        t.Columns.Add(DLM.DFN(DLM.FieldIDs.Freigegeben_von), GetType(String))
        t.Columns.Add(DLM.DFN(DLM.FieldIDs.Custom), GetType(Date))
        ' The "UserDef " prefix marks this column as a user-defined field for
        ' FilterUserDefinedStringField.
        t.Columns.Add("UserDef Farbe", GetType(String))
        t.Rows.Add("welle.par", 3, "mueller", #3/1/2026#, "rot")
        t.Rows.Add("o'brien.asm", 1, "o'brien", #3/5/2026 11:00:00 PM#, "blau")
        t.Rows.Add("[alt]*.dft", 0, Nothing, #3/6/2026#, "rot")
        t.Rows.Add("100%.par", 5, "schmidt", #2/28/2026#, Nothing)
        Return t
    End Function

    ''' <summary>The file names of the rows that the filter selects.</summary>
    Private Shared Function Selected(ByVal f As Filter) As String()
        ' f(Table) yields a DataView row filter expression. Ordinal sorting puts digits before '['
        ' before lowercase letters, so results compare regardless of row order.
        Dim view As New DataView(Table, f(Table), "", DataViewRowState.CurrentRows)
        Return view.Cast(Of DataRowView)().Select(Function(r) CStr(r(0))).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function Text(ByVal Field As DLM.FieldIDs, ByVal Value As String, ByVal Compare As FilterStringField.CompareType) As Filter
        Return New FilterStringField(Field, Value, Compare)
    End Function

    <Fact>
    Sub StringFiltersSelectTheirRowsWithQuotesAndWildcardsTakenLiterally()
        Dim name As DLM.FieldIDs = DLM.FieldIDs.Filename
        ' The quote in the value must be escaped in the expression, or the DataView could not
        ' parse it.
        Assert.Equal({"o'brien.asm"}, Selected(Text(name, "o'brien.asm", FilterStringField.CompareType.Equal)))
        ' '[', ']' and '*' in the value are matched literally, so only the one name that begins
        ' with them is selected.
        Assert.Equal({"[alt]*.dft"}, Selected(Text(name, "[alt]*", FilterStringField.CompareType.BeginsWith)))
        ' '%' is literal as well, so Contains matches only the name that holds "%.".
        Assert.Equal({"100%.par"}, Selected(Text(name, "%.", FilterStringField.CompareType.Contains)))
        Assert.Equal({"[alt]*.dft", "o'brien.asm"}, Selected(Text(name, ".par", FilterStringField.CompareType.NotContains)))
        ' A value of Nothing with BeginsWith selects all four rows.
        Assert.Equal(4, Selected(Text(name, Nothing, FilterStringField.CompareType.BeginsWith)).Length)
        Dim mine As New FilterStringField(DLM.FieldIDs.Freigegeben_von, FilterStringField.CurrentUserValue, FilterStringField.CompareType.Equal)
        ' CurrentUserValue becomes Environment.UserName, quoted, and the column name is put in
        ' brackets.
        Assert.Equal("[Freigegeben_von] = '" & Environment.UserName & "'", mine(Table))
    End Sub

    <Fact>
    Sub NumberDateInAndRawFiltersSelectTheirRows()
        Dim status As DLM.FieldIDs = DLM.FieldIDs.Status
        Assert.Equal({"100%.par", "welle.par"}, Selected(New FilterNumberField(status, 3, FilterNumberField.CompareType.GreaterOrEqual)))
        ' A decimal bound works: only status 0 lies below 0.5.
        Assert.Equal({"[alt]*.dft"}, Selected(New FilterNumberField(status, 0.5D, FilterNumberField.CompareType.LessThan)))
        Assert.Equal({"[alt]*.dft", "o'brien.asm", "welle.par"}, Selected(New FilterNumberField(status, 5, FilterNumberField.CompareType.NotEqual)))
        Dim fixedRange As New FilterDateField(DLM.FieldIDs.Custom, FilterDateField.PeriodType.Fixed, #3/1/2026#, #3/5/2026#)
        ' The fixed range covers its whole end day: the row at 11 PM on the end day is selected,
        ' while the rows on the day after and the day before the start are not.
        Assert.Equal({"o'brien.asm", "welle.par"}, Selected(fixedRange))
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' A culture with another calendar gives the same rows, so the dates in the expression do
        ' not depend on the current culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            Assert.Equal({"o'brien.asm", "welle.par"}, Selected(fixedRange))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Without an end date the range is open, and every row from the start day on is selected.
        Assert.Equal({"[alt]*.dft", "o'brien.asm", "welle.par"}, Selected(New FilterDateField(DLM.FieldIDs.Custom, FilterDateField.PeriodType.Fixed, #3/1/2026#, Nothing)))
        Assert.Equal({"100%.par", "welle.par"}, Selected(New FilterIn(DLM.FieldIDs.Filename, New List(Of String) From {"welle.par", "100%.par", "fehlt"})))
        ' An empty list gives an empty expression, which a DataView treats as no filter.
        Assert.Equal("", New FilterIn(DLM.FieldIDs.Filename, New List(Of String)).RowFilter(Table))
        Assert.Equal({"100%.par"}, Selected(New FilterRaw("Status > 4")))
    End Sub

    <Fact>
    Sub CombinatorsAndNegationsNestTheirFilters()
        Dim par As Filter = Text(DLM.FieldIDs.Filename, ".par", FilterStringField.CompareType.Contains)
        Dim released As New FilterNumberField(DLM.FieldIDs.Status, 3, FilterNumberField.CompareType.Equal)
        Assert.Equal({"welle.par"}, Selected(New FilterCombinator(par, released, CombinatorType.CombAnd)))
        Assert.Equal({"100%.par", "welle.par"}, Selected(New FilterCombinator(par, released, CombinatorType.CombOr)))
        ' The negation selects exactly the rows that the And combination leaves out.
        Assert.Equal({"100%.par", "[alt]*.dft", "o'brien.asm"}, Selected(New FilterNegation(New FilterCombinator(par, released, CombinatorType.CombAnd))))
        Assert.Equal("", New FilterCombinator(New Filter() {}, CombinatorType.CombOr).RowFilter(Table))
    End Sub

    <Fact>
    Sub AColumnTheTableLacksSelectsNothing()
        Dim lacking As New DataTable()
        lacking.Columns.Add("andere")
        lacking.Rows.Add("x")
        Dim f As Filter = Text(DLM.FieldIDs.Filename, "x", FilterStringField.CompareType.Equal)
        ' When the table lacks the field's column, the expression is FALSE, so the view selects
        ' nothing instead of failing on an unknown column name.
        Assert.Equal("FALSE", f(lacking))
        Assert.Equal("FALSE", New FilterDateField(DLM.FieldIDs.Custom, FilterDateField.PeriodType.Today).RowFilter(lacking))
        Assert.Empty(New DataView(lacking, f(lacking), "", DataViewRowState.CurrentRows).Cast(Of DataRowView)())
    End Sub

    <Fact>
    Sub TodayLeavesOutYesterday()
        Dim days As New DataTable()
        days.Columns.Add(DLM.DFN(DLM.FieldIDs.Custom), GetType(Date))
        ' One hour before midnight belongs to yesterday and is left out, while midnight today is
        ' kept.
        days.Rows.Add(Today.AddHours(-1))
        days.Rows.Add(Today)
        Dim f As New FilterDateField(DLM.FieldIDs.Custom, FilterDateField.PeriodType.Today)
        Assert.Equal({Today}, New DataView(days, f(days), "", DataViewRowState.CurrentRows).Cast(Of DataRowView)().Select(Function(r) CDate(r(0))))
    End Sub

    <Fact>
    Sub UserDefinedFieldsMapToTheirPrefixedColumns()
        ' Get_AllNames returns the user-defined column names without their "UserDef " prefix.
        Assert.Equal({"Farbe"}, FilterUserDefinedStringField.Get_AllNames(Table))
        Dim red As New FilterUserDefinedStringField("Farbe", "rot", FilterStringField.CompareType.Equal)
        ' The row with a null colour is not selected.
        Assert.Equal({"[alt]*.dft", "welle.par"}, Selected(red))
        Assert.Equal("Farbe ist 'rot'", red.Description)
    End Sub

    <Fact>
    Sub CombinatorDescriptionsJoinThePartsInGerman()
        Dim parts As Filter() = {New FilterRaw("A"), New FilterRaw("B"), New FilterRaw("C")}
        ' Parts are joined with commas and "und" or "oder" before the last one, and a single part
        ' stands alone.
        Assert.Equal("A, B und C", New FilterCombinator(parts, CombinatorType.CombAnd).Description)
        Assert.Equal("A oder B", New FilterCombinator(parts(0), parts(1), CombinatorType.CombOr).Description)
        Assert.Equal("A", New FilterCombinator(parts(0), CombinatorType.CombOr).Description)
        ' A negated And reads "entweder ... oder" over the negated parts, and a negated Or reads
        ' "weder ... noch".
        Assert.Equal("entweder NOT (A), NOT (B) oder NOT (C)", New FilterCombinator(parts, CombinatorType.CombAnd).NegatedDescription)
        Assert.Equal("weder A, B noch C", New FilterCombinator(parts, CombinatorType.CombOr).NegatedDescription)
        Assert.Equal("NOT (A)", New FilterCombinator(parts(0), CombinatorType.CombOr).NegatedDescription)
        ' Two negations cancel and give back the original description.
        Assert.Equal("A, B und C", New FilterNegation(New FilterNegation(New FilterCombinator(parts, CombinatorType.CombAnd))).Description)
    End Sub

    <Fact>
    Sub FieldDescriptionsAndTheirNegations()
        Dim released As New FilterNumberField(DLM.FieldIDs.Status, 3, FilterNumberField.CompareType.GreaterOrEqual)
        Assert.Equal("Status ist größer oder gleich 3", released.Description)
        ' The negation of "greater or equal" is described as "less than".
        Assert.Equal("Status ist kleiner 3", released.NegatedDescription)
        Dim since As New FilterDateField(DLM.FieldIDs.Status, FilterDateField.PeriodType.Fixed, #3/1/2026#, Nothing)
        ' The date is shown in the current culture's short date format.
        Assert.Equal("nicht Status nach dem " & #3/1/2026#.ToShortDateString(), since.NegatedDescription)
        Dim by As New FilterStringField(DLM.FieldIDs.Freigegeben_von, "mueller", FilterStringField.CompareType.Equal)
        Assert.Equal("ist nicht freigegeben von 'mueller'", by.NegatedDescription)
        ' An empty value is shown as "<leer>".
        Assert.Equal("Dateiname beginnt nicht mit <leer>", Text(DLM.FieldIDs.Filename, "", FilterStringField.CompareType.BeginsWith).NegatedDescription)
    End Sub

    <Fact>
    Sub ACopyIsIndependentOfItsOriginal()
        Dim inner As New FilterStringField(DLM.FieldIDs.Filename, "welle", FilterStringField.CompareType.BeginsWith)
        Dim original As New FilterCombinator(inner, New FilterIn(DLM.FieldIDs.Filename, New List(Of String) From {"a"}), CombinatorType.CombOr)
        ' The copy is deep: later changes to the inner field, the In list and the combinator leave
        ' the copy's expression as it was.
        Dim copy As Filter = New FilterNegation(original).Copy()
        inner.Value = "o'brien"
        CType(original.Filters(1), FilterIn).add(New List(Of String) From {"b"})
        original.add(New FilterRaw("TRUE"))
        ' The Or parts are wrapped in parentheses, and NOT wraps the whole combination.
        Assert.Equal("NOT (([filename] LIKE 'welle%' OR [filename] IN ('a')))", copy(Table))
    End Sub
End Class
