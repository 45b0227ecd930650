''' <summary>
''' A row of MatList: a material of the category MatType.
''' </summary>
Public Class MATLIST

    Public RNo As Integer
    Public MatNo As String
    Public MatName As String
    Public MatUnit As String
    Public MatPrice As Decimal
    Public MatType As String
    Public Remark As String

    ''' <summary>
    ''' Inserts the row, updated now, and sets RNo to its new key. True when inserted.
    ''' </summary>
    Public Function AddNew(ByVal poFC As FitsConn) As Boolean
        Dim loRS As FitsRS
        Dim lsSQL As String = "insert into MatList (MatNo, MatName, MatUnit, MatPrice, MatType, Remark, UpdDate) values (@p0, @p1, @p2, @p3, @p4, @p5, " & poFC.GetDateString & ") returning RNo"
        loRS = poFC.Execute(lsSQL, 0, MatNo, MatName, MatUnit, MatPrice, MatType, Remark)
        If loRS.EOF Then Return False
        RNo = loRS.Value("RNo")
        Return True
    End Function
End Class
