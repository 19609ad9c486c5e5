''' <summary>
''' Drives the form end to end through its buttons and drop-downs. Opening shows a two-span sample.
''' Apply solves that sample and locks the inputs, and bnUn unlocks them again. Support or load
''' choices that cannot be solved are reported in mess0, and Apply stays usable. Every test opens a
''' fresh form, so each starts from the same sample.
''' </summary>
Public Class JobTests
    <Fact>
    Sub StartShowsTheSampleBeam()
        Using f = Open0()
            Assert.Equal("Si (mm)", f.lvSpan.Columns(1).Text)
            Assert.Equal("5000", f.lvSpan.Items(0).SubItems(1).Text)
            Assert.Equal("6000", f.lvSpan.Items(1).SubItems(1).Text)
            Assert.Equal("Linear", f.lvLoad.Items(0).SubItems(2).Text)
            Assert.Equal("-50", f.lvLoad.Items(1).SubItems(3).Text)
            Assert.Equal("Linear", f.ddlLType.Text)
        End Using
    End Sub

    <Fact>
    Sub ApplySolvesTheSampleBeamAndLocksTheInputs()
        Using f = Open0()
            f.bnApply.PerformClick()
            ' DMax0 reads the largest vertical deflection from Def0, which is -2.86 to two
            ' decimals for the sample.
            Assert.Equal(-2.86, DMax0(f), 2)
            Assert.False(f.txtE0.Enabled)
            Assert.False(f.bnApply.Enabled)
            Assert.True(f.bnUn.Visible)
            Assert.True(f.ddlShow.Visible)
        End Using
    End Sub

    <Fact>
    Sub ViewsDrawAfterApply()
        Using f = Open0()
            f.bnApply.PerformClick()
            ' Selecting views 1 to 3 in turn must draw each one without throwing, and nothing else
            ' is asserted.
            For k = 1 To 3
                f.ddlShow.SelectedIndex = k
            Next
        End Using
    End Sub

    <Fact>
    Sub UnLockEnablesTheInputsAgain()
        Using f = Open0()
            f.bnApply.PerformClick()
            f.ddlShow.SelectedIndex = 1
            f.bnUn.PerformClick()
            Assert.True(f.txtE0.Enabled)
            Assert.True(f.bnApply.Enabled)
            ' Unlocking sets the view choice back to 0 and hides the chooser until the next Apply.
            Assert.Equal(0, f.ddlShow.SelectedIndex)
            Assert.False(f.ddlShow.Visible)
        End Using
    End Sub

    ' Two spans free at both ends cannot stand.
    <Fact>
    Sub FreeEndsAreUnstable()
        Using f = Open0()
            ' Index 0 on both ends leaves the beam free at both ends. Setting either end to index
            ' 1 clears the message and enables Apply again.
            f.ddlLeft.SelectedIndex = 0
            f.ddlRight.SelectedIndex = 0
            Assert.Equal(" unstable...", f.mess0.Text)
            Assert.False(f.bnApply.Enabled)
            f.ddlLeft.SelectedIndex = 1
            Assert.True(f.bnApply.Enabled)
            Assert.Equal("", f.mess0.Text)
        End Using
    End Sub

    <Fact>
    Sub XPastTheEndIsSetInside()
        Using f = Open0()
            ' The two sample spans total 5000 + 6000 = 11000 mm, so 20000 lies past the end and is
            ' replaced by 10890.
            f.txtXX0.Text = "20000"
            f.bnApply.PerformClick()
            Assert.Equal(10890.0, CDbl(f.txtXX0.Text))
        End Using
    End Sub

    <Fact>
    Sub NoLoadingIsReported()
        Using f = Open0()
            ' Two deletes remove both sample loads, and the default q0 adds no load, so Apply
            ' refuses to solve.
            f.bnDelete2.PerformClick()
            f.bnDelete2.PerformClick()
            f.bnApply.PerformClick()
            Assert.Equal("no loading ...", f.mess0.Text)
            Assert.True(f.bnApply.Enabled)
        End Using
    End Sub
End Class
