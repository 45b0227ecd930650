''' <summary>
''' Asks the user to type a number.
''' </summary>
Public Class frmANumKey
    Inherits frmMsg

    Private txtValue As New TextBox

    ''' <summary>
    ''' Shows psValue for the user to change; OK stores the typed text in psValue and is True.
    ''' </summary>
    Public Shared Function ShowInput2(ByRef psValue As String, ByVal psPrompt As String, ByVal psTitle As String) As Boolean
        Using loForm As New frmANumKey
            loForm.ClientSize = New Size(440, 140)
            loForm.Text = psTitle
            loForm.lblText.Text = psPrompt
            loForm.txtValue.Text = psValue
            loForm.AddInput(loForm.txtValue)
            If loForm.ShowDialog() <> DialogResult.OK Then
                Return False
            End If
            psValue = loForm.txtValue.Text
            Return True
        End Using
    End Function
End Class
