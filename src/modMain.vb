''' <summary>
''' AP110's globals, its shared helpers and its start.
''' </summary>
Module modMain

    ''' <summary>The connection to the database.</summary>
    Public goFC As FitsConn
    ''' <summary>Scratch SQL.</summary>
    Public vSQL As String
    ''' <summary>The format of dates shown to the user.</summary>
    Public gCalendar As String = "yyyy-MM-dd"
    Public gUserID As String
    Public gLOGFile As String
    Public gERRFile As String

    ''' <summary>
    ''' Sets the globals, opens the database named AP110 in App.config and runs the form. The user is
    ''' the operating system's.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        gUserID = Environment.UserName
        gLOGFile = IO.Path.Combine(App.Path, App.EXEName & ".log")
        gERRFile = IO.Path.Combine(App.Path, App.EXEName & ".err")
        Try
            goFC = New FitsConn(Configuration.ConfigurationManager.ConnectionStrings("AP110").ConnectionString)
        Catch ex As CommException
            frmMsg.ShowMsg(ex.Message, App.Title, False)
            Exit Sub
        End Try
        Application.Run(New fmAP110)
    End Sub

    ''' <summary>The text to show for psText.</summary>
    Public Function _T(ByVal psText As String, ByVal psOther As String) As String
        Return psText
    End Function

    ''' <summary>psText as an SQL string literal, its quotes doubled.</summary>
    Public Function QuotStr(ByVal psText As String, ByVal pbFlag As Boolean) As String
        Return "'" & Replace(psText & "", "'", "''") & "'"
    End Function

    ''' <summary>The number in pvValue, 0 for Nothing, DBNull or "".</summary>
    Public Function ValFS(ByVal pvValue As Object) As Double
        If pvValue Is Nothing OrElse IsDBNull(pvValue) Then Return 0
        Return Val(CStr(pvValue))
    End Function

    Public Function FormatFS(ByVal pvValue As Object, ByVal psFormat As String) As String
        Return Format(pvValue, psFormat)
    End Function

    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    Public Function FileExists(ByVal psPath As String) As Boolean
        Return IO.File.Exists(psPath)
    End Function

    ''' <summary>Opens the file in the system's viewer.</summary>
    Public Sub OpenTxtFile(ByVal psPath As String)
        Process.Start(psPath)
    End Sub

    ''' <summary>Appends a timestamped line to the log file.</summary>
    Public Sub WriteLog(ByVal psText As String)
        IO.File.AppendAllText(gLOGFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & psText & vbCrLf)
    End Sub

    ''' <summary>
    ''' Called from a handler's error path: appends the time, the procedure and the error to the
    ''' error file, and tells the user.
    ''' </summary>
    Public Sub ErrorProc(ByVal psProc As String)
        Dim lsMsg As String = psProc & ": " & Err.Number & " " & Err.Description
        IO.File.AppendAllText(gERRFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & lsMsg & vbCrLf)
        frmMsg.ShowMsg(lsMsg, App.Title, False)
    End Sub

    Public Sub DisplblMsg(ByVal poLabel As Label, ByVal psText As String, ByVal piMode As Integer)
        poLabel.Text = psText
    End Sub

    Public Sub initCaption(ByVal poForm As Form, ByVal pbFlag As Boolean)
        poForm.Text = App.Title & " " & App.Version
    End Sub

    ''' <summary>
    ''' Sets the grid's columns and captions from "a|b|...", leaving only the header row. A leading
    ''' &lt; ^ or &gt; aligns the column left, centre or right.
    ''' </summary>
    Public Sub FGSetHeader(ByVal poFG As C1FlexGridClassic, ByVal psHeader As String)
        Dim lsCaps() As String = Split(psHeader, "|")
        Dim liAlign As DataGridViewContentAlignment
        poFG.Rows = 1
        poFG.Cols = lsCaps.Length
        For liCol As Integer = 0 To lsCaps.Length - 1
            Select Case Left(lsCaps(liCol), 1)
                Case "<"
                    liAlign = DataGridViewContentAlignment.MiddleLeft
                Case "^"
                    liAlign = DataGridViewContentAlignment.MiddleCenter
                Case ">"
                    liAlign = DataGridViewContentAlignment.MiddleRight
                Case Else
                    liAlign = DataGridViewContentAlignment.NotSet
            End Select
            poFG.Columns(liCol).DefaultCellStyle.Alignment = liAlign
            poFG.Item(0, liCol) = If(liAlign = DataGridViewContentAlignment.NotSet, lsCaps(liCol), Mid(lsCaps(liCol), 2))
        Next
    End Sub

    ''' <summary>Fills the grid under its header with the rows of psSQL, a row a record.</summary>
    Public Sub FGLoad(ByVal poFG As C1FlexGridClassic, ByVal psSQL As String)
        FGLoad(poFG, goFC.Execute(psSQL, 0))
    End Sub

    ''' <summary>Fills the grid under its header with the records left in poRS.</summary>
    Public Sub FGLoad(ByVal poFG As C1FlexGridClassic, ByVal poRS As FitsRS)
        poFG.Rows = 1
        While poRS.EOF = False
            poFG.AddItem("")
            For liCol As Integer = 0 To poRS.FieldCount - 1
                poFG.Item(poFG.Rows - 1, liCol) = poRS.Value(liCol) & ""
            Next
            poRS.MoveNext()
        End While
    End Sub
End Module
