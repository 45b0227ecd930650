''' <summary>
''' Lists the records left in a FitsRS for the user to pick one.
''' </summary>
Public Class frmSelect
    Inherits frmMsg

    ''' <summary>The second field (the name) of the row picked last.</summary>
    Public Shared PickDscp As String
    Private fgSelect As New C1FlexGridClassic

    ''' <summary>
    ''' Shows the records under the captions "h1|h2|...". True on OK with a row picked.
    ''' </summary>
    Public Shared Function PickRST(ByVal poRS As FitsRS, ByVal psHeader As String, ByVal psPrompt As String, ByVal pbFlag As Boolean, ByVal piMode As Integer) As Boolean
        Using loForm As New frmSelect
            loForm.ClientSize = New Size(640, 480)
            loForm.Text = App.Title
            loForm.lblText.Text = psPrompt
            loForm.AddInput(loForm.fgSelect)
            Call FGSetHeader(loForm.fgSelect, psHeader)
            Call FGLoad(loForm.fgSelect, poRS)
            If loForm.ShowDialog() <> DialogResult.OK OrElse loForm.fgSelect.Row < 1 Then
                Return False
            End If
            PickDscp = loForm.fgSelect.Item(loForm.fgSelect.Row, 1)
            Return True
        End Using
    End Function
End Class
