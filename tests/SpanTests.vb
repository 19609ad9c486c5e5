Public Class SpanTests
    <Fact>
    Sub AddUpdateAndDeleteSpans()
        Using f = Open0()
            ' Add at # 3 = Ns + 1: the new span keeps its own Ii and carries load.
            f.ddlBeam.SelectedIndex = 2
            f.txtSi.Text = "4000" : f.txtAi.Text = "5000" : f.txtIi.Text = "80" : f.txthi.Text = "300"
            f.bnAdd.PerformClick()
            Assert.Equal("80", f.lvSpan.Items(2).SubItems(3).Text)
            f.bnApply.PerformClick()
            Assert.NotEqual(0.0, DMax0(f))
            f.bnUn.PerformClick()

            f.ddlLoadi.SelectedIndex = 2
            f.ddlISpan.SelectedIndex = 2
            f.ddlLType.SelectedIndex = 0
            f.txtPL.Text = "-20" : f.txtXb.Text = "1000"
            f.bnAdd2.PerformClick()
            Assert.Equal(3, f.lvLoad.Items.Count)

            ' Delete span 2: its load goes, span 3 and its load move down to 2.
            f.ddlBeam.SelectedIndex = 1
            f.bnDelete.PerformClick()
            Assert.Equal(2, f.lvSpan.Items.Count)
            Assert.Equal("80", f.lvSpan.Items(1).SubItems(3).Text)
            Assert.Equal(2, f.lvLoad.Items.Count)
            Assert.Equal("2", f.lvLoad.Items(1).SubItems(1).Text)
            Assert.Equal("-20", f.lvLoad.Items(1).SubItems(3).Text)

            ' Update span 1: its values are stored and its load goes.
            f.ddlBeam.SelectedIndex = 0
            f.txtSi.Text = "5500"
            f.bnUpdate.PerformClick()
            Assert.Equal("5500", f.lvSpan.Items(0).SubItems(1).Text)
            Assert.Equal(1, f.lvLoad.Items.Count)
            Assert.Equal("2", f.lvLoad.Items(0).SubItems(1).Text)
        End Using
    End Sub
End Class
