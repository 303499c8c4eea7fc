Imports System.Data.SqlClient

''' <summary>
''' The database layer: field ids and their column names, the tables, and SQL execution on the
''' SQL Server that the settings name.
''' </summary>
Public Class DLM
    Public Enum FieldIDs
        Filename
        Erweiterung
        Status
        Freigegeben_von
        Custom
    End Enum

    Public Class DBTable
        Public ReadOnly Name As String
        Public Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

    ''' <summary>
    ''' Table 0 holds the documents, table 6 the documents that are open at the moment.
    ''' </summary>
    Public Shared ReadOnly Tables As New Dictionary(Of Integer, DBTable) From {
        {0, New DBTable("DokuTabelle")},
        {6, New DBTable("OpenDoks")}}

    ''' <summary>
    ''' The database column name of a field.
    ''' </summary>
    Public Shared Function DFN(ByVal Field As FieldIDs) As String
        If Field = FieldIDs.Filename Then Return "filename"
        Return Field.ToString()
    End Function

    Public Shared Function getDate(ByVal Value As Object, ByVal DefaultValue As Date) As Date
        If Value Is Nothing OrElse IsDBNull(Value) Then Return DefaultValue
        Return CDate(Value)
    End Function

    Private ConnectionSetting As String
    Private Connection As SqlConnection

    ''' <summary>
    ''' Takes the server address and the credentials from the setting SQLConnection.
    ''' </summary>
    Public Sub New(ByVal Config As Configuration.ConfigClass)
        ConnectionSetting = Config.AsString(Configuration.ConfigItem.SQLConnection, "")
    End Sub

    ''' <summary>
    ''' Mode 3 returns the open SqlDataReader of the statement, mode 4 the same for one row, and
    ''' mode 6 closes the connection that the last reader used.
    ''' </summary>
    Public Function SQLExecute(ByVal Statement As String, ByVal Mode As Integer, ByVal Database As String, ByVal Parameters As SqlParameter()) As Object
        Select Case Mode
            Case 3, 4
                Connection = New SqlConnection(ConnectionSetting & ";Initial Catalog=" & Database)
                Connection.Open()
                Dim cmd As New SqlCommand(Statement, Connection)
                If Parameters IsNot Nothing Then cmd.Parameters.AddRange(Parameters)
                If Mode = 4 Then Return cmd.ExecuteReader(CommandBehavior.SingleRow)
                Return cmd.ExecuteReader()
            Case 6
                If Connection IsNot Nothing Then Connection.Close()
                Connection = Nothing
        End Select
        Return Nothing
    End Function
End Class
