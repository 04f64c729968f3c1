' Hosts a ProgressBar inside one cell of a C1FlexGrid, drawn as a thin strip centred vertically in
' that cell. The constructor adds the bar to the grid's controls and places it once. Later moves
' happen only through UpdatePosition, and Remove detaches the bar. Minimum, Maximum and Value pass
' straight through to the control, so their range rules are the ProgressBar's own.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports ClassLibrary.mdlCommon

Public Class HostedProgBar
    Friend _flex As C1FlexGrid
    Private m_ProgBar As ProgressBar
    Private m_row As C1.Win.C1FlexGrid.Row
    Private m_col As Column
    Private m_sKey As String

    Public ReadOnly Property Row() As C1.Win.C1FlexGrid.Row
        Get
            Row = m_row
        End Get
    End Property

    Public ReadOnly Property Col() As C1.Win.C1FlexGrid.Column
        Get
            Col = m_col
        End Get
    End Property

    Public ReadOnly Property Key() As String
        Get
            Key = m_sKey
        End Get
    End Property

    Public Property Maximum() As Integer
        Get
            Maximum = m_ProgBar.Maximum
        End Get
        Set(ByVal iVal As Integer)
            m_ProgBar.Maximum = iVal
        End Set
    End Property

    Public Property Minimum() As Integer
        Get
            Minimum = m_ProgBar.Minimum
        End Get
        Set(ByVal iVal As Integer)
            m_ProgBar.Minimum = iVal
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Value = m_ProgBar.Value
        End Get
        Set(ByVal iVal As Integer)
            m_ProgBar.Value = iVal
            ' Refresh repaints at once instead of waiting for the next paint message, so each step
            ' shows during a long loop.
            m_ProgBar.Refresh()
        End Set
    End Property

    Friend Sub New(ByVal flex As C1FlexGrid, ByVal ProgBar As ProgressBar, ByVal row As Integer, ByVal col As Integer, ByVal Key As String)
        Try
            _flex = flex
            m_ProgBar = ProgBar
            m_row = flex.Rows(row)
            m_col = flex.Cols(col)
            ' Tag lets code holding only the control reach this wrapper and its Key.
            m_ProgBar.Tag = Me
            m_sKey = Key
            _flex.Controls.Add(m_ProgBar)
            UpdatePosition()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Public Sub Remove()
        Try
            ' This only detaches the bar from the grid and does not dispose it.
            _flex.Controls.Remove(m_ProgBar)
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Friend Function UpdatePosition() As Boolean
        Try
            Dim iRow As Integer = m_row.Index, iCol As Integer = m_col.Index

            If iRow < 0 OrElse iCol < 0 Then
                UpdatePosition = False
                Exit Function
            End If
            Dim r As Rectangle = _flex.GetCellRect(iRow, iCol, False)

            ' The bar is hidden when the cell is 10 pixels tall or less, since the strip needs
            ' that height. Such a cell, or one outside the client area, still returns True.
            If r.Width <= 0 OrElse r.Height <= 10 OrElse Not r.IntersectsWith(_flex.ClientRectangle) Then
                m_ProgBar.Visible = False
            Else
                Dim h As Integer = r.Height
                ' Example: for a cell at (20,40) that is 100 by 24, the bar is 1 pixel narrower on
                ' each side, giving x 21 and width 98, with height 10 and top 40 + (24-10)\2 = 47.
                r.Inflate(-1, 0)
                r.Height = 10

                Dim p As New Point(r.Left, r.Top + (h - r.Height) \ 2)
                r.Location = p
                m_ProgBar.Bounds = r
                m_ProgBar.Visible = True
            End If

            UpdatePosition = True
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
End Class
