''' <summary>Start, refresh and the ribbon pages (jobs 1 to 3).</summary>
Public Class StartTests

    <Fact>
    Sub StartCreatesTheTerminalTableWhenItIsMissing()
        Dim main = Start(Nothing)
        Try
            ' Start drops FPTermenal when it is given no terminals, so finding the table here
            ' shows that the program created it on opening.
            Assert.Equal({"FPTermenal", "tbltransaction"}, Rows(Path.Combine(Folder, "DBExport.mdb"), "SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name"))
            Assert.Empty(main.lstview.Items)
            Assert.Empty(Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub StartListsTheTerminalsAndShowsWhichDevicesAnswer()
        Device(5, "1001,2026-12-15 08:00:00,0")
        Dim main = Start(Nothing, "1,5,Front,0,1", "2,7,Back,1,127.0.0.1")
        Try
            ' Each list entry reads No(name).
            Assert.Equal({"1(Front)", "2(Back)"}, main.lstview.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            ' Icon 1 marks a device that answered. It can be set after Start returns, so events
            ' are pumped for up to five seconds.
            Assert.True(Pump(Function() main.lstview.Items(0).ImageIndex = 1, 5))
            ' Half a second more, so that a late change to the icon of terminal 2, whose device
            ' has no file, would still be caught.
            Pump(Function() False, 0.5)
            Assert.Equal(0, main.lstview.Items(1).ImageIndex)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub RefreshChecksTheDevicesAgain()
        Device(5, "1001,2026-12-15 08:00:00,0")
        Dim main = Start(Nothing, "1,5,Front,0,1")
        Try
            Assert.True(Pump(Function() main.lstview.Items(0).ImageIndex = 1, 5))
            ' Removing the file makes device 5 stop answering, so only a new check after the
            ' refresh menu can turn its icon back to 0.
            File.Delete(Path.Combine(Devices, "5.txt"))
            main.mnu1.PerformClick()
            Assert.True(Pump(Function() main.lstview.Items(0).ImageIndex = 0, 5))
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub TheZkPageShowsItsListAloneAndTheEp300PageBringsBackBothPanels()
        Dim main = Start(Nothing)
        Try
            main.RibbonControl.SelectedTab = main.RibbonPage2
            ' On the ZK page only the second panel is shown, with the ZK list visible and the
            ' EP300 list hidden.
            Assert.Equal(DevExpress.XtraEditors.SplitPanelVisibility.Panel2, main.SplitContainerControl1.PanelVisibility)
            Assert.True(main.lstZK.Visible)
            Assert.False(main.lstEP300.Visible)
            main.RibbonControl.SelectedTab = main.RibbonPage1
            Assert.Equal(DevExpress.XtraEditors.SplitPanelVisibility.Both, main.SplitContainerControl1.PanelVisibility)
            Assert.False(main.lstZK.Visible)
            Assert.True(main.lstEP300.Visible)
        Finally
            [Stop]()
        End Try
    End Sub
End Class
