' Stand-in for DevExpress.XtraGrid (GridControl, GridView, GridColumn): a read-only, row-select
' DataGridView that shows the rows of its DataSource through the view's columns' field names. A row
' handle is the row's index in the data source. Only the members the program calls.

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Inherits ComponentModel.Component
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Visible As Boolean = True
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridView
        Inherits ComponentModel.Component
        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public ReadOnly Property Columns As New List(Of Global.DevExpress.XtraGrid.Columns.GridColumn)
        Public Property GridControl As GridControl

        Private m_focused As Integer = 0

        ''' <summary>Index of the focused row in the data source; InvalidRowHandle when none.</summary>
        Public Property FocusedRowHandle As Integer
            Get
                If m_focused < 0 OrElse m_focused >= DataRowCount Then Return InvalidRowHandle
                Return m_focused
            End Get
            Set(value As Integer)
                m_focused = value
                If GridControl IsNot Nothing Then GridControl.ShowFocusedRow()
            End Set
        End Property

        ''' <summary>Set by the grid when the user moves to another row.</summary>
        Friend Sub SetFocused(rowHandle As Integer)
            m_focused = rowHandle
        End Sub

        ''' <summary>Rows in the data source (the grid's rows may not be built yet while it is hidden).</summary>
        Public ReadOnly Property DataRowCount As Integer
            Get
                If GridControl Is Nothing Then Return 0
                Dim src = GridControl.DataSource
                If TypeOf src Is ComponentModel.IListSource Then src = CType(src, ComponentModel.IListSource).GetList()
                Dim list = TryCast(src, IList)
                Return If(list Is Nothing, 0, list.Count)
            End Get
        End Property

        ''' <summary>The stand-in does not group rows.</summary>
        Public Function IsGroupRow(rowHandle As Integer) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits DataGridView
        Private m_view As Views.Grid.GridView
        ''' <summary>Raised for a key pressed in the grid before the grid handles it; Handled stops it.</summary>
        Public Event ProcessGridKey As KeyEventHandler

        Public Sub New()
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            MultiSelect = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            BackgroundColor = SystemColors.Window
        End Sub

        Public Property MainView As Views.Grid.GridView
            Get
                Return m_view
            End Get
            Set(value As Views.Grid.GridView)
                m_view = value
                If value IsNot Nothing Then value.GridControl = Me
            End Set
        End Property

        ''' <summary>The rows' source; the view's columns pick the fields shown (all fields if it has none).</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                If Columns.Count = 0 Then
                    Dim cols = If(m_view Is Nothing, New List(Of Global.DevExpress.XtraGrid.Columns.GridColumn), m_view.Columns)
                    AutoGenerateColumns = (cols.Count = 0)
                    For Each c In cols
                        Dim dc As New DataGridViewTextBoxColumn With {.Name = c.Name, .DataPropertyName = c.FieldName, .HeaderText = c.Caption, .Visible = c.Visible}
                        Columns.Add(dc)
                    Next
                End If
                MyBase.DataSource = value
            End Set
        End Property

        ''' <summary>Reads the rows again from the data source (a list raises no change notices).</summary>
        Public Sub RefreshDataSource()
            Dim ds = MyBase.DataSource
            MyBase.DataSource = Nothing
            MyBase.DataSource = ds
        End Sub

        ''' <summary>Moves the grid's current row to the view's focused row, once the rows are there.</summary>
        Friend Sub ShowFocusedRow()
            If m_view Is Nothing Then Exit Sub
            Dim row = m_view.FocusedRowHandle
            Dim col = Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(c) c.Visible)
            If row >= 0 AndAlso row < Rows.Count AndAlso col IsNot Nothing Then CurrentCell = Rows(row).Cells(col.Index)
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            ShowFocusedRow()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then ShowFocusedRow()
        End Sub

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDown(e)
            If e.RowIndex >= 0 AndAlso m_view IsNot Nothing Then m_view.SetFocused(e.RowIndex)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            RaiseEvent ProcessGridKey(Me, e)
            If e.Handled Then Exit Sub
            MyBase.OnKeyDown(e)
            If m_view IsNot Nothing AndAlso CurrentCellAddress.Y >= 0 Then m_view.SetFocused(CurrentCellAddress.Y)
        End Sub
    End Class
End Namespace
