' Stand-in for GrapeCity.Win.ElTabelle, which no registry serves: a MultiRowSheet with one row a
' record, over WinForms' DataGridView. Its template (TemplateData) is read from a string
' "KEY:Caption:Width[:Check]" per cell, cells separated by ";". A check cell's Text is "Checked" or
' "Unchecked"; a click on it toggles it before the sheet's Click event.
Imports System.ComponentModel

Namespace GrapeCity.Win.ElTabelle

    Public Enum DirectionMode
        None
        Both
    End Enum

    Public Enum MKeyAction
        EditorNext
    End Enum

    Public Enum EditType
        Text
    End Enum

    <TypeConverter(GetType(TemplateDataConverter))>
    Public Class TemplateData
        Public ReadOnly Cells As New List(Of String())
    End Class

    Public Class TemplateDataConverter
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
            If TypeOf value IsNot String Then Return MyBase.ConvertFrom(context, culture, value)
            Dim data As New TemplateData
            For Each strCell As String In CStr(value).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                data.Cells.Add(strCell.Trim().Split(":"c))
            Next
            Return data
        End Function
    End Class

    ''' <summary>One cell of the sheet; Value keeps the very object that it was given.</summary>
    Public Class Cell
        Private ReadOnly mCell As DataGridViewCell

        Friend Sub New(ByVal cell As DataGridViewCell)
            mCell = cell
        End Sub

        Public Property Value As Object
            Get
                Return mCell.Value
            End Get
            Set(ByVal value As Object)
                mCell.Value = value
            End Set
        End Property

        Public Property Text As String
            Get
                If TypeOf mCell Is DataGridViewCheckBoxCell Then Return If(True.Equals(mCell.Value), "Checked", "Unchecked")
                Return If(mCell.Value Is Nothing, "", mCell.Value.ToString())
            End Get
            Set(ByVal value As String)
                If TypeOf mCell Is DataGridViewCheckBoxCell Then mCell.Value = (value = "Checked") Else mCell.Value = value
            End Set
        End Property
    End Class

    Public Class SheetHeaders
        Private ReadOnly mSheet As MultiRowSheet

        Friend Sub New(ByVal sheet As MultiRowSheet)
            mSheet = sheet
        End Sub

        Public Property AllowResize As DirectionMode
            Get
                Return If(mSheet.AllowUserToResizeColumns, DirectionMode.Both, DirectionMode.None)
            End Get
            Set(ByVal value As DirectionMode)
                mSheet.AllowUserToResizeColumns = (value <> DirectionMode.None)
            End Set
        End Property

        Public Property MaxMHeaders As Integer
            Get
                Return If(mSheet.RowHeadersVisible, 1, 0)
            End Get
            Set(ByVal value As Integer)
                mSheet.RowHeadersVisible = (value > 0)
            End Set
        End Property

        Public Property MaxMFooters As Integer
    End Class

    Public Class MultiRowSheet
        Inherits DataGridView

        Private mData As TemplateData

        Public ReadOnly Property ColumnHeaders As SheetHeaders
        Public ReadOnly Property RowHeaders As SheetHeaders
        Public ReadOnly Property RowFooters As SheetHeaders
        Public ReadOnly Property Shortcuts As New Dictionary(Of Keys, MKeyAction())
        Public Property AllowUserToAddMRows As Boolean
        Public Property EditType As EditType
        Public Property ExitOnArrows As Boolean
        Public Property HighlightEditText As Boolean
        Public Property KeepHighlighted As Boolean
        Public Property HResizeTipFormat As String
        Public Property ShowScrollTip As ScrollBars
        Public Property VScrollCount As Integer

        Public Sub New()
            ColumnHeaders = New SheetHeaders(Me)
            RowHeaders = New SheetHeaders(Me)
            RowFooters = New SheetHeaders(Me)
            AllowUserToAddRows = False
            Me.ReadOnly = True
            SelectionMode = DataGridViewSelectionMode.CellSelect
        End Sub

        Public Property Data As TemplateData
            Get
                Return mData
            End Get
            Set(ByVal value As TemplateData)
                mData = value
                Columns.Clear()
                For Each strCell As String() In value.Cells
                    Dim col As DataGridViewColumn
                    If strCell.Length > 3 AndAlso strCell(3) = "Check" Then col = New DataGridViewCheckBoxColumn Else col = New DataGridViewTextBoxColumn
                    col.Name = strCell(0)
                    col.HeaderText = strCell(1)
                    col.Width = CInt(strCell(2))
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    Columns.Add(col)
                Next
            End Set
        End Property

        Public Property MaxMRows As Integer
            Get
                Return Rows.Count
            End Get
            Set(ByVal value As Integer)
                RowCount = value
            End Set
        End Property

        ''' <summary>The cell key of row; a row past the end is added while AllowUserToAddMRows is True.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal row As Integer, ByVal key As String) As Cell
            Get
                If row >= Rows.Count AndAlso AllowUserToAddMRows Then Rows.Add(row - Rows.Count + 1)
                Return New Cell(Rows(row).Cells(key))
            End Get
        End Property

        Public ReadOnly Property ActiveMRowIndex As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
            End Get
        End Property

        Public ReadOnly Property ActiveCellKey As String
            Get
                Return If(CurrentCell Is Nothing, "", Columns(CurrentCell.ColumnIndex).Name)
            End Get
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CurrentCell.Value = Not True.Equals(CurrentCell.Value)
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            Dim actions As MKeyAction() = Nothing
            If CurrentCell IsNot Nothing AndAlso Shortcuts.TryGetValue(keyData, actions) AndAlso Array.IndexOf(actions, MKeyAction.EditorNext) >= 0 Then
                Dim intNext As Integer = CurrentCell.RowIndex * ColumnCount + CurrentCell.ColumnIndex + 1
                If intNext < RowCount * ColumnCount Then CurrentCell = Rows(intNext \ ColumnCount).Cells(intNext Mod ColumnCount)
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

    End Class

End Namespace
