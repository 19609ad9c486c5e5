Public Class JobTests
    <Fact>
    Sub ApplySolvesTheSampleBeam()
        Using f = Open0()
            f.bnApply.PerformClick()
            Assert.Equal(-2.86, DMax0(f), 2)
        End Using
    End Sub
End Class
