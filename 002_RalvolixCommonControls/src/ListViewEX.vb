''' <summary>
''' Extends ListView with two bulk selection helpers: one selects every item and the other flips
''' each item's selection. Both wrap the loop in BeginUpdate/EndUpdate, pump pending messages after
''' each item, and return focus to the list.
''' </summary>
Public Class ListViewEX
    Inherits Windows.Forms.ListView

    Public Sub New()
    End Sub

    ''' <summary>
    ''' すべて選択する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub allSelect()
        Me.SuspendLayout()
        Me.BeginUpdate()
        For Each litem As Windows.Forms.ListViewItem In Me.Items
            litem.Selected = True
            Windows.Forms.Application.DoEvents()
        Next
        Me.EndUpdate()
        Me.ResumeLayout(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' 選択状態を反転する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub selectChange()
        Me.SuspendLayout()
        Me.BeginUpdate()
        For Each litem As Windows.Forms.ListViewItem In Me.Items
            litem.Selected = Not litem.Selected
            Windows.Forms.Application.DoEvents()
        Next
        Me.EndUpdate()
        Me.ResumeLayout(False)
        Me.Focus()
    End Sub

End Class
