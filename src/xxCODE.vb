''' <summary>
''' A row of xxCode: a code of the list CodeType ('MatType' categories, 'SuppID' suppliers, 'BOMC'
''' stock conversions).
''' </summary>
Public Class xxCODE

    Public RNo As Integer
    Public CodeType As String
    Public Code As String
    Public Dscp As String
    Public Remark As String

    ''' <summary>
    ''' Inserts the row, updated now, and sets RNo to its new key. True when inserted.
    ''' </summary>
    Public Function AddNew(ByVal poFC As FitsConn) As Boolean
        Dim loRS As FitsRS
        Dim lsSQL As String = "insert into xxCode (CodeType, Code, Dscp, Remark, UpdDate) values (@p0, @p1, @p2, @p3, " & poFC.GetDateString & ") returning RNo"
        loRS = poFC.Execute(lsSQL, 0, CodeType, Code, Dscp, Remark)
        If loRS.EOF Then Return False
        RNo = loRS.Value("RNo")
        Return True
    End Function
End Class
