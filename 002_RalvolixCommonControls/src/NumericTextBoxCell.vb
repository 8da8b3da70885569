''' <summary>
''' 数値専用テキストボックスセル
''' ----------------------------------------
''' 編集中は NumericTextBoxEditingControl を使う。列が TextBoxColumnBase の場合は
''' その imeMode・maxLength を編集コントロールへ渡す。
''' </summary>
Public Class NumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(NumericTextBoxEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' The text-box base is not called: under Mono it puts its own text box in place of the
    ''' grid's editing control. The editing control is set up here instead.
    ''' </summary>
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
                                                  ByVal initialFormattedValue As Object, _
                                                  ByVal dataGridViewCellStyle As DataGridViewCellStyle)

        Dim lctlEditing As NumericTextBoxEditingControl = DirectCast(Me.DataGridView.EditingControl, NumericTextBoxEditingControl)
        lctlEditing.EditingControlDataGridView = Me.DataGridView
        lctlEditing.EditingControlRowIndex = rowIndex
        Dim lcolColumn As TextBoxColumnBase = TryCast(Me.OwningColumn, TextBoxColumnBase)
        If lcolColumn IsNot Nothing Then
            lctlEditing.ImeMode = lcolColumn.imeMode
            lctlEditing.MaxLength = lcolColumn.maxLength
        Else
            lctlEditing.MaxLength = Me.MaxInputLength
        End If
        lctlEditing.Text = Convert.ToString(initialFormattedValue)

    End Sub

End Class
