Imports Rename

Public Class StartTests

    <Fact>
    Public Sub MainWindowComesUpWithItsTabsListAndStatusBar()
        Ui.Run(Sub(ui)
                   ' Using disposes the window afterwards. A plain start is expected to show seven
                   ' tabs, the first named "変更", eight list columns, a visible status bar and no
                   ' message box.
                   Using frm As New frmMain(False)
                       frm.Show()
                       Ui.Pump()
                       Assert.Equal(7, frm.tabControl.TabPages.Count)
                       Assert.Equal("変更", frm.tabControl.TabPages(0).Text)
                       Assert.Equal(8, frm.lstFileData.Columns.Count)
                       Assert.True(frm.StatusStrip.Visible)
                       Assert.Empty(ui.Messages)
                   End Using
               End Sub)
    End Sub

End Class
