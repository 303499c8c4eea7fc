Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers of the tests: a private copy of the sample settings, rows in the stand-in's tables,
''' and reaching a form's controls the way a user's clicks would.
''' </summary>
Module Support
    ''' <summary>
    ''' A new copy of the sample settings, so that a test that writes leaves the others alone.
    ''' </summary>
    Function NewConfig(Optional ByVal UserName As String = Nothing, Optional ByVal Replace As String = Nothing, Optional ByVal [With] As String = Nothing) As ConfigClass
        Dim file As String = Path.GetTempFileName()
        Dim text As String = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FastFinderCommons.settings"))
        If Replace IsNot Nothing Then text = text.Replace(Replace, [With])
        IO.File.WriteAllText(file, text)
        Return New ConfigClass(file, UserName)
    End Function

    Function SettingsFile(ByVal Config As ConfigClass) As String
        Return CStr(GetType(ConfigClass).GetField("SettingsFile", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Config))
    End Function

    ''' <summary>
    ''' Runs a statement on the stand-in with its values as parameters.
    ''' </summary>
    Sub Sql(ByVal dlm As DLM, ByVal Statement As String, ParamArray Values As Object())
        Dim parameters As SqlParameter() = Values.Select(Function(v, i) New SqlParameter("@p" & i, v)).ToArray()
        CType(dlm.SQLExecute(Statement, 3, "DLM", parameters), SqlDataReader).Close()
        dlm.SQLExecute("", 6, "DLM", Nothing)
    End Sub

    ''' <summary>
    ''' The documents with this extension are exactly the given names.
    ''' </summary>
    Sub Documents(ByVal dlm As DLM, ByVal Extension As String, ParamArray Names As String())
        Sql(dlm, "DELETE FROM DokuTabelle WHERE Erweiterung = @p0", Extension)
        For Each name As String In Names
            Sql(dlm, "INSERT INTO DokuTabelle (filename, Erweiterung) VALUES (@p0, @p1)", name, Extension)
        Next
    End Sub

    Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Clicks a button of a ListBoxMover's toolbar: 0 up, 1 down, 3 add, 4 remove.
    ''' </summary>
    Sub ClickToolbar(ByVal Mover As Control, ByVal Index As Integer)
        Dim toolbar As ToolBar = Find(Of ToolBar)(Mover, "ToolBar1")
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(toolbar, {New ToolBarButtonClickEventArgs(toolbar.Buttons(Index))})
    End Sub

    ''' <summary>
    ''' Runs Action on the next dialog of type T that opens, from the message loop of ShowDialog.
    ''' </summary>
    Sub OnDialog(Of T As Form)(ByVal Action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   timer.Stop()
                                   Action(dialog)
                               End Sub
        timer.Start()
    End Sub
End Module
