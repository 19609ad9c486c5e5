' The solver against closed forms, on span 1 of the sample alone: L = 5000 mm, E0 = 200000 MPa
' (200 kN/mm^2) and Ii = 99.2 x10^6 mm^4.
Public Class SolverTests
    Private Const L As Double = 5000.0
    Private Const EI As Double = 200.0 * 99200000.0

    Private Function OneSpan0() As conBeam
        Dim f = Open0()
        f.ddlBeam.SelectedIndex = 1
        f.bnDelete.PerformClick()
        Return f
    End Function

    <Fact>
    Sub CantileverWithAPointLoadAtItsTip()
        Using f = OneSpan0()
            f.ddlRight.SelectedIndex = 0
            f.ddlLeft.SelectedIndex = 2
            f.ddlLType.SelectedIndex = 0
            f.txtPL.Text = "-10" : f.txtXb.Text = "5000"
            f.bnUpdate2.PerformClick()
            f.bnApply.PerformClick()
            Assert.InRange(DMax0(f) / (-10 * L ^ 3 / (3 * EI)), 0.999, 1.001)
            Dim m(,) As Double = Field0(f, "Moment0")
            Assert.InRange(Math.Abs(m(0, 0)) / (10 * L), 0.999, 1.001)

            ' A span 250 times its depth starts past the 40-node limit and is meshed coarser.
            f.bnUn.PerformClick()
            f.txthi.Text = "20"
            f.bnUpdate.PerformClick()
            f.bnAdd2.PerformClick()
            f.bnApply.PerformClick()
            Assert.InRange(DMax0(f) / (-10 * L ^ 3 / (3 * EI)), 0.999, 1.001)
        End Using
    End Sub

    ' Self-weight alone, w = Ai q0 = 5690 mm^2 x 78.5 kN/m^3, gives a tip deflection of w L^4/8EI.
    <Fact>
    Sub CantileverUnderItsSelfWeight()
        Using f = OneSpan0()
            f.ddlRight.SelectedIndex = 0
            f.ddlLeft.SelectedIndex = 2
            f.bnDelete2.PerformClick()
            f.txtq0.Text = "78.5"
            f.bnApply.PerformClick()
            Assert.InRange(DMax0(f) / (-5690 * 0.0000000785 * L ^ 4 / (8 * EI)), 0.999, 1.001)
        End Using
    End Sub

    <Fact>
    Sub SimpleSpanUnderAFullUniformLoad()
        Using f = OneSpan0()
            f.ddlRight.SelectedIndex = 1
            f.txtXb.Text = "0" : f.txtXd.Text = "5000"
            f.bnUpdate2.PerformClick()
            f.bnApply.PerformClick()
            Assert.InRange(DMax0(f) / (5 * -0.01 * L ^ 4 / (384 * EI)), 0.999, 1.001)
        End Using
    End Sub

    <Fact>
    Sub SimpleSpanWithAMomentAtMidSpan()
        Using f = OneSpan0()
            f.ddlRight.SelectedIndex = 1
            f.ddlLType.SelectedIndex = 1
            f.txtPL.Text = "10" : f.txtXb.Text = "2500"
            f.bnUpdate2.PerformClick()
            f.bnApply.PerformClick()
            Dim q(,) As Double = Field0(f, "Shear0")
            Assert.InRange(Math.Abs(q(0, 0)) / (10000.0 / L), 0.999, 1.001)
        End Using
    End Sub
End Class
