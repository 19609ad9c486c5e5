Public Class UnitTests
    ' Self-weight alone gives the same largest deflection in both unit systems.
    <Fact>
    Sub SelfWeightIsTheSameInImperial()
        Using f = Open0()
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
