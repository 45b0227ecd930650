''' <summary>
''' The kinds of database that goFC can speak to.
''' </summary>
Public Enum DBType
    Postgres
End Enum

''' <summary>
''' goFC's class: the open connection to the database. Execute runs any statement and hands back
''' the rows it returns.
''' </summary>
Public Class FitsConn

    Public Dscp As DBType = DBType.Postgres
    ''' <summary>The statement that Execute("", n) runs.</summary>
    Public SQL As String = ""
    Private moConn As Npgsql.NpgsqlConnection

    ''' <summary>
    ''' Opens the connection, raising CommException when the server can't be reached.
    ''' </summary>
    Public Sub New(ByVal psConnect As String)
        Try
            moConn = New Npgsql.NpgsqlConnection(psConnect)
            moConn.Open()
        Catch ex As Exception
            Throw New CommException(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs psSQL, or SQL when psSQL is "". The values are passed as the parameters @p0, @p1, ...
    ''' </summary>
    Public Function Execute(ByVal psSQL As String, ByVal piMode As Integer, ByVal ParamArray paValues() As Object) As FitsRS
        If psSQL = "" Then psSQL = SQL
        Using loCmd As New Npgsql.NpgsqlCommand(psSQL, moConn)
            For liIdx As Integer = 0 To paValues.Length - 1
                loCmd.Parameters.AddWithValue("p" & liIdx, paValues(liIdx))
            Next
            Dim loTable As New DataTable
            Using loReader As Npgsql.NpgsqlDataReader = loCmd.ExecuteReader()
                loTable.Load(loReader)
            End Using
            Return New FitsRS(loTable)
        End Using
    End Function

    ''' <summary>The SQL text for the time now.</summary>
    Public ReadOnly Property GetDateString() As String
        Get
            Return "now()"
        End Get
    End Property
End Class

''' <summary>
''' The rows a statement returned, read forward from the first.
''' </summary>
Public Class FitsRS

    Private moTable As DataTable
    Private miRow As Integer

    Public Sub New(ByVal poTable As DataTable)
        moTable = poTable
    End Sub

    Public ReadOnly Property EOF() As Boolean
        Get
            Return miRow >= moTable.Rows.Count
        End Get
    End Property

    Public ReadOnly Property FieldCount() As Integer
        Get
            Return moTable.Columns.Count
        End Get
    End Property

    ''' <summary>
    ''' A field of the current row by its index, or by its name whatever its case (PostgreSQL folds
    ''' names to lower case).
    ''' </summary>
    Public ReadOnly Property Value(ByVal pvField As Object) As Object
        Get
            If TypeOf pvField Is String Then Return moTable.Rows(miRow)(CStr(pvField))
            Return moTable.Rows(miRow)(CInt(pvField))
        End Get
    End Property

    Public Sub MoveNext()
        miRow = miRow + 1
    End Sub
End Class
