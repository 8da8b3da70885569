''' <summary>
''' Draws a cell's integer value as a horizontal progress bar with a centred percentage label. Paint
''' clamps the value into minValue..maxValue and turns it into a fraction of that range. It then
''' paints border, background, bar, focus rectangle, text and error icon, each only when that part
''' is requested in paintParts. The bar uses the visual-style ProgressBarRenderer where supported,
''' and otherwise a plain white box with a blue fill.
''' </summary>
Public Class ProgressBarCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' Range that Paint uses for clamping and scaling; the constructor sets it to 0..100 and Clone
    ''' copies it.
    ''' </summary>
    Private _maxValue As Integer = 0
    Private _minValue As Integer = 0

    Public Sub New()

        MyBase.New()
        _maxValue = 100
        _minValue = 0

    End Sub

    Public Property maxValue() As Integer
        Get
            Return _maxValue
        End Get
        Set(ByVal value As Integer)
            _maxValue = value
        End Set
    End Property

    Public Property minValue() As Integer
        Get
            Return _minValue
        End Get
        Set(ByVal value As Integer)
            _minValue = value
        End Set
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Tells the grid to treat cell values as Integer when formatting and parsing.
            Return GetType(Integer)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' The grid's new-row placeholder shows 0.
            Return 0
        End Get
    End Property

    Public Overrides Function Clone() As Object

        ' The base clone does not know this subclass's range, so it is copied explicitly; the grid
        ' creates cells by cloning the column template.
        Dim lpbcCell As ProgressBarCell = DirectCast(MyBase.Clone, ProgressBarCell)
        lpbcCell.maxValue = Me.maxValue
        lpbcCell.minValue = Me.minValue

        Return lpbcCell

    End Function

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, _
                                  ByVal clipBounds As System.Drawing.Rectangle, _
                                  ByVal cellBounds As System.Drawing.Rectangle, _
                                  ByVal rowIndex As Integer, _
                                  ByVal cellState As System.Windows.Forms.DataGridViewElementStates, _
                                  ByVal value As Object, _
                                  ByVal formattedValue As Object, _
                                  ByVal errorText As String, _
                                  ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
                                  ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
                                  ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        Dim ln_progress As Integer = 0
        ' The value's text and ln_progress, which starts at 0, go to CStringUtil.toNumeric, and
        ' the result is then clamped into range.
        CStringUtil.toNumeric(Convert.ToString(value), ln_progress)
        If ln_progress < minValue Then
            ln_progress = minValue
        End If
        If maxValue < ln_progress Then
            ln_progress = maxValue
        End If
        ' Fraction of the range: with min 0 and max 200, a value of 150 gives 0.75, while 250 is
        ' clamped to 200 and gives 1.0.
        Dim lf_percentage As Double = CDbl(ln_progress - minValue) / CDbl(maxValue - minValue)

        ' Paint the borders
        If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then
            Me.PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
        End If

        ' The next code calculates the bounds of the drawn progress bar
        Dim pRectangleFill As Rectangle = Me.BorderWidths(advancedBorderStyle)
        ' The bar area is the cell bounds inset by the left and top border widths, with width and
        ' height reduced by the right and bottom widths.
        Dim pRectangleProgress As Rectangle = New Rectangle(cellBounds.Left + pRectangleFill.Left, _
                                                            cellBounds.Top + pRectangleFill.Top, _
                                                            cellBounds.Width - pRectangleFill.Right, _
                                                            cellBounds.Height - pRectangleFill.Bottom)
        ' The background uses the selection colour only if the cell is selected and
        ' SelectionBackground is requested; the text colour below depends on selection alone.
        Dim lb_selected As Boolean = (cellState And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected
        Dim lc_colorBack As Color = Color.Empty
        If (lb_selected AndAlso _
                    (paintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground) Then
            lc_colorBack = cellStyle.SelectionBackColor
        Else
            lc_colorBack = cellStyle.BackColor
        End If

        ' Paint the background
        If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then

            Using lbrush_fill As SolidBrush = New SolidBrush(lc_colorBack)
                graphics.FillRectangle(lbrush_fill, pRectangleProgress)
            End Using

        End If

        ' Remove the cell padding from the cell bounds.
        pRectangleProgress.Offset(cellStyle.Padding.Left, cellStyle.Padding.Top)
        pRectangleProgress.Width -= cellStyle.Padding.Horizontal
        pRectangleProgress.Height -= cellStyle.Padding.Vertical

        ' Draw the content section.
        If (paintParts And DataGridViewPaintParts.ContentForeground) = DataGridViewPaintParts.ContentForeground Then

            If ProgressBarRenderer.IsSupported Then

                ProgressBarRenderer.DrawHorizontalBar(graphics, pRectangleProgress)
                ' Chunks are inset 3 px from the left and top of the themed frame, and are 4 px
                ' narrower and 6 px shorter. A 104 px frame leaves 100 px, of which a fraction of
                ' 0.75 fills 75 px.
                Dim ProgressRectangle As Rectangle = New Rectangle(pRectangleProgress.Left + 3, _
                                                                            pRectangleProgress.Top + 3, _
                                                                            pRectangleProgress.Width - 4, _
                                                                            pRectangleProgress.Height - 6)

                ' Math.Round rounds halves to even by default, so half of 101 px gives 50 px.
                ProgressRectangle.Width = CInt(Math.Round(ProgressRectangle.Width * lf_percentage))

                ProgressBarRenderer.DrawHorizontalChunks(graphics, ProgressRectangle)

            Else

                ' Draw the actual progress bar and
                ' a border that separates the segments.
                graphics.FillRectangle(Brushes.White, pRectangleProgress)
                graphics.DrawRectangle(Pens.Black, pRectangleProgress)

                ' The fill starts 1 px inside the black outline and its width is scaled by the
                ' same fraction.
                Dim pRectangle2 As New Rectangle(pRectangleProgress.Left + 1, _
                                                 pRectangleProgress.Top + 1, _
                                                 pRectangleProgress.Width - 1, _
                                                 pRectangleProgress.Height - 1)
                pRectangle2.Width = CInt(Math.Round(pRectangle2.Width * lf_percentage))
                graphics.FillRectangle(Brushes.Blue, pRectangle2)

            End If

        End If

        ' The focus rectangle is drawn only for the grid's current cell, when Focus is requested
        ' and the grid has focus, inset 3 px from the bar area.
        If Me.DataGridView.CurrentCellAddress.X = Me.ColumnIndex Then
            If Me.DataGridView.CurrentCellAddress.Y = Me.RowIndex Then
                If (paintParts And DataGridViewPaintParts.Focus) = DataGridViewPaintParts.Focus Then
                    If (Me.DataGridView.Focused) Then
                        Dim rect As Rectangle = pRectangleProgress
                        rect.Inflate(-3, -3)

                        ControlPaint.DrawFocusRectangle(graphics, rect)
                    End If
                End If
            End If
        End If

        ' Draw the percentage text. The DataGridView will already paint the sunken border and background.
        If (paintParts And DataGridViewPaintParts.ContentForeground) = DataGridViewPaintParts.ContentForeground Then
            ' The label shows the rounded percentage: a fraction of 0.756 gives 75.6, which rounds
            ' to 76 and is shown as "76%".
            Dim ls_text As String = String.Format("{0}%", Math.Round(lf_percentage * 100))
            Dim lflgs As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter

            Dim lc_forecolor As Color = Color.Empty
            If lb_selected Then
                lc_forecolor = cellStyle.SelectionForeColor
            Else
                lc_forecolor = cellStyle.ForeColor
            End If
            ' Shrinks the text area by 2 px on every side before drawing the centred label.
            pRectangleProgress.Inflate(-2, -2)
            TextRenderer.DrawText(graphics, ls_text, cellStyle.Font, pRectangleProgress, lc_forecolor, lflgs)

        End If

        If (paintParts And DataGridViewPaintParts.ErrorIcon) = DataGridViewPaintParts.ErrorIcon AndAlso Me.DataGridView.ShowCellErrors AndAlso (Not String.IsNullOrEmpty(errorText)) Then
            ' The base error-icon bounds are relative to the cell, so they are shifted by the
            ' cell's origin before painting.
            Dim iconBounds As Rectangle = MyBase.GetErrorIconBounds(graphics, cellStyle, rowIndex)
            iconBounds.Offset(cellBounds.X, cellBounds.Y)
            MyBase.PaintErrorIcon(graphics, iconBounds, cellBounds, errorText)
        End If

    End Sub
End Class
