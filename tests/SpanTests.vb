Public Class SpanTests
    ' A span keeps its own Ii when it is added and when a span before it is deleted.
    <Fact>
    Sub AddAndDeleteKeepTheSpansIi()
        Using f = Open0()
            f.ddlBeam.SelectedIndex = 2
            f.txtSi.Text = "4000" : f.txtAi.Text = "5000" : f.txtIi.Text = "80" : f.txthi.Text = "300"
            f.bnAdd.PerformClick()
            Assert.Equal("80", f.lvSpan.Items(2).SubItems(3).Text)
            f.bnApply.PerformClick()
            Assert.NotEqual(0.0, DMax0(f))

            f.bnUn.PerformClick()
            f.ddlBeam.SelectedIndex = 1
            f.bnDelete.PerformClick()
            Assert.Equal(2, f.lvSpan.Items.Count)
            Assert.Equal("80", f.lvSpan.Items(1).SubItems(3).Text)
        End Using
    End Sub
End Class
