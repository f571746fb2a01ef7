Imports StartupOrder

Public Class StartTests
    <Fact>
    Public Sub StartLoadsTheConfigIntoTheGrid()
        ' The first entry is written as disabled, and the second uses the old format with a
        ' TaikiKaijo value of Second;5.
        NewWorkFolder(Entry("Off", "/bin/true", pstrCheck:="False"), Entry("Old", "/bin/echo", "hi", "Second;5", Nothing))
        Dim frm As frmMain = OpenMain()
        With frm.dgvStartupOrder
            Assert.Equal(2, .Rows.Count)
            Assert.Equal({"Off", "Old"}, {.Rows(0).Cells("Name").Value, .Rows(1).Cells("Name").Value})
            ' The old format has no colCheck: its entry counts as enabled.
            Assert.Equal({False, True}, {.Rows(0).Cells("Check").Value, .Rows(1).Cells("Check").Value})
            Assert.Equal("Second;5", .Rows(1).Cells("TaikiKaijo").Value)
        End With
        Assert.Equal("StartupOrder", frm.Text)
        Assert.True(frm.btnStartupOrderAdd.Visible)
        ' Closing the main form must also dispose it, which the next assert checks.
        frm.Close()
        Assert.True(frm.IsDisposed)
    End Sub
End Class
