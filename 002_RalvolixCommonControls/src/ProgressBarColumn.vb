' A DataGridView column whose cells are ProgressBarCell instances. maximum and minimum read the
' range from the cell template. When set, they write it to the template and to this column's cell
' in every existing row, so new and existing cells share one range.
Imports System.Windows.Forms

Public Class ProgressBarColumn
    Inherits DataGridViewColumn

    Public Sub New()

        MyBase.New(New ProgressBarCell())

    End Sub

    ''' <summary>
    ''' SharedRow reaches each row without unsharing it; rows that are still shared share cell
    ''' objects, so one assignment can cover several rows.
    ''' </summary>
    Public Property maximum() As Integer
        Get
            Return (DirectCast(Me.CellTemplate, ProgressBarCell).maxValue)
        End Get
        Set(ByVal Value As Integer)
            DirectCast(Me.CellTemplate, ProgressBarCell).maxValue = Value
            If (Not Me.DataGridView Is Nothing) Then
                Dim lodrRow As DataGridViewRow
                Dim liRow As Integer

                For liRow = 0 To (Me.DataGridView.RowCount - 1)

                    lodrRow = Me.DataGridView.Rows.SharedRow(liRow)
                    DirectCast(lodrRow.Cells(Me.Index), ProgressBarCell).maxValue = Value

                Next
            End If
        End Set
    End Property

    Public Property minimum() As Integer
        Get
            Return (DirectCast(Me.CellTemplate, ProgressBarCell).minValue)
        End Get
        Set(ByVal Value As Integer)
            DirectCast(Me.CellTemplate, ProgressBarCell).minValue = Value
            If (Not Me.DataGridView Is Nothing) Then
                Dim lodrRow As DataGridViewRow
                Dim liRow As Integer

                For liRow = 0 To (Me.DataGridView.RowCount - 1)

                    lodrRow = Me.DataGridView.Rows.SharedRow(liRow)
                    DirectCast(lodrRow.Cells(Me.Index), ProgressBarCell).minValue = Value

                Next
            End If
        End Set
    End Property

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return (MyBase.CellTemplate)
        End Get
        Set(ByVal Value As DataGridViewCell)
            ' Anything that is not a ProgressBarCell, Nothing included, is rejected, which keeps
            ' the DirectCast calls in maximum and minimum valid.
            If Not TypeOf Value Is ProgressBarCell Then
                Throw New InvalidCastException("ProgressBarCellオブジェクトを指定してください。")
            End If
            MyBase.CellTemplate = Value
        End Set
    End Property

End Class
