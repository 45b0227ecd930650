' Stand-in for ComponentOne's C1DockingTab and C1DockingTabPage (C1Command), which NuGet does not
' serve: only the members that AP110 uses, with Windows Forms' TabControl and TabPage doing the work.
Namespace C1.Win.C1Command

    Public Enum TabStyleEnum
        [Default]
    End Enum

    Public Enum VisualStyle
        [Default]
    End Enum

    Public Class SelectedIndexChangingEventArgs
        Inherits CancelEventArgs

        Public ReadOnly NewIndex As Integer

        Public Sub New(ByVal newIndex As Integer)
            Me.NewIndex = newIndex
        End Sub
    End Class

    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        ''' <summary>Raised before another tab opens; Cancel keeps the current one.</summary>
        Public Event SelectedIndexChanging(ByVal sender As Object, ByVal e As SelectedIndexChangingEventArgs)

        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyleBase As VisualStyle

        Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
            Dim loArgs As New SelectedIndexChangingEventArgs(e.TabPageIndex)
            RaiseEvent SelectedIndexChanging(Me, loArgs)
            e.Cancel = loArgs.Cancel
            MyBase.OnSelecting(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Public Property CaptionText As String
    End Class
End Namespace
