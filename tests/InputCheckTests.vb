' Each bad input writes "Input N/A" in its box and stores nothing.
Public Class InputCheckTests
    <Fact>
    Sub ApplyRefusesABadE0OrX()
        ' Each test opens its own form through Open0 and disposes it at End Using, so no typed
        ' value carries over into the next test.
        Using f = Open0()
            f.txtE0.Text = "abc"
            ' A non-numeric E0 is refused, and Apply stays enabled, which shows that nothing was
            ' solved or locked.
            f.bnApply.PerformClick()
            Assert.Equal("Input N/A", f.txtE0.Text)
            Assert.True(f.bnApply.Enabled)

            ' E0 is set back to a valid value first, so the second click tests only the negative
            ' position.
            f.txtE0.Text = "200000"
            f.txtXX0.Text = "-5"
            f.bnApply.PerformClick()
            Assert.Equal("Input N/A", f.txtXX0.Text)
            Assert.True(f.bnApply.Enabled)
        End Using
    End Sub

    <Fact>
    Sub ASpanUnderTwiceItsHeightIsRefused()
        Using f = Open0()
            ' Index 2 is the place after the two sample spans. A span of 500 mm with a height of
            ' 313 mm is under 2 x 313 = 626, so it is refused and the span count stays at 2.
            f.ddlBeam.SelectedIndex = 2
            f.txtSi.Text = "500" : f.txthi.Text = "313"
            f.bnAdd.PerformClick()
            Assert.Equal("Input N/A", f.txtSi.Text)
            Assert.Equal(2, f.lvSpan.Items.Count)
        End Using
    End Sub

    <Fact>
    Sub ALinearLoadMustKeepItsSignAndItsSpan()
        Using f = Open0()
            f.ddlLoadi.SelectedIndex = 2
            f.ddlISpan.SelectedIndex = 0
            f.ddlLType.SelectedIndex = 2
            ' Ends of -10 and 10 have opposite signs, so both load boxes are refused.
            f.txtq1.Text = "-10" : f.txtq2.Text = "10" : f.txtXb.Text = "0" : f.txtXd.Text = "1000"
            f.bnAdd2.PerformClick()
            Assert.Equal("Input N/A", f.txtq1.Text)
            Assert.Equal("Input N/A", f.txtq2.Text)

            ' The signs now agree, but Xb = Xd = 3000 gives the load no length, so only Xd is
            ' flagged and no row is added.
            f.txtq1.Text = "-10" : f.txtq2.Text = "-10" : f.txtXb.Text = "3000" : f.txtXd.Text = "3000"
            f.bnAdd2.PerformClick()
            Assert.Equal("Input N/A", f.txtXd.Text)
            Assert.Equal(2, f.lvLoad.Items.Count)
        End Using
    End Sub
End Class
