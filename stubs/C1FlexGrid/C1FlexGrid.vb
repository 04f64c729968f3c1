' Stand-in for the ComponentOne FlexGrid (C1.Win.C1FlexGrid), which no package registry serves.
' Only what TerminalMgrClient uses: a small working grid of text cells drawn in the control's
' colours and font, column widths from ColumnInfo, rows added and removed, vertical scrolling.

Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowResizingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowSortingEnum
        None
        SingleColumn
        MultiColumn
    End Enum

    Public Enum FocusRectEnum
        None
        Light
        Heavy
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public Sub New(ByVal iRow As Integer, ByVal iCol As Integer)
            Row = iRow
            Col = iCol
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The grid's styles as the designer wrote them; the stand-in draws with the control's own
    ''' colours and font.
    ''' </summary>
    Public Class CellStyleCollection
        Public ReadOnly Definition As String
        Public Sub New(ByVal sDefinition As String)
            Definition = sDefinition
        End Sub
    End Class

    Public Class Row
        Friend m_oRows As RowCollection
        Friend m_aoCells As New Hashtable
        Public UserData As Object

        ''' <summary>
        ''' The row's place in the grid, or -1 once it has been removed.
        ''' </summary>
        Public ReadOnly Property Index() As Integer
            Get
                If m_oRows Is Nothing Then Return -1
                Return m_oRows.m_alRows.IndexOf(Me)
            End Get
        End Property

        Default Public Property Item(ByVal iCol As Integer) As Object
            Get
                Return m_aoCells(iCol)
            End Get
            Set(ByVal value As Object)
                m_aoCells(iCol) = value
                If m_oRows IsNot Nothing Then m_oRows.m_oGrid.OnRowsChanged()
            End Set
        End Property
    End Class

    Public Class Column
        Friend m_oCols As ColumnCollection
        Friend m_iWidth As Integer

        Public ReadOnly Property Index() As Integer
            Get
                If m_oCols Is Nothing Then Return -1
                Return m_oCols.m_alCols.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Friend m_oGrid As C1FlexGrid
        Friend m_alRows As New ArrayList
        ''' <summary>
        ''' Fixed is stored but never read, so every row scrolls and is drawn alike, whereas the
        ''' real grid keeps its fixed rows (one by default) as headers at the top.
        ''' </summary>
        Public Fixed As Integer
        Public DefaultSize As Integer = 20

        Friend Sub New(ByVal oGrid As C1FlexGrid)
            m_oGrid = oGrid
        End Sub

        Public Property Count() As Integer
            Get
                Return m_alRows.Count
            End Get
            Set(ByVal value As Integer)
                Do While m_alRows.Count > value
                    Remove(m_alRows.Count - 1)
                Loop
                Do While m_alRows.Count < value
                    Add()
                Loop
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal iRow As Integer) As Row
            Get
                Return CType(m_alRows(iRow), Row)
            End Get
        End Property

        Public Function Add() As Row
            Dim oRow As New Row
            oRow.m_oRows = Me
            m_alRows.Add(oRow)
            m_oGrid.OnRowsChanged()
            Return oRow
        End Function

        Public Sub Remove(ByVal iRow As Integer)
            Dim oRow As Row = Item(iRow)
            m_alRows.RemoveAt(iRow)
            oRow.m_oRows = Nothing
            m_oGrid.OnRowsChanged()
            m_oGrid.RaiseAfterDeleteRow(iRow)
        End Sub
    End Class

    Public Class ColumnCollection
        Friend m_alCols As New ArrayList

        Default Public ReadOnly Property Item(ByVal iCol As Integer) As Column
            Get
                Return CType(m_alCols(iCol), Column)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_alCols.Count
            End Get
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterScroll(ByVal sender As Object, ByVal e As RangeEventArgs)

        ''' <summary>
        ''' These settings are only stored: unlike the real grid, this stub offers no dragging,
        ''' resizing, sorting, in-cell editing or focus rectangle, and only ExtendLastCol changes
        ''' the layout.
        ''' </summary>
        Public AllowDragging As AllowDraggingEnum
        Public AllowEditing As Boolean = True
        Public AllowResizing As AllowResizingEnum
        Public AllowSorting As AllowSortingEnum
        Public ExtendLastCol As Boolean
        Public FocusRect As FocusRectEnum
        Public Styles As CellStyleCollection
        Private m_iBorderStyle As Util.BaseControls.BorderStyleEnum
        Private m_sColumnInfo As String = String.Empty
        Private m_oRows As RowCollection
        Private m_oCols As New ColumnCollection
        Private WithEvents m_vsb As New VScrollBar

        Public Sub New()
            m_oRows = New RowCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            m_vsb.Dock = DockStyle.Right
            m_vsb.Visible = False
            Controls.Add(m_vsb)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return m_oRows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return m_oCols
            End Get
        End Property

        ''' <summary>
        ''' The value is kept but no border is drawn for it, unlike the real grid, which draws the
        ''' chosen border.
        ''' </summary>
        Public Shadows Property BorderStyle() As Util.BaseControls.BorderStyleEnum
            Get
                Return m_iBorderStyle
            End Get
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                m_iBorderStyle = value
            End Set
        End Property

        ''' <summary>
        ''' "count,fixed,..,..,..,default width,Columns:i{Width:w;}..." : the number of columns,
        ''' their default width, and the width of each column named.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Return m_sColumnInfo
            End Get
            Set(ByVal value As String)
                m_sColumnInfo = value
                Dim asHead() As String = value.Split(New String() {"Columns:"}, StringSplitOptions.None)
                Dim asNums() As String = asHead(0).Split(","c)
                m_oCols.m_alCols.Clear()
                For i As Integer = 0 To CInt(Val(asNums(0))) - 1
                    Dim oCol As New Column
                    oCol.m_oCols = m_oCols
                    oCol.m_iWidth = If(asNums.Length > 5, CInt(Val(asNums(5))), 100)
                    m_oCols.m_alCols.Add(oCol)
                Next
                If asHead.Length > 1 Then
                    For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(asHead(1), "(\d+)\{Width:(\d+);")
                        Dim iCol As Integer = CInt(m.Groups(1).Value)
                        If iCol < m_oCols.Count Then m_oCols(iCol).m_iWidth = CInt(m.Groups(2).Value)
                    Next
                End If
                Invalidate()
            End Set
        End Property

        Public Property Item(ByVal iRow As Integer, ByVal iCol As Integer) As Object
            Get
                Return m_oRows(iRow)(iCol)
            End Get
            Set(ByVal value As Object)
                m_oRows(iRow)(iCol) = value
            End Set
        End Property

        ''' <summary>
        ''' The first row from iStartRow on whose text in iCol is sText, or -1.
        ''' </summary>
        Public Function FindRow(ByVal sText As String, ByVal iStartRow As Integer, ByVal iCol As Integer, ByVal bCaseSensitive As Boolean) As Integer
            Dim eCompare As StringComparison = If(bCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For iRow As Integer = Math.Max(iStartRow, 0) To m_oRows.Count - 1
                If String.Equals(Convert.ToString(m_oRows(iRow)(iCol)), sText, eCompare) Then Return iRow
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The cell's rectangle in client coordinates, below the rows scrolled away.
        ''' </summary>
        Public Function GetCellRect(ByVal iRow As Integer, ByVal iCol As Integer, ByVal bShow As Boolean) As Rectangle
            Dim iLeft As Integer = 0
            For i As Integer = 0 To iCol - 1
                iLeft += m_oCols(i).m_iWidth
            Next
            Dim iWidth As Integer = m_oCols(iCol).m_iWidth
            If ExtendLastCol AndAlso iCol = m_oCols.Count - 1 Then iWidth = Math.Max(iWidth, CellsWidth() - iLeft)
            Return New Rectangle(iLeft, (iRow - TopRow()) * m_oRows.DefaultSize, iWidth, m_oRows.DefaultSize)
        End Function

        Friend Sub RaiseAfterDeleteRow(ByVal iRow As Integer)
            RaiseEvent AfterDeleteRow(Me, New RowColEventArgs(iRow, -1))
        End Sub

        Friend Sub OnRowsChanged()
            Dim iHidden As Integer = m_oRows.Count - VisibleRows()
            m_vsb.Visible = iHidden > 0
            If iHidden > 0 Then
                m_vsb.Maximum = m_oRows.Count - 1
                m_vsb.LargeChange = Math.Max(VisibleRows(), 1)
            End If
            If TopRow() > Math.Max(iHidden, 0) Then ScrollTo(Math.Max(iHidden, 0))
            Invalidate()
        End Sub

        Private Function TopRow() As Integer
            Return If(m_vsb.Visible, m_vsb.Value, 0)
        End Function

        Private Function VisibleRows() As Integer
            Return Math.Max(ClientSize.Height \ Math.Max(m_oRows.DefaultSize, 1), 1)
        End Function

        Private Function CellsWidth() As Integer
            Return ClientSize.Width - If(m_vsb.Visible, m_vsb.Width, 0)
        End Function

        Private Sub ScrollTo(ByVal iTopRow As Integer)
            m_vsb.Value = Math.Max(m_vsb.Minimum, Math.Min(iTopRow, m_vsb.Maximum))
        End Sub

        Private Sub m_vsb_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_vsb.ValueChanged
            Invalidate()
            RaiseEvent AfterScroll(Me, New RangeEventArgs)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            OnRowsChanged()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.Clear(BackColor)
            Using oBrush As New SolidBrush(ForeColor)
                For iRow As Integer = TopRow() To m_oRows.Count - 1
                    For iCol As Integer = 0 To m_oCols.Count - 1
                        Dim r As Rectangle = GetCellRect(iRow, iCol, False)
                        If r.Top > ClientSize.Height Then Exit Sub
                        Dim sText As String = Convert.ToString(m_oRows(iRow)(iCol))
                        If sText <> String.Empty Then e.Graphics.DrawString(sText, Font, oBrush, r)
                    Next
                Next
            End Using
        End Sub
    End Class

    Namespace Util.BaseControls
        Public Enum BorderStyleEnum
            None
            FixedSingle
            Fixed3D
        End Enum
    End Namespace

End Namespace
