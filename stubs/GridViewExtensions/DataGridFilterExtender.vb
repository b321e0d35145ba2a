' Stand-in for the GridViewExtensions grid-filter library: filter boxes above a DataGridView.

Namespace GridViewExtensions

    Public Enum FilterPosition
        [Default]
        Top
    End Enum

    Public Enum LogicalOperators
        [And]
        [Or]
    End Enum

    ''' <summary>
    ''' At Top, shows a TextBox above each visible column of DataGridView and turns the non-empty
    ''' boxes, joined by Operator, into the row filter of the grid's data source. At Default the
    ''' boxes are hidden (their filter stays until ClearFilters).
    ''' </summary>
    Public Class DataGridFilterExtender
        Inherits Component
        Implements ISupportInitialize

        Private _grid As DataGridView
        Private _position As FilterPosition = FilterPosition.Default
        Private _operator As LogicalOperators = LogicalOperators.And
        Private _factory As New DefaultGridFilterFactory()
        ' Filters by data column name, so they (and their text) survive columns being regenerated.
        Private _filters As New Dictionary(Of String, TextGridFilter)
        Private _initializing As Boolean
        Private _busy As Boolean
        Private _shift As Integer ' how far the grid has been moved down for the boxes

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AutoAdjustGridPosition As Boolean = True

        ''' <summary>Kept for the designer; the stand-in shows no filter caption.</summary>
        Public Property FilterTextVisible As Boolean = True

        Public Property DataGridView As DataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                If value Is _grid Then Return
                If _grid IsNot Nothing Then
                    RestoreGrid()
                    Hook(False)
                    RemoveFilters()
                End If
                _grid = value
                If _grid IsNot Nothing Then Hook(True)
                Refresh()
            End Set
        End Property

        Public Property FilterBoxPosition As FilterPosition
            Get
                Return _position
            End Get
            Set(value As FilterPosition)
                _position = value
                Refresh()
            End Set
        End Property

        Public Property FilterFactory As DefaultGridFilterFactory
            Get
                Return _factory
            End Get
            Set(value As DefaultGridFilterFactory)
                _factory = IIf(value Is Nothing, New DefaultGridFilterFactory(), value)
                RemoveFilters() ' new factory: new filters
                Refresh()
                ApplyFilters()
            End Set
        End Property

        Public Property [Operator] As LogicalOperators
            Get
                Return _operator
            End Get
            Set(value As LogicalOperators)
                _operator = value
                ApplyFilters()
            End Set
        End Property

        ''' <summary>Empties every box and removes the row filter.</summary>
        Public Sub ClearFilters()
            _busy = True
            Try
                For Each f As TextGridFilter In _filters.Values
                    f.TextBox.Text = ""
                Next
            Finally
                _busy = False
            End Try
            ApplyFilters()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Refresh()
        End Sub

        Private Sub Hook(add As Boolean)
            If add Then
                AddHandler _grid.DataBindingComplete, AddressOf Grid_Changed
                AddHandler _grid.ColumnAdded, AddressOf Grid_Changed
                AddHandler _grid.ColumnRemoved, AddressOf Grid_Changed
                AddHandler _grid.ColumnStateChanged, AddressOf Grid_Changed
                AddHandler _grid.ColumnWidthChanged, AddressOf Grid_Changed
                AddHandler _grid.ColumnDisplayIndexChanged, AddressOf Grid_Changed
                AddHandler _grid.Scroll, AddressOf Grid_Changed
                AddHandler _grid.RowHeadersWidthChanged, AddressOf Grid_Changed
                AddHandler _grid.ParentChanged, AddressOf Grid_Changed
                AddHandler _grid.LocationChanged, AddressOf Grid_Changed
                AddHandler _grid.SizeChanged, AddressOf Grid_Changed
                AddHandler _grid.VisibleChanged, AddressOf Grid_Changed
            Else
                RemoveHandler _grid.DataBindingComplete, AddressOf Grid_Changed
                RemoveHandler _grid.ColumnAdded, AddressOf Grid_Changed
                RemoveHandler _grid.ColumnRemoved, AddressOf Grid_Changed
                RemoveHandler _grid.ColumnStateChanged, AddressOf Grid_Changed
                RemoveHandler _grid.ColumnWidthChanged, AddressOf Grid_Changed
                RemoveHandler _grid.ColumnDisplayIndexChanged, AddressOf Grid_Changed
                RemoveHandler _grid.Scroll, AddressOf Grid_Changed
                RemoveHandler _grid.RowHeadersWidthChanged, AddressOf Grid_Changed
                RemoveHandler _grid.ParentChanged, AddressOf Grid_Changed
                RemoveHandler _grid.LocationChanged, AddressOf Grid_Changed
                RemoveHandler _grid.SizeChanged, AddressOf Grid_Changed
                RemoveHandler _grid.VisibleChanged, AddressOf Grid_Changed
            End If
        End Sub

        Private Sub Grid_Changed(sender As Object, e As EventArgs)
            If Not _busy Then Refresh()
        End Sub

        ''' <summary>Makes one filter per grid column, then places or hides the boxes.</summary>
        Private Sub Refresh()
            If _initializing OrElse _busy OrElse _grid Is Nothing Then Return
            _busy = True
            Try
                Dim table As DataTable = SourceTable()
                Dim keys As New HashSet(Of String)
                For Each col As DataGridViewColumn In _grid.Columns
                    Dim key As String = ColumnKey(col)
                    keys.Add(key)
                    If Not _filters.ContainsKey(key) Then
                        Dim type As Type = col.ValueType
                        If table IsNot Nothing AndAlso table.Columns.Contains(key) Then type = table.Columns(key).DataType
                        Dim f As TextGridFilter = _factory.CreateGridFilter(key, type)
                        f.TextBox.Visible = False
                        AddHandler f.TextBox.TextChanged, AddressOf Box_TextChanged
                        _filters.Add(key, f)
                    End If
                Next
                For Each key As String In New List(Of String)(_filters.Keys)
                    If Not keys.Contains(key) Then RemoveFilter(key)
                Next
                PlaceBoxes()
            Finally
                _busy = False
            End Try
        End Sub

        Private Sub PlaceBoxes()
            Dim parent As Control = _grid.Parent
            Dim show As Boolean = _position = FilterPosition.Top AndAlso parent IsNot Nothing AndAlso _grid.Visible
            If Not show Then
                RestoreGrid()
                For Each f As TextGridFilter In _filters.Values
                    f.TextBox.Visible = False
                Next
                Return
            End If
            Dim h As Integer = New TextBox().PreferredHeight
            If AutoAdjustGridPosition AndAlso _shift = 0 Then
                _shift = h
                _grid.SetBounds(_grid.Left, _grid.Top + h, _grid.Width, Math.Max(0, _grid.Height - h))
            End If
            Dim border As Integer = (_grid.Width - _grid.ClientSize.Width) \ 2
            Dim top As Integer = IIf(_shift > 0, _grid.Top - h, _grid.Top + border)
            For Each col As DataGridViewColumn In _grid.Columns
                Dim f As TextGridFilter = _filters(ColumnKey(col))
                Dim r As Drawing.Rectangle = Drawing.Rectangle.Empty
                If col.Visible Then r = _grid.GetColumnDisplayRectangle(col.Index, False)
                If r.Width > 0 Then
                    If f.TextBox.Parent IsNot parent Then parent.Controls.Add(f.TextBox)
                    f.TextBox.SetBounds(_grid.Left + border + r.X, top, r.Width, h)
                    f.TextBox.Visible = True
                    f.TextBox.BringToFront()
                Else
                    f.TextBox.Visible = False
                End If
            Next
        End Sub

        ''' <summary>Moves the grid back to where it was before the boxes were shown.</summary>
        Private Sub RestoreGrid()
            If _shift = 0 OrElse _grid Is Nothing Then Return
            Dim wasBusy As Boolean = _busy
            _busy = True
            _grid.SetBounds(_grid.Left, _grid.Top - _shift, _grid.Width, _grid.Height + _shift)
            _shift = 0
            _busy = wasBusy
        End Sub

        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If Not _busy Then ApplyFilters()
        End Sub

        ''' <summary>Joins the non-empty boxes of visible columns by Operator into the source's row filter.</summary>
        Private Sub ApplyFilters()
            If _grid Is Nothing Then Return
            Dim parts As New List(Of String)
            For Each col As DataGridViewColumn In _grid.Columns
                Dim f As TextGridFilter = Nothing
                If col.Visible AndAlso _filters.TryGetValue(ColumnKey(col), f) Then
                    Dim cond As String = f.GetFilter()
                    If cond <> "" Then parts.Add("(" & cond & ")")
                End If
            Next
            Dim expr As String = String.Join(CStr(IIf(_operator = LogicalOperators.Or, " OR ", " AND ")), parts)
            Dim source As Object = _grid.DataSource
            If TypeOf source Is BindingSource Then
                DirectCast(source, BindingSource).Filter = IIf(expr = "", Nothing, expr)
            ElseIf TypeOf source Is DataView Then
                DirectCast(source, DataView).RowFilter = expr
            ElseIf TypeOf source Is DataTable Then
                DirectCast(source, DataTable).DefaultView.RowFilter = expr
            End If
        End Sub

        ''' <summary>The DataTable behind the grid's source, if there is one.</summary>
        Private Function SourceTable() As DataTable
            Dim source As Object = _grid.DataSource
            If TypeOf source Is BindingSource Then source = DirectCast(source, BindingSource).List
            If TypeOf source Is DataView Then Return DirectCast(source, DataView).Table
            Return TryCast(source, DataTable)
        End Function

        Private Shared Function ColumnKey(col As DataGridViewColumn) As String
            Return IIf(String.IsNullOrEmpty(col.DataPropertyName), col.Name, col.DataPropertyName)
        End Function

        Private Sub RemoveFilter(key As String)
            Dim box As TextBox = _filters(key).TextBox
            RemoveHandler box.TextChanged, AddressOf Box_TextChanged
            If box.Parent IsNot Nothing Then box.Parent.Controls.Remove(box)
            box.Dispose()
            _filters.Remove(key)
        End Sub

        Private Sub RemoveFilters()
            For Each key As String In New List(Of String)(_filters.Keys)
                RemoveFilter(key)
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _grid IsNot Nothing Then
                Hook(False)
                RemoveFilters()
                _grid = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
