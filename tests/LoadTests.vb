''' <summary>
''' Checks that the load list and its edit boxes stay in step. Picking a row copies that row into
''' the boxes. Add, Update and Delete act on the place chosen in ddlLoadi. The load type decides
''' which boxes are shown.
''' </summary>
Public Class LoadTests
    <Fact>
    Sub PickingARowFillsTheBoxes()
        Using f = Open0()
            f.lvSpan.Items(0).Selected = True
            Assert.Equal(0, f.ddlBeam.SelectedIndex)
            Assert.Equal("5000", f.txtSi.Text)

            ' Row 1 of the sample is a vertical load of -50 at 2000 mm, so picking it switches the
            ' type box and fills PL and Xb.
            f.lvLoad.Items(1).Selected = True
            Assert.Equal("Vertical", f.ddlLType.Text)
            Assert.Equal("-50", f.txtPL.Text)
            Assert.Equal("2000", f.txtXb.Text)
        End Using
    End Sub

    <Fact>
    Sub AddUpdateAndDeleteLoads()
        Using f = Open0()
            ' Index 2 is the place after the two sample rows.
            f.ddlLoadi.SelectedIndex = 2
            ' A linear load with ends of opposite sign is refused and leaves "Input N/A" in q1 and
            ' q2, which the moment added next must not read.
            f.txtq2.Text = "5"
            f.bnAdd2.PerformClick()
            Assert.Equal("Input N/A", f.txtq1.Text)
            ' This adds a moment of 15 at 3000 mm on span 2 as the third row.
            f.ddlISpan.SelectedIndex = 1
            f.ddlLType.SelectedIndex = 1
            f.txtPL.Text = "15" : f.txtXb.Text = "3000"
            f.bnAdd2.PerformClick()
            Assert.Equal(3, f.lvLoad.Items.Count)
            Assert.Equal("Moment", f.lvLoad.Items(2).SubItems(2).Text)
            Assert.Equal("15", f.lvLoad.Items(2).SubItems(3).Text)

            f.ddlLoadi.SelectedIndex = 1
            f.txtPL.Text = "-40"
            f.bnUpdate2.PerformClick()
            Assert.Equal("-40", f.lvLoad.Items(1).SubItems(3).Text)

            ' Row 1 was updated to -40, so deleting row 0 moves it to the top.
            f.ddlLoadi.SelectedIndex = 0
            f.bnDelete2.PerformClick()
            Assert.Equal(2, f.lvLoad.Items.Count)
            Assert.Equal("-40", f.lvLoad.Items(0).SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Sub LinearShowsItsOwnBoxes()
        Using f = Open0()
            ' Linear is already selected at start, so the box is moved away and back to raise the
            ' change that shows the linear boxes.
            f.ddlLType.SelectedIndex = 0
            f.ddlLType.SelectedIndex = 2
            Assert.True(f.txtq1.Visible And f.txtq2.Visible And f.txtXd.Visible)
            Assert.False(f.txtPL.Visible)
        End Using
    End Sub
End Class
