''' <summary>
''' A message with OK, and with Cancel too when pbSure is set (frmSure). ShowMsg is True on OK.
''' frmSelect and frmANumKey put their own control between the text and the buttons.
''' </summary>
Public Class frmMsg
    Inherits Form

    Protected lblText As New Label
    Protected cmdOK As New Button
    Protected cmdCancel As New Button

    Public Sub New()
        Dim loButtons As New FlowLayoutPanel
        Font = New Font("新細明體", 12.0!)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(440, 200)
        lblText.Dock = DockStyle.Fill
        lblText.Padding = New Padding(12)
        cmdOK.Size = New Size(96, 34)
        cmdOK.Text = "確定"
        cmdOK.DialogResult = DialogResult.OK
        cmdCancel.Size = cmdOK.Size
        cmdCancel.Text = "取消"
        cmdCancel.DialogResult = DialogResult.Cancel
        loButtons.Dock = DockStyle.Bottom
        loButtons.Height = 44
        loButtons.FlowDirection = FlowDirection.RightToLeft
        loButtons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Controls.AddRange(New Control() {lblText, loButtons})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    ''' <summary>Docks poControl under the text, which keeps one line.</summary>
    Protected Sub AddInput(ByVal poControl As Control)
        lblText.Dock = DockStyle.Top
        lblText.Height = 44
        poControl.Dock = DockStyle.Fill
        Controls.Add(poControl)
        poControl.BringToFront()
    End Sub

    Public Shared Function ShowMsg(ByVal psMsg As String, ByVal psTitle As String, ByVal pbSure As Boolean) As Boolean
        Using loForm As New frmMsg
            loForm.Text = psTitle
            loForm.lblText.Text = psMsg
            loForm.cmdCancel.Visible = pbSure
            Return loForm.ShowDialog() = DialogResult.OK
        End Using
    End Function
End Class

''' <summary>
''' Asks the user to confirm: frmMsg with its Cancel button.
''' </summary>
Public Class frmSure
    Inherits frmMsg
End Class
