' Lets a NumericTextBox serve as the in-cell editor of a DataGridView through
' IDataGridViewEditingControl. The grid passes in its owner, row index, cell style and initial
' selection through the interface members, and the formatted value is simply the control's Text.
' Each text change sets the changed flag and tells the grid the current cell is dirty. On focus
' and on validating, the text and colours are copied straight into the current NumericTextBoxCell.
Imports System.Windows.Forms

Public Class NumericTextBoxEditingControl
    Inherits NumericTextBox
    Implements IDataGridViewEditingControl

    ''' <summary>
    ''' Owning grid. OnTextChanged, OnGotFocus and OnValidating all dereference it, so it must be
    ''' assigned before the text changes.
    ''' </summary>
    Private _dataGridView As DataGridView = Nothing
    Private _rowIndex As Integer = 0
    ''' <summary>
    ''' Set on each text change and reported through EditingControlValueChanged, which the grid can
    ''' also reset.
    ''' </summary>
    Private _valueChanged As Boolean = False

#Region " IDataGridViewEditingControl メンバ "

    Public Property EditingControlDataGridView() As DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return _dataGridView
        End Get
        Set(ByVal value As DataGridView)
            _dataGridView = value
        End Set
    End Property

    Public Property EditingControlFormattedValue() As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' Returns the same raw Text as GetEditingControlFormattedValue; no numeric formatting
            ' is applied.
            Return Me.GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
        End Get
        Set(ByVal value As Object)
            ' Convert.ToString turns Nothing into an empty string. Assigning Text also fires
            ' OnTextChanged, which marks the cell dirty.
            Me.Text = Convert.ToString(value)
        End Set
    End Property

    Public Property EditingControlRowIndex() As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return _rowIndex
        End Get
        Set(ByVal value As Integer)
            _rowIndex = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return _valueChanged
        End Get
        Set(ByVal value As Boolean)
            _valueChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As System.Windows.Forms.Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' False: the grid leaves the editor where it is when the value changes.
            Return False
        End Get
    End Property

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl

        ' Font
        Me.Font = dataGridViewCellStyle.Font

        ' Fore / Back color
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor

        ' Alignment
        Select Case dataGridViewCellStyle.Alignment

            ' Center
            Case DataGridViewContentAlignment.MiddleCenter, _
                    DataGridViewContentAlignment.TopCenter, _
                    DataGridViewContentAlignment.BottomCenter
                ' Only the horizontal part of the cell alignment is used. The three centre
                ' positions centre the text, the three right positions right-align it, and
                ' everything else, NotSet included, aligns left.
                Me.TextAlign = HorizontalAlignment.Center
                Exit Select

                ' Right
            Case DataGridViewContentAlignment.BottomRight, _
                    DataGridViewContentAlignment.MiddleRight, _
                    DataGridViewContentAlignment.TopRight
                Me.TextAlign = HorizontalAlignment.Right
                Exit Select

                ' Left
            Case Else
                Me.TextAlign = HorizontalAlignment.Left
                Exit Select

        End Select

    End Sub

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit
        If (selectAll) Then
            Me.SelectAll()
        Else
            ' When not selecting everything, the caret is placed after the last character.
            Me.SelectionStart = Me.TextLength
        End If
    End Sub

    Public Function EditingControlWantsInputKey(ByVal keyData As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Masking with KeyCode drops modifiers, so Shift+Left counts as Left. Arrows, Home, End,
        ' paging keys, Enter and Delete always stay in the text box; for any other key the box
        ' takes it only when the grid does not want it.
        Select Case (keyData And Keys.KeyCode)

            Case Keys.Up, _
                    Keys.Down, _
                    Keys.Left, _
                    Keys.Right, _
                    Keys.Home, _
                    Keys.End, _
                    Keys.PageDown, _
                    Keys.PageUp, _
                    Keys.Enter, _
                    Keys.Delete

                Return True

            Case Else
                Return Not dataGridViewWantsInputKey

        End Select
    End Function

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' The context argument is ignored, and Text is returned as it is.
        Return Me.Text
    End Function

#End Region

#Region " イベント "

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)

        ' Indicate that the value of the text box has changed.
        Me._valueChanged = True
        ' Tells the grid the current cell has uncommitted changes, so the edited text gets
        ' committed.
        Me._dataGridView.NotifyCurrentCellDirty(True)

    End Sub

    Protected Overloads Overrides Sub OnGotFocus(ByVal e As System.EventArgs)

        MyBase.OnGotFocus(e)

        ' Seldomstimes the default data type behaves badly.
        ' We set the cell value explicitly.
        Dim cel As NumericTextBoxCell = DirectCast(Me._dataGridView.CurrentCell, NumericTextBoxCell)
        If (Not cel Is Nothing) Then
            cel.Value = Me.Text
            cel.Style.ForeColor = Me.ForeColor
            cel.Style.BackColor = Me.BackColor
        End If

    End Sub

    Protected Overloads Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)

        MyBase.OnValidating(e)

        ' Seldomstimes the default data type behaves badly.
        ' We set the cell value explicitly.
        Dim cel As NumericTextBoxCell = DirectCast(Me._dataGridView.CurrentCell, NumericTextBoxCell)
        If (Not cel Is Nothing) Then
            cel.Value = Me.Text
            cel.Style.ForeColor = Me.ForeColor
            cel.Style.BackColor = Me.BackColor
        End If

    End Sub

#End Region

End Class
