' Stand-in for ComponentOne's C1SizerLight (C1Sizer), which NuGet does not serve: only the members
' that AP110 uses. Once the form has loaded, each resize of the form scales its controls in
' proportion while Enabled, and their fonts too with ResizeFonts.
Namespace C1.Win.C1Sizer

    Public Class C1SizerLight
        Inherits Component
        Implements ISupportInitialize

        Private mSize As Size

        Public Property Enabled As Boolean = True
        Public Property ResizeFonts As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetAutoResize(ByVal form As Form, ByVal value As Boolean)
            If value Then
                AddHandler form.Load, Sub() mSize = form.ClientSize
                AddHandler form.Resize, AddressOf Form_Resize
            End If
        End Sub

        Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs)
            Dim loSize As Size = CType(sender, Form).ClientSize
            If mSize.IsEmpty OrElse loSize.Width = 0 OrElse loSize.Height = 0 Then Return
            If Enabled Then ScaleAll(CType(sender, Form).Controls, loSize.Width / mSize.Width, loSize.Height / mSize.Height)
            mSize = loSize
        End Sub

        ' Children first, so that a font a child takes from its parent is scaled once.
        Private Sub ScaleAll(ByVal poControls As Control.ControlCollection, ByVal pdX As Double, ByVal pdY As Double)
            For Each loControl As Control In poControls
                If Not TypeOf loControl Is DataGridView Then ScaleAll(loControl.Controls, pdX, pdY)
                With loControl
                    .SetBounds(CInt(.Left * pdX), CInt(.Top * pdY), CInt(.Width * pdX), CInt(.Height * pdY))
                    If ResizeFonts Then .Font = New Font(.Font.FontFamily, CSng(.Font.Size * Math.Min(pdX, pdY)), .Font.Style)
                End With
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
