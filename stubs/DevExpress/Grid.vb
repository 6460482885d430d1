' Stand-in for DevExpress's WinForms controls: the data grid. The view (GridView) holds the bound
' list, its columns and the rows its auto-filter row lets through, and reads and writes cells by
' reflection; the control (GridControl) only shows the view: a read-only DataGridView in virtual
' mode, a text box per column above it as the auto-filter row and a footer label with the summaries.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Linq
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly grid As New DataGridView With {
            .Name = "Grid", .Dock = DockStyle.Fill, .VirtualMode = True, .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
            .RowHeadersVisible = False, .BackgroundColor = System.Drawing.SystemColors.Window, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Private ReadOnly filterRow As New Panel With {.Name = "AutoFilterRow", .Dock = DockStyle.Top, .Height = 22}
        Private ReadOnly footer As New Label With {.Name = "Footer", .Dock = DockStyle.Bottom, .Height = 20,
            .TextAlign = System.Drawing.ContentAlignment.MiddleLeft}
        ''' <summary>The view's columns the DataGridView shows, in its column order.</summary>
        Private ReadOnly displayed As New List(Of GridColumn)
        Private _mainView As BaseView
        Private _dataSource As Object

        Public Sub New()
            Controls.Add(grid)
            Controls.Add(filterRow)
            Controls.Add(footer)
            AddHandler grid.CellValueNeeded, AddressOf GridCellValueNeeded
            AddHandler grid.ColumnWidthChanged, Sub() LayoutFilterRow()
            AddHandler grid.Scroll, Sub() LayoutFilterRow()
        End Sub

        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public Property MenuManager As Object

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then value.GridControl = Me
                If View IsNot Nothing Then View.SetDataSource(_dataSource) Else UpdateDisplay()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                If View IsNot Nothing Then View.SetDataSource(value)
            End Set
        End Property

        ''' <summary>Reads the bound list again (it may have grown) and shows it.</summary>
        Public Sub RefreshDataSource()
            If View IsNot Nothing Then View.RefreshData()
        End Sub

        Private ReadOnly Property View As GridView
            Get
                Return TryCast(_mainView, GridView)
            End Get
        End Property

        ''' <summary>Shows the view's columns, rows, filter row and footer as they are now.</summary>
        Friend Sub UpdateDisplay()
            Dim columns As List(Of GridColumn) = If(View Is Nothing, New List(Of GridColumn), View.ShownColumns())
            If Not columns.SequenceEqual(displayed) Then
                grid.Rows.Clear()
                grid.Columns.Clear()
                Dim boxes = filterRow.Controls.Cast(Of Control)().ToList()
                filterRow.Controls.Clear()
                boxes.ForEach(Sub(box) box.Dispose())
                displayed.Clear()
                For Each column In columns
                    displayed.Add(column)
                    grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = column.FieldName, .Tag = column,
                        .SortMode = DataGridViewColumnSortMode.NotSortable})
                    Dim box As New TextBox With {.Name = "AutoFilter_" & column.FieldName, .Tag = column, .Text = column.FilterText}
                    Dim filtered = column
                    AddHandler box.TextChanged, Sub(sender, e) filtered.SetFilterText(DirectCast(sender, TextBox).Text)
                    filterRow.Controls.Add(box)
                Next
            End If
            For i As Integer = 0 To displayed.Count - 1
                grid.Columns(i).HeaderText = displayed(i).Caption
            Next
            Dim rows As Integer = If(View Is Nothing OrElse displayed.Count = 0, 0, View.RowCount)
            If rows = 0 Then grid.Rows.Clear() Else grid.RowCount = rows
            grid.Invalidate()
            filterRow.Visible = View IsNot Nothing AndAlso View.OptionsView.ShowAutoFilterRow AndAlso displayed.Count > 0
            footer.Visible = View IsNot Nothing AndAlso View.OptionsView.ShowFooter
            footer.Text = If(View Is Nothing, "", View.FooterText())
            LayoutFilterRow()
        End Sub

        ''' <summary>Shows the row's values again after a cell of it was set.</summary>
        Friend Sub UpdateRow(rowHandle As Integer)
            If rowHandle < grid.RowCount Then grid.InvalidateRow(rowHandle)
        End Sub

        Private Sub GridCellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            If View Is Nothing OrElse e.ColumnIndex >= displayed.Count Then Return
            e.Value = View.GetRowCellValue(e.RowIndex, displayed(e.ColumnIndex).FieldName)
        End Sub

        ''' <summary>Puts each filter box over its column.</summary>
        Private Sub LayoutFilterRow()
            Dim x As Integer = 1 - grid.HorizontalScrollingOffset
            For Each box As Control In filterRow.Controls
                Dim column = grid.Columns(displayed.IndexOf(DirectCast(box.Tag, GridColumn)))
                box.SetBounds(x, 0, column.Width, filterRow.Height)
                x += column.Width
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateDisplay()
        End Sub
    End Class

    ''' <summary>A column's footer summary; for Count, the number of rows shown.</summary>
    Public Class GridColumnSummaryItem
        Private ReadOnly column As GridColumn
        Private _summaryType As SummaryItemType

        Friend Sub New(column As GridColumn)
            Me.column = column
        End Sub

        Public Property FieldName As String

        Public Property SummaryType As SummaryItemType
            Get
                Return _summaryType
            End Get
            Set(value As SummaryItemType)
                _summaryType = value
                If column.View IsNot Nothing Then column.View.Changed()
            End Set
        End Property

        Public ReadOnly Property SummaryValue As Object
            Get
                If SummaryType = SummaryItemType.Count AndAlso column.View IsNot Nothing Then Return column.View.RowCount
                Return Nothing
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property GridControl As GridControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RowCellCustomDrawEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    ''' <summary>
    ''' The grid's data: a bound IList, one column per public property of the first item when bound
    ''' with no columns, and the rows the auto-filter row lets through. Row handles index those rows.
    ''' </summary>
    Partial Public Class GridView
        Inherits BaseView

        Private list As IList
        Private ReadOnly rows As New List(Of Object)

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsView As New GridOptionsView

        ''' <summary>Declared for the program's handler; never raised.</summary>
        Public Event CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs)

        Public ReadOnly Property RowCount As Integer
            Get
                Return rows.Count
            End Get
        End Property

        ''' <summary>The property fieldName of the row's object; Nothing when there is no such row or property.</summary>
        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim prop = FindProperty(rowHandle, fieldName)
            If prop Is Nothing Then Return Nothing
            Return prop.GetValue(rows(rowHandle), Nothing)
        End Function

        ''' <summary>Sets the property, converting value to its type; ignored when there is no such row or property.</summary>
        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim prop = FindProperty(rowHandle, fieldName)
            If prop Is Nothing OrElse Not prop.CanWrite Then Return
            Dim type = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                value = Nothing
            ElseIf Not type.IsInstanceOfType(value) Then
                If type.IsEnum Then
                    value = If(TypeOf value Is String, [Enum].Parse(type, value), [Enum].ToObject(type, value))
                Else
                    value = Convert.ChangeType(value, type, CultureInfo.CurrentCulture)
                End If
            End If
            prop.SetValue(rows(rowHandle), value, Nothing)
            If GridControl IsNot Nothing Then GridControl.UpdateRow(rowHandle)
        End Sub

        Private Function FindProperty(rowHandle As Integer, fieldName As String) As PropertyInfo
            If rowHandle < 0 OrElse rowHandle >= rows.Count OrElse rows(rowHandle) Is Nothing Then Return Nothing
            Return rows(rowHandle).GetType().GetProperty(fieldName)
        End Function

        Friend Sub SetDataSource(dataSource As Object)
            list = TryCast(dataSource, IList)
            RefreshData()
        End Sub

        ''' <summary>Makes the columns if there are none yet, then filters the list's rows again.</summary>
        Friend Sub RefreshData()
            If Columns.Count = 0 AndAlso list IsNot Nothing AndAlso list.Count > 0 AndAlso list(0) IsNot Nothing Then
                Dim index As Integer = 0
                For Each prop In list(0).GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance).OrderBy(Function(p) p.MetadataToken)
                    If Not prop.CanRead OrElse prop.GetGetMethod() Is Nothing OrElse prop.GetIndexParameters().Length > 0 Then Continue For
                    Columns.Add(New GridColumn With {.FieldName = prop.Name, .VisibleIndex = index,
                        .Caption = Regex.Replace(prop.Name, "(?<=\p{Ll})(?=\p{Lu})", " ")})
                    index += 1
                Next
            End If
            ApplyFilter()
        End Sub

        ''' <summary>Keeps the list's items that match every column's filter text, then shows them.</summary>
        Friend Sub ApplyFilter()
            rows.Clear()
            If list IsNot Nothing Then
                For Each item In list
                    If Matches(item) Then rows.Add(item)
                Next
            End If
            Changed()
        End Sub

        Private Function Matches(item As Object) As Boolean
            For Each column In Columns
                If String.IsNullOrEmpty(column.FilterText) Then Continue For
                If item Is Nothing Then Return False
                Dim prop = item.GetType().GetProperty(column.FieldName)
                Dim text As String = If(prop Is Nothing, "", Convert.ToString(prop.GetValue(item, Nothing)))
                If column.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains Then
                    If text.IndexOf(column.FilterText, StringComparison.CurrentCultureIgnoreCase) < 0 Then Return False
                ElseIf Not text.StartsWith(column.FilterText, StringComparison.CurrentCultureIgnoreCase) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>Shows the view again if it is its control's main view.</summary>
        Friend Sub Changed()
            If GridControl IsNot Nothing AndAlso GridControl.MainView Is Me Then GridControl.UpdateDisplay()
        End Sub

        ''' <summary>The visible columns by VisibleIndex.</summary>
        Friend Function ShownColumns() As List(Of GridColumn)
            Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
        End Function

        ''' <summary>Each summary as "Count: 5", the columns' summaries side by side.</summary>
        Friend Function FooterText() As String
            Dim parts As New List(Of String)
            For Each column In Columns
                If column.SummaryItem.SummaryType <> SummaryItemType.None Then
                    parts.Add(column.SummaryItem.SummaryType.ToString() & ": " & Convert.ToString(column.SummaryItem.SummaryValue))
                End If
            Next
            Return String.Join("    ", parts)
        End Function
    End Class

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property HeaderFilterButtonShowMode As DevExpress.XtraEditors.Controls.FilterButtonShowMode
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowFooter As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Enum AutoFilterCondition
        [Default]
        BeginsWith
        Contains
    End Enum

    Public Class GridColumn
        Friend View As GridView
        Friend FilterText As String = ""

        Public Sub New()
            OptionsFilter = New OptionsColumnFilter(Me)
            SummaryItem = New GridColumnSummaryItem(Me)
        End Sub

        Public Property FieldName As String
        Public Property Caption As String
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public ReadOnly Property OptionsFilter As OptionsColumnFilter
        Public ReadOnly Property SummaryItem As GridColumnSummaryItem

        ''' <summary>What the column's auto-filter box holds; the view is filtered again.</summary>
        Friend Sub SetFilterText(text As String)
            FilterText = text
            If View IsNot Nothing Then View.ApplyFilter()
        End Sub
    End Class

    ''' <summary>How the column's auto-filter text matches a cell: Contains, or else BeginsWith.</summary>
    Public Class OptionsColumnFilter
        Private ReadOnly column As GridColumn
        Private _condition As AutoFilterCondition

        Friend Sub New(column As GridColumn)
            Me.column = column
        End Sub

        Public Property AutoFilterCondition As AutoFilterCondition
            Get
                Return _condition
            End Get
            Set(value As AutoFilterCondition)
                _condition = value
                If column.FilterText <> "" Then column.SetFilterText(column.FilterText)
            End Set
        End Property
    End Class

    ''' <summary>A view's columns; Item(fieldName) is the column of that field, or Nothing.</summary>
    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly view As GridView

        Friend Sub New(view As GridView)
            Me.view = view
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.FieldName = fieldName)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = view
            view.ApplyFilter()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).View = Nothing
            MyBase.RemoveItem(index)
            view.ApplyFilter()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each column In Me
                column.View = Nothing
            Next
            MyBase.ClearItems()
            view.ApplyFilter()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum FilterButtonShowMode
        [Default]
        SmartTag
    End Enum

End Namespace
