' Stand-in for ComponentOne's C1FlexGrid Classic grid, which NuGet does not serve: only the members
' that AP110 calls, with Windows Forms' DataGridView doing the work. Row 0 is the header row, so
' grid row r is the DataGridView's row r - 1.
Namespace C1.Win.C1FlexGrid

    Public Enum VisualStyle
        Office2010Blue
    End Enum

    Public Class RowColEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Namespace Classic

        Public Enum EditableSettings
            None
            KbdMouse
        End Enum

        Public Enum SelModeSettings
            ByRow
            ListBox
        End Enum

        Public Class C1FlexGridClassic
            Inherits DataGridView

            ''' <summary>Raised before a cell opens for editing; Cancel keeps it closed.</summary>
            Public Event BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
            ''' <summary>Raised when an edit ends, with the typed text in EditText; Cancel keeps the
            ''' old value, and a new EditText is stored in place of the typed one.</summary>
            Public Event ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs)

            ''' <summary>
            ''' These properties are only stored in this stub and change nothing on screen. In
            ''' ComponentOne's grid they take effect: for instance, ExtendLastCol stretches the last
            ''' column to fill the grid, and VisualStyle sets the grid's look.
            ''' </summary>
            Public Property ColumnInfo As String
            Public Property ExtendLastCol As Boolean
            Public Property GridColorFixed As Color
            Public Property NodeClosedPicture As Image
            Public Property NodeOpenPicture As Image
            Public Property OutlineCol As Integer
            Public Property StyleInfo As String
            Public Property TreeColor As Color
            Public Property VisualStyle As VisualStyle
            ''' <summary>The leading columns that can't be edited.</summary>
            Public Property FixedCols As Integer
            Public Property EditText As String
            Private mStoreText As String

            Public Sub New()
                AllowUserToAddRows = False
                AllowUserToDeleteRows = False
                RowHeadersVisible = False
                Editable = EditableSettings.None
                SelectionMode = SelModeSettings.ByRow
            End Sub

            Public Property Editable As EditableSettings
                Get
                    Return If(Me.ReadOnly, EditableSettings.None, EditableSettings.KbdMouse)
                End Get
                Set(ByVal value As EditableSettings)
                    Me.ReadOnly = (value = EditableSettings.None)
                End Set
            End Property

            Public Shadows Property SelectionMode As SelModeSettings
                Get
                    Return If(MultiSelect, SelModeSettings.ListBox, SelModeSettings.ByRow)
                End Get
                Set(ByVal value As SelModeSettings)
                    MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    MultiSelect = (value = SelModeSettings.ListBox)
                End Set
            End Property

            Public Property RowHeightMin As Integer
                Get
                    Return RowTemplate.Height
                End Get
                Set(ByVal value As Integer)
                    RowTemplate.Height = value
                End Set
            End Property

            ''' <summary>The rows, the header row included: setting fewer drops the last ones, 1 leaves the header alone.</summary>
            Public Shadows Property Rows As Integer
                Get
                    Return MyBase.Rows.Count + 1
                End Get
                Set(ByVal value As Integer)
                    ' Setting a larger count adds no rows in this stub, while ComponentOne's grid
                    ' appends blank rows to reach it. Here only AddItem adds rows.
                    While MyBase.Rows.Count > value - 1
                        MyBase.Rows.RemoveAt(MyBase.Rows.Count - 1)
                    End While
                End Set
            End Property

            Public Property Cols As Integer
                Get
                    Return ColumnCount
                End Get
                Set(ByVal value As Integer)
                    ColumnCount = value
                End Set
            End Property

            ''' <summary>A cell's text; row 0 holds the captions.</summary>
            Public Shadows Property Item(ByVal row As Integer, ByVal col As Integer) As String
                Get
                    If row = 0 Then Return Columns(col).HeaderText
                    Return MyBase.Rows(row - 1).Cells(col).Value & ""
                End Get
                Set(ByVal value As String)
                    If row = 0 Then
                        Columns(col).HeaderText = value
                    Else
                        MyBase.Rows(row - 1).Cells(col).Value = value
                    End If
                End Set
            End Property

            ''' <summary>The current row, 0 when there is none.</summary>
            Public Property Row As Integer
                Get
                    Return If(CurrentCell Is Nothing, 0, CurrentCell.RowIndex + 1)
                End Get
                Set(ByVal value As Integer)
                    If value < 1 Then
                        CurrentCell = Nothing
                    Else
                        CurrentCell = MyBase.Rows(value - 1).Cells(Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index)
                    End If
                End Set
            End Property

            Public WriteOnly Property TopRow As Integer
                Set(ByVal value As Integer)
                    If value >= 1 Then FirstDisplayedScrollingRowIndex = value - 1
                End Set
            End Property

            Public WriteOnly Property ColHidden(ByVal col As Integer) As Boolean
                Set(ByVal value As Boolean)
                    Columns(col).Visible = Not value
                End Set
            End Property

            Public WriteOnly Property ColWidth(ByVal col As Integer) As Integer
                Set(ByVal value As Integer)
                    Columns(col).Width = value
                End Set
            End Property

            Public Function IsSelected(ByVal row As Integer) As Boolean
                Return MyBase.Rows(row - 1).Selected
            End Function

            ''' <summary>The first row from startRow on whose text in col is text, else -1.</summary>
            Public Function FindRow(ByVal text As String, ByVal startRow As Integer, ByVal col As Integer) As Integer
                For liRow As Integer = startRow To Rows - 1
                    If Item(liRow, col) = text Then Return liRow
                Next
                Return -1
            End Function

            ''' <summary>Adds a row whose columns take the tab-separated parts of text.</summary>
            Public Sub AddItem(ByVal text As String)
                Dim lsParts() As String = Split(text, vbTab)
                Dim liRow As Integer = MyBase.Rows.Add()
                For liCol As Integer = 0 To Math.Min(lsParts.Length, ColumnCount) - 1
                    MyBase.Rows(liRow).Cells(liCol).Value = lsParts(liCol)
                Next
            End Sub

            Public Sub RemoveItem(ByVal row As Integer)
                MyBase.Rows.RemoveAt(row - 1)
            End Sub

            Public Shadows Sub AutoSize(ByVal col1 As Integer, ByVal col2 As Integer)
                For liCol As Integer = col1 To col2
                    AutoResizeColumn(liCol)
                Next
            End Sub

            Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
                Dim loArgs As New RowColEventArgs(e.RowIndex + 1, e.ColumnIndex)
                loArgs.Cancel = e.ColumnIndex < FixedCols
                If Not loArgs.Cancel Then RaiseEvent BeforeEdit(Me, loArgs)
                e.Cancel = loArgs.Cancel
                MyBase.OnCellBeginEdit(e)
            End Sub

            ' Runs while the cell still holds its old value. What ValidateEdit leaves is stored when
            ' the edit ends.
            Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
                If IsCurrentCellInEditMode Then
                    Dim loArgs As New ValidateEditEventArgs(e.RowIndex + 1, e.ColumnIndex)
                    EditText = e.FormattedValue & ""
                    RaiseEvent ValidateEdit(Me, loArgs)
                    mStoreText = If(loArgs.Cancel, Item(loArgs.Row, loArgs.Col), EditText)
                End If
                MyBase.OnCellValidating(e)
            End Sub

            Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
                If mStoreText IsNot Nothing Then MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = mStoreText
                mStoreText = Nothing
                MyBase.OnCellEndEdit(e)
            End Sub
        End Class
    End Namespace
End Namespace
