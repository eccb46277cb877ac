' 本文件是ObjectListView库（BrightIdeasSoftware）的替身：NuGet上没有该库，这里只写出
' NewSchoolProperties及其设计器用到的成员，用普通ListView把对象列表显示出来。
Imports System.ComponentModel

''' <summary>
''' 以对象为行的列表：每个对象一行，每列显示对象上AspectName属性的值
''' </summary>
Public Class ObjectListView
    Inherits ListView
    Implements ISupportInitialize

    Public Enum ColumnSelectBehaviour
        None
    End Enum

    Private _Objects As New ArrayList

    ''' <summary>
    ''' 所有列，含IsVisible为False的列
    ''' </summary>
    Public ReadOnly Property AllColumns As New List(Of OLVColumn)
    ''' <summary>
    ''' These settings are only stored here and nothing in this stub reads them, whereas
    ''' ObjectListView uses them for cell editing, row height and the column-selection menu.
    ''' </summary>
    Public Property CellEditUseWholeCell As Boolean
    Public Property RowHeight As Integer = -1
    Public Property SelectColumnsOnRightClick As Boolean = True
    Public Property SelectColumnsOnRightClickBehaviour As ColumnSelectBehaviour

    ''' <summary>
    ''' 每建一行触发一次，e.Model为该行的对象，e.Item为该行
    ''' </summary>
    Public Event FormatRow As EventHandler(Of FormatRowEventArgs)

    Public ReadOnly Property Objects As IEnumerable
        Get
            Return _Objects
        End Get
    End Property

    ''' <summary>
    ''' 只选中一行时为该行的对象，否则为Nothing
    ''' </summary>
    Public ReadOnly Property SelectedObject As Object
        Get
            If SelectedIndices.Count <> 1 Then Return Nothing
            Return _Objects(SelectedIndices(0))
        End Get
    End Property

    ''' <summary>
    ''' 选中各行的对象，按行序
    ''' </summary>
    Public ReadOnly Property SelectedObjects As IList
        Get
            Dim res As New ArrayList
            For Each i As Integer In SelectedIndices
                res.Add(_Objects(i))
            Next
            Return res
        End Get
    End Property

    ''' <summary>
    ''' 只选中一行时为其行号，否则为-1；设为行号则只选中该行，设为-1则不选
    ''' </summary>
    Public Property SelectedIndex As Integer
        Get
            If SelectedIndices.Count <> 1 Then Return -1
            Return SelectedIndices(0)
        End Get
        Set(value As Integer)
            SelectedIndices.Clear()
            If value >= 0 AndAlso value < Items.Count Then Items(value).Selected = True
        End Set
    End Property

    ''' <summary>
    ''' 以这些对象重建所有行；IsVisible为False的列不显示
    ''' </summary>
    Public Sub SetObjects(collection As IEnumerable)
        ' Here hidden columns are removed from Columns on each call and AllColumns is never
        ' filled, whereas ObjectListView keeps every column in AllColumns and applies IsVisible
        ' through RebuildColumns.
        For Each col As OLVColumn In Columns.OfType(Of OLVColumn).Where(Function(c) Not c.IsVisible).ToList()
            Columns.Remove(col)
        Next
        _Objects = New ArrayList
        If collection IsNot Nothing Then
            For Each model As Object In collection
                _Objects.Add(model)
            Next
        End If
        BeginUpdate()
        Items.Clear()
        For Each model As Object In _Objects
            Dim item As New ListViewItem
            For Each col As ColumnHeader In Columns
                Dim text As String = String.Empty
                If TypeOf col Is OLVColumn Then text = CType(col, OLVColumn).GetText(model)
                If col.Index = 0 Then
                    item.Text = text
                Else
                    item.SubItems.Add(text)
                End If
            Next
            RaiseEvent FormatRow(Me, New FormatRowEventArgs With {.Model = model, .Item = item})
            Items.Add(item)
        Next
        EndUpdate()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

''' <summary>
''' 一列：AspectName为对象上的属性名，AspectToStringConverter把属性值转为显示的文字
''' </summary>
Public Class OLVColumn
    Inherits ColumnHeader

    Public Delegate Function AspectToStringConverterDelegate(value As Object) As String

    Public Property AspectName As String
    Public Property AspectToStringConverter As AspectToStringConverterDelegate
    Public Property HeaderTextAlign As HorizontalAlignment
    Public Property IsEditable As Boolean = True
    Public Property IsVisible As Boolean = True
    Public Property ShowTextInHeader As Boolean = True
    Public Property Sortable As Boolean = True

    Friend Function GetText(model As Object) As String
        Dim value As Object = Nothing
        If Not String.IsNullOrEmpty(AspectName) AndAlso model IsNot Nothing Then
            ' A property name that the type lacks makes this throw, and dotted names are not
            ' followed; ObjectListView follows dotted aspect names and shows an error text in the
            ' cell instead.
            value = model.GetType().GetProperty(AspectName).GetValue(model)
        End If
        If AspectToStringConverter IsNot Nothing Then Return AspectToStringConverter(value)
        Return If(value Is Nothing, String.Empty, value.ToString())
    End Function
End Class

Public Class FormatRowEventArgs
    Inherits EventArgs

    Public Property Model As Object
    Public Property Item As ListViewItem
End Class
