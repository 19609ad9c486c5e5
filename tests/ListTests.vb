Public Class ListTests
    <Fact>
    Sub PickingARowFillsTheBoxes()
        Using f = Open0()
            f.lvSpan.Items(0).Selected = True
            Assert.Equal(0, f.ddlBeam.SelectedIndex)
            Assert.Equal("5000", f.txtSi.Text)

            f.lvLoad.Items(1).Selected = True
            Assert.Equal("Vertical", f.ddlLType.Text)
            Assert.Equal("-50", f.txtPL.Text)
            Assert.Equal("2000", f.txtXb.Text)
        End Using
    End Sub
End Class
