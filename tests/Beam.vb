<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the form as the program does and reads its solved results.
Module Beam
    Function Open0() As conBeam
        Dim f As New conBeam()
        f.Show()
        Return f
    End Function

    Function Field0(ByVal f As conBeam, ByVal name As String) As Object
        Return GetType(conBeam).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' The vertical deflection of largest size, with its sign.
    Function DMax0(ByVal f As conBeam) As Double
        Dim d() As Double = Field0(f, "Def0")
        Dim dm As Double = 0
        For k = 0 To Field0(f, "Njt") - 1
            If Math.Abs(d(3 * k + 1)) > Math.Abs(dm) Then dm = d(3 * k + 1)
        Next
        Return dm
    End Function
End Module
