''' <summary>
''' Switches the form between metric and imperial units. Values in the boxes and lists are
''' converted, and the unit labels change with them. A deflection solved in inches, times 25.4, must
''' match the metric result. Every switch is made after bnUn, while the inputs are enabled.
''' </summary>
Public Class UnitTests
    <Fact>
    Sub ImperialConvertsAndSolvesTheSameBeam()
        Using f = Open0()
            f.bnApply.PerformClick()
            Dim dm As Double = DMax0(f)
            f.bnUn.PerformClick()

            f.optImp.Checked = True
            ' 200000 MPa shows as 29000.0 ksi, and the 5000 mm span shows as 196.85 in.
            Assert.Equal("29000.0", f.txtE0.Text)
            Assert.Equal("ksi", f.Label10.Text)
            Assert.Equal("in.", f.Label9.Text)
            Assert.Equal("Si (in.)", f.lvSpan.Columns(1).Text)
            Assert.Equal("196.85", f.lvSpan.Items(0).SubItems(1).Text)
            Assert.Equal("-11.25", f.lvLoad.Items(1).SubItems(3).Text)
            f.bnApply.PerformClick()
            ' mmTOin keeps loads in kips/in. to two decimals: -10 kN/m becomes -0.06, 5 % more,
            ' which moves the result by 1.4 %.
            Assert.InRange(DMax0(f) * 25.4 / dm, 0.98, 1.02)

            f.bnUn.PerformClick()
            f.optMetric.Checked = True
            ' Switching back does not return E0 to exactly 200000, while the span length returns
            ' to 5000.
            Assert.Equal("199955", f.txtE0.Text)
            Assert.Equal("5000", f.lvSpan.Items(0).SubItems(1).Text)
        End Using
    End Sub

    ' Self-weight alone gives the same largest deflection in both unit systems.
    <Fact>
    Sub SelfWeightIsTheSameInImperial()
        Using f = Open0()
            ' With both loads deleted, self-weight is the only load, so a tighter 1 % tolerance is
            ' used than the 2 % allowed above for the rounded loads.
            f.bnDelete2.PerformClick()
            f.bnDelete2.PerformClick()
            f.txtq0.Text = "78.5"
            f.bnApply.PerformClick()
            Dim dm As Double = DMax0(f)
            Assert.True(dm < 0)

            f.bnUn.PerformClick()
            f.optImp.Checked = True
            f.bnApply.PerformClick()
            Assert.InRange(DMax0(f) * 25.4 / dm, 0.99, 1.01)
        End Using
    End Sub
End Class
