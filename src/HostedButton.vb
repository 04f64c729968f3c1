' Lays a WinForms button over one cell of a C1FlexGrid and keeps it aligned with that cell. The
' constructor sets up the button, adds it to the grid's child controls and places it once. After
' that the button moves only when UpdatePosition runs again, so it has to be rerun after the grid
' scrolls, resizes or changes rows for the button to follow. Each method logs errors through
' ErrorLog instead of throwing.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports ClassLibrary.mdlCommon

Public Class HostedButton
    Friend _flex As C1FlexGrid
    Private m_btn As Button
    ''' <summary>
    ''' The Row and Column objects are kept instead of indices, so UpdatePosition reads the current
    ''' Index and follows the cell when rows or columns shift.
    ''' </summary>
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

    Friend Sub New(ByVal flex As C1FlexGrid, ByVal btn As Button, ByVal row As Integer, ByVal col As Integer, ByVal sText As String, ByVal bState As Boolean, ByVal Key As String)
        Try
            _flex = flex
            m_row = flex.Rows(row)
            m_col = flex.Cols(col)
            m_btn = btn
            ' Tag points back to this wrapper so a handler can get Row, Col and Key from the
            ' sender.
            m_btn.Tag = Me
            m_btn.Enabled = bState
            m_btn.BackColor = System.Drawing.SystemColors.Control
            m_btn.Text = sText
            m_sKey = Key
            _flex.Controls.Add(m_btn)
            UpdatePosition()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub

    Friend Function UpdatePosition() As Boolean
        Try
            Dim iRow As Integer = m_row.Index, iCol As Integer = m_col.Index

            ' A negative index returns False and leaves the button where it was.
            If iRow < 0 OrElse iCol < 0 Then
                UpdatePosition = False
                Exit Function
            End If
            Dim r As Rectangle = _flex.GetCellRect(iRow, iCol, False)

            ' A zero-size or scrolled-off cell hides the button but still returns True.
            If r.Width <= 0 OrElse r.Height <= 0 OrElse Not r.IntersectsWith(_flex.ClientRectangle) Then
                m_btn.Visible = False
                UpdatePosition = True
                Exit Function
            End If

            m_btn.Bounds = r
            m_btn.Visible = True
            UpdatePosition = True
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function

    Friend Sub UpdateCaption(ByVal sText As String)
        Try
            m_btn.Text = sText
            m_btn.Refresh()
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
End Class
