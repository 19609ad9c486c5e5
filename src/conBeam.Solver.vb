' Solves a continuous beam by the direct stiffness method and manages the list of applied loads
' for the form. action0 checks the input and builds joint loads. It assembles a global stiffness
' from the 6x6 element matrices of getKK, which come from getKL, getTr/getTrT and MUL8. It applies
' supports by a penalty on diagonal terms, packs the upper band, solves with DeComp0 then
' BackSub0, and recovers end shears and moments per element. The results go into the form-level
' arrays Def0, Shear0 and Moment0, read by Xjt/Njt-based code elsewhere in the class. The input
' controls stay locked until bnUn_Click re-enables them; addLoad0 and DeleteLoad0 keep the
' parallel load arrays (ISpan, Itype, PLi, q1i, q2i, Xbi, Xdi, Xei) packed from slot 0 to NLoad-1.
Option Strict Off
Option Explicit On

Partial Public Class conBeam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each joint carries three degrees of freedom, in the order of getKL: axial, transverse,
    ''' rotation. Joint n (one-based) owns zero-based rows 3n-3, 3n-2 and 3n-1, so the 901-square
    ''' arrays hold up to 300 joints.
    ''' </summary>
    Private Sub action0()

        'main sub solve the problem

        Dim KK0(900, 900) As Double
        Dim kk1(5, 5) As Double
        Dim PP0(900) As Double

        Dim KL0(5, 5) As Double
        Dim Tr0(5, 5) As Double
        Dim KL1(5, 5) As Double

        Dim d0(900) As Double

        ' A0 and d0 are one-based copies for the band solver. X0 keeps only six columns per row,
        ' the diagonal plus five entries to its right.
        Dim A0(900, 900) As Double
        Dim X0(900, 6) As Double

        Dim i, j, k, l As Integer
        Dim xj1, yj1, xj2, yj2, ae, Le, ie As Single
        Dim V10, M10, V20, M20 As Single
        Dim jx As Integer
        ' Xz holds cumulative support positions, indexed 0 to Ns, so Ns may not exceed 6.
        Dim Xz(6) As Single

        If (ckInput0() = False) Then Exit Sub

        getNeElement()
        ' Stops after refreshing the lists when there are no load entries and the q0 value is zero
        ' within 1e-6, so a load-free beam is never solved.
        If (NLoad < 1 And Math.Abs(CType(txtq0.Text, Single)) < 0.000001) Then
            'no loading
            showLists0()
            mess0.Text = "no loading ..."
            Exit Sub
        End If

        DealLoad0()

        ckXX0()

        ' A positive jx is a one-based support index; the joint at that support gets its axial
        ' freedom fixed further down.
        jx = getIHoriz()

        For i = 0 To 3 * Njt - 1
            For j = 0 To 3 * Njt - 1
                KK0(i, j) = 0
            Next
        Next

        ' Element k joins joints k and k+1 along the x axis with y set to zero. When xj2 > xj1,
        ' getTr yields the identity, so global and local axes coincide.
        For k = 1 To Njt - 1
            i = k
            j = k + 1

            xj1 = Xjt(i - 1)
            yj1 = 0
            xj2 = Xjt(j - 1)
            yj2 = 0

            ae = getA0(xj1, xj2)
            If (optMetric.Checked = True) Then
                ie = 1000000.0 * getI0(xj1, xj2)
            Else
                ie = getI0(xj1, xj2)
            End If

            getKK(xj1, yj1, xj2, yj2, ae, ie, kk1)

            ' Scatters kk1 into KK0. kk1 rows and columns 0-2 belong to joint i, and 3-5 belong to
            ' joint j. For k = 2, the i block is rows 3..5 and the j block is rows 6..8. This
            ' block is the i-i part.
            KK0(3 * i - 3, 3 * i - 3) = KK0(3 * i - 3, 3 * i - 3) + kk1(0, 0)
            KK0(3 * i - 3, 3 * i - 2) = KK0(3 * i - 3, 3 * i - 2) + kk1(0, 1)
            KK0(3 * i - 3, 3 * i - 1) = KK0(3 * i - 3, 3 * i - 1) + kk1(0, 2)
            KK0(3 * i - 2, 3 * i - 3) = KK0(3 * i - 2, 3 * i - 3) + kk1(1, 0)
            KK0(3 * i - 2, 3 * i - 2) = KK0(3 * i - 2, 3 * i - 2) + kk1(1, 1)
            KK0(3 * i - 2, 3 * i - 1) = KK0(3 * i - 2, 3 * i - 1) + kk1(1, 2)
            KK0(3 * i - 1, 3 * i - 3) = KK0(3 * i - 1, 3 * i - 3) + kk1(2, 0)
            KK0(3 * i - 1, 3 * i - 2) = KK0(3 * i - 1, 3 * i - 2) + kk1(2, 1)
            KK0(3 * i - 1, 3 * i - 1) = KK0(3 * i - 1, 3 * i - 1) + kk1(2, 2)

            ' Lower-left coupling block: joint j rows, joint i columns.
            KK0(3 * j - 3, 3 * i - 3) = KK0(3 * j - 3, 3 * i - 3) + kk1(3, 0)
            KK0(3 * j - 3, 3 * i - 2) = KK0(3 * j - 3, 3 * i - 2) + kk1(3, 1)
            KK0(3 * j - 3, 3 * i - 1) = KK0(3 * j - 3, 3 * i - 1) + kk1(3, 2)
            KK0(3 * j - 2, 3 * i - 3) = KK0(3 * j - 2, 3 * i - 3) + kk1(4, 0)
            KK0(3 * j - 2, 3 * i - 2) = KK0(3 * j - 2, 3 * i - 2) + kk1(4, 1)
            KK0(3 * j - 2, 3 * i - 1) = KK0(3 * j - 2, 3 * i - 1) + kk1(4, 2)
            KK0(3 * j - 1, 3 * i - 3) = KK0(3 * j - 1, 3 * i - 3) + kk1(5, 0)
            KK0(3 * j - 1, 3 * i - 2) = KK0(3 * j - 1, 3 * i - 2) + kk1(5, 1)
            KK0(3 * j - 1, 3 * i - 1) = KK0(3 * j - 1, 3 * i - 1) + kk1(5, 2)

            ' Upper-right coupling block: joint i rows, joint j columns.
            KK0(3 * i - 3, 3 * j - 3) = KK0(3 * i - 3, 3 * j - 3) + kk1(0, 3)
            KK0(3 * i - 3, 3 * j - 2) = KK0(3 * i - 3, 3 * j - 2) + kk1(0, 4)
            KK0(3 * i - 3, 3 * j - 1) = KK0(3 * i - 3, 3 * j - 1) + kk1(0, 5)
            KK0(3 * i - 2, 3 * j - 3) = KK0(3 * i - 2, 3 * j - 3) + kk1(1, 3)
            KK0(3 * i - 2, 3 * j - 2) = KK0(3 * i - 2, 3 * j - 2) + kk1(1, 4)
            KK0(3 * i - 2, 3 * j - 1) = KK0(3 * i - 2, 3 * j - 1) + kk1(1, 5)
            KK0(3 * i - 1, 3 * j - 3) = KK0(3 * i - 1, 3 * j - 3) + kk1(2, 3)
            KK0(3 * i - 1, 3 * j - 2) = KK0(3 * i - 1, 3 * j - 2) + kk1(2, 4)
            KK0(3 * i - 1, 3 * j - 1) = KK0(3 * i - 1, 3 * j - 1) + kk1(2, 5)

            ' The j-j block overlaps the next element's i-i block. Adding rather than assigning
            ' lets both elements' stiffness accumulate at the shared joint.
            KK0(3 * j - 3, 3 * j - 3) = KK0(3 * j - 3, 3 * j - 3) + kk1(3, 3)
            KK0(3 * j - 3, 3 * j - 2) = KK0(3 * j - 3, 3 * j - 2) + kk1(3, 4)
            KK0(3 * j - 3, 3 * j - 1) = KK0(3 * j - 3, 3 * j - 1) + kk1(3, 5)
            KK0(3 * j - 2, 3 * j - 3) = KK0(3 * j - 2, 3 * j - 3) + kk1(4, 3)
            KK0(3 * j - 2, 3 * j - 2) = KK0(3 * j - 2, 3 * j - 2) + kk1(4, 4)
            KK0(3 * j - 2, 3 * j - 1) = KK0(3 * j - 2, 3 * j - 1) + kk1(4, 5)
            KK0(3 * j - 1, 3 * j - 3) = KK0(3 * j - 1, 3 * j - 3) + kk1(5, 3)
            KK0(3 * j - 1, 3 * j - 2) = KK0(3 * j - 1, 3 * j - 2) + kk1(5, 4)
            KK0(3 * j - 1, 3 * j - 1) = KK0(3 * j - 1, 3 * j - 1) + kk1(5, 5)

        Next

        For i = 0 To 3 * Njt - 1
            PP0(i) = 0
        Next

        ' Only transverse (3n-2) and rotation (3n-1) loads are set, so axial loads stay zero. The
        ' entries are assigned, so a repeated joint in ILoad keeps only its last values.
        If (NLoad >= 1 Or CType(txtq0.Text, Single) > 0) Then
            For i = 0 To NpLoad - 1

                PP0(3 * ILoad(i) - 2) = PLoad(i, 0)
                PP0(3 * ILoad(i) - 1) = PLoad(i, 1)


            Next

        End If

        ' Builds support coordinates from span lengths; Si = 4, 6 gives Xz = 0, 4, 10.
        For i = 0 To Ns
            Xz(i) = 0
        Next
        For i = 1 To Ns
            Xz(i) = Xz(i - 1) + Si(i - 1)
        Next

        ' A joint lying on a support (within 1e-6) has its transverse diagonal multiplied by 1e15
        ' and its load zeroed, which forces that displacement to about zero. The first joint with
        ' ddlLeft index 0, or the last with ddlRight index 0, is left unchanged.
        For j = 1 To Njt
            For i = 0 To Ns
                If (Math.Abs(Xjt(j - 1) - Xz(i)) < 0.000001) Then
                    If (ddlLeft.SelectedIndex = 0 And j = 1 _
                        Or ddlRight.SelectedIndex = 0 And j = Njt) Then
                        KK0(3 * j - 2, 3 * j - 2) = KK0(3 * j - 2, 3 * j - 2) * 1
                    Else
                        PP0(3 * j - 2) = 0
                        KK0(3 * j - 2, 3 * j - 2) = KK0(3 * j - 2, 3 * j - 2) * 1000000000000000
                    End If
                End If
            Next
        Next

        ' Fixes the axial freedom of the joint at support jx. Without at least one axial
        ' restraint, the axial rows of KK0 would only allow free sliding.
        If (jx > 0) Then

            For k = 1 To Njt
                If (Math.Abs(Xjt(k - 1) - Xz(jx - 1)) < 0.000001) Then
                    i = k
                End If
            Next

            PP0(3 * i - 3) = 0
            KK0(3 * i - 3, 3 * i - 3) = KK0(3 * i - 3, 3 * i - 3) * 1000000000000000

        End If

        ' Index 2 at either end adds axial and rotation restraints, on top of the transverse
        ' restraint applied above.
        If (ddlLeft.SelectedIndex = 2) Then
            PP0(0) = 0
            KK0(0, 0) = KK0(0, 0) * 1000000000000000
            PP0(2) = 0
            KK0(2, 2) = KK0(2, 2) * 1000000000000000
        End If
        If (ddlRight.SelectedIndex = 2) Then
            PP0(3 * Njt - 3) = 0
            KK0(3 * Njt - 3, 3 * Njt - 3) = _
            KK0(3 * Njt - 3, 3 * Njt - 3) * 1000000000000000

            PP0(3 * Njt - 1) = 0
            KK0(3 * Njt - 1, 3 * Njt - 1) = _
            KK0(3 * Njt - 1, 3 * Njt - 1) * 1000000000000000

        End If

        For i = 0 To 3 * Njt - 1
            Def0(i) = 0
        Next

        ' Shifts the load vector to one-based indexing, which DeComp0 and BackSub0 expect.
        For i = 1 To 3 * Njt
            d0(i) = PP0(i - 1)
        Next
        For i = 1 To 3 * Njt
            For j = 1 To 3 * Njt
                A0(i, j) = KK0(i - 1, j - 1)
            Next
        Next

        For i = 1 To 3 * Njt
            For j = 1 To 6
                X0(i, j) = 0
            Next
        Next
        ' Packs the upper band so that X0(i, m) = A0(i, i+m-1). Six columns are enough because a
        ' joint's first row 3n-3 couples at most to 3n+2, five columns away. Rows within six of
        ' the end are truncated at column 3*Njt.
        For i = 1 To 3 * Njt
            If (i - 1 + 6 < 3 * Njt) Then
                For j = i To i - 1 + 6
                    X0(i, j - i + 1) = A0(i, j)
                Next
            Else
                For j = i To 3 * Njt
                    X0(i, j - i + 1) = A0(i, j)
                Next
            End If
        Next

        ' BackSub0 reuses the multipliers left in X0 by DeComp0, so this order must be kept. d0 is
        ' overwritten with the displacements.
        Call DeComp0(3 * Njt, 6, X0)
        Call BackSub0(3 * Njt, 6, X0, d0)

        For i = 1 To 3 * Njt
            Def0(i - 1) = d0(i)
        Next

        ' For each element, KL1 = KL*Tr turns the element's six global displacements into local
        ' end forces. Subtracting the V10..M20 terms found in PLoadE for that element gives shear
        ' and moment at each end. Rows 1 and 2 are the start, rows 4 and 5 the end. If several
        ' PLoadE rows name the element, the last one is used.
        For l = 1 To Njt - 1
            i = l
            j = l + 1

            xj1 = Xjt(i - 1)
            yj1 = 0
            xj2 = Xjt(j - 1)
            yj2 = 0
            Le = ((xj2 - xj1) ^ 2 + (yj2 - yj1) ^ 2) ^ 0.5

            ae = getA0(xj1, xj2)
            If (optMetric.Checked = True) Then
                ie = 1000000.0 * getI0(xj1, xj2)
            Else
                ie = getI0(xj1, xj2)
            End If

            getKL(ae, ie, Le, KL0)
            getTr(xj1, yj1, xj2, yj2, Tr0)
            MUL8(KL0, Tr0, 6, 6, 6, KL1)

            V10 = 0
            M10 = 0
            V20 = 0
            M20 = 0

            For k = 0 To NPLoadE - 1
                If (ILoadE(k) = l) Then
                    V10 = PLoadE(k, 0)
                    M10 = PLoadE(k, 1)
                    V20 = PLoadE(k, 2)
                    M20 = PLoadE(k, 3)
                End If
            Next
            Shear0(l - 1, 0) = KL1(1, 0) * Def0(3 * i - 3) + KL1(1, 1) * Def0(3 * i - 2) + KL1(1, 2) * Def0(3 * i - 1) + KL1(1, 3) * Def0(3 * j - 3) + KL1(1, 4) * Def0(3 * j - 2) + KL1(1, 5) * Def0(3 * j - 1) - V10

            Moment0(l - 1, 0) = KL1(2, 0) * Def0(3 * i - 3) + KL1(2, 1) * Def0(3 * i - 2) + KL1(2, 2) * Def0(3 * i - 1) + KL1(2, 3) * Def0(3 * j - 3) + KL1(2, 4) * Def0(3 * j - 2) + KL1(2, 5) * Def0(3 * j - 1) - M10

            Shear0(l - 1, 1) = KL1(4, 0) * Def0(3 * i - 3) + KL1(4, 1) * Def0(3 * i - 2) + KL1(4, 2) * Def0(3 * i - 1) + KL1(4, 3) * Def0(3 * j - 3) + KL1(4, 4) * Def0(3 * j - 2) + KL1(4, 5) * Def0(3 * j - 1) - V20

            Moment0(l - 1, 1) = KL1(5, 0) * Def0(3 * i - 3) + KL1(5, 1) * Def0(3 * i - 2) + KL1(5, 2) * Def0(3 * i - 1) + KL1(5, 3) * Def0(3 * j - 3) + KL1(5, 4) * Def0(3 * j - 2) + KL1(5, 5) * Def0(3 * j - 1) - M20

        Next

        ' Locks every input so the shown results cannot drift from the inputs until bnUn_Click
        ' unlocks them.
        optMetric.Enabled = False : optImp.Enabled = False : txtE0.Enabled = False
        txtq0.Enabled = False : txtPL.Enabled = False : txtq1.Enabled = False
        txtq2.Enabled = False : txtXb.Enabled = False : txtXd.Enabled = False
        ddlShow.Visible = True : bnUn.Visible = True : bnApply.Enabled = False
        txtSi.Enabled = False : txthi.Enabled = False : txtAi.Enabled = False : txtIi.Enabled = False
        txtPL.Enabled = False : txtq1.Enabled = False : txtq2.Enabled = False
        txtXb.Enabled = False : txtXd.Enabled = False : bnAdd.Enabled = False : bnDelete.Enabled = False
        bnUpdate.Enabled = False
        ddlBeam.Enabled = False : ddlLoadi.Enabled = False : bnAdd2.Enabled = False
        bnDelete2.Enabled = False : bnUpdate2.Enabled = False : ddlISpan.Enabled = False
        ddlLType.Enabled = False : ddlLeft.Enabled = False : ddlRight.Enabled = False

    End Sub
    ''' <summary>
    ''' Computes kk0 = TrT * KL * Tr, the element stiffness in global axes. kk0 is an array, so
    ''' although it is passed ByVal, the writes reach the caller's matrix.
    ''' </summary>
    Private Sub getKK(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Ae As Single, ByVal Ie As Single, ByVal kk0(,) As Double)
        'element stiffness in global axes return
        Dim i, j As Integer
        Dim Le As Single
        Dim KL(5, 5) As Double
        Dim Tr(5, 5) As Double
        Dim TrT(5, 5) As Double
        Dim a(5, 5) As Double

        For i = 0 To 5
            For j = 0 To 5
                kk0(i, j) = 0
            Next
        Next

        Le = ((x2 - x1) ^ 2 + (y2 - y1) ^ 2) ^ 0.5

        Call getKL(Ae, Ie, Le, KL)
        Call getTr(x1, y1, x2, y2, Tr)
        Call getTrT(x1, y1, x2, y2, TrT)

        Call MUL8(TrT, KL, 6, 6, 6, a)
        Call MUL8(a, Tr, 6, 6, 6, kk0)

    End Sub

    ''' <summary>
    ''' Fills the standard 6x6 plane-frame stiffness in local axes. For Le = 2 and E0*Ie = 8:
    ''' KL(1,1) = 12*8/8 = 12, KL(2,1) = 6*8/4 = 12, KL(2,2) = 4*8/2 = 16 and KL(5,2) = 8. The
    ''' matrix is symmetric, so the later entries copy earlier ones.
    ''' </summary>
    Private Sub getKL(ByVal Ae As Single, ByVal Ie As Single, ByVal Le As Single, ByVal KL(,) As Double)
        'local rate stiffness return
        Dim i, j As Integer
        Dim E0 As Single

        If (optMetric.Checked) Then
            E0 = 0.001 * CType(txtE0.Text, Double)
        Else
            E0 = CType(txtE0.Text, Double)
        End If

        For i = 0 To 5
            For j = 0 To 5
                KL(i, j) = 0
            Next
        Next

        KL(0, 0) = E0 * Ae / Le
        KL(3, 0) = -1 * KL(0, 0)
        KL(1, 1) = (12 * E0 * Ie) / (Le ^ 3)
        KL(2, 1) = (6 * E0 * Ie) / (Le ^ 2)
        KL(4, 1) = -1 * KL(1, 1)
        KL(5, 1) = KL(2, 1)
        KL(1, 2) = KL(2, 1)
        KL(2, 2) = (4 * E0 * Ie) / Le
        KL(4, 2) = -1 * KL(1, 2)
        KL(5, 2) = KL(2, 2) / 2
        KL(0, 3) = -1 * KL(0, 0)
        KL(3, 3) = KL(0, 0)
        KL(1, 4) = -1 * KL(1, 1)
        KL(2, 4) = -1 * KL(2, 1)
        KL(4, 4) = KL(1, 1)
        KL(5, 4) = KL(2, 4)
        KL(1, 5) = KL(2, 1)
        KL(2, 5) = KL(5, 2)
        KL(4, 5) = KL(5, 4)
        KL(5, 5) = KL(2, 2)

    End Sub
    ''' <summary>
    ''' S holds dx/Le and c holds dy/Le. The translations at each end are rotated by that pair,
    ''' while rotations (index 2 and 5) pass through unchanged. Coincident end points give Le = 0
    ''' and divide by zero.
    ''' </summary>
    Private Sub getTr(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Tr(,) As Double)
        'vector transform
        Dim i, j As Integer
        Dim Le As Single
        Dim S, c As Single

        Le = ((x2 - x1) ^ 2 + (y2 - y1) ^ 2) ^ 0.5
        For i = 0 To 5
            For j = 0 To 5
                Tr(i, j) = 0
            Next
        Next

        S = (x2 - x1) / Le
        c = (y2 - y1) / Le

        Tr(0, 0) = S : Tr(1, 1) = S : Tr(0, 1) = c : Tr(1, 0) = -1 * c
        Tr(2, 2) = 1
        Tr(3, 3) = S : Tr(4, 4) = S : Tr(5, 5) = 1
        Tr(3, 4) = c : Tr(4, 3) = -1 * c

    End Sub
    ''' <summary>
    ''' Builds the transpose of getTr's matrix by swapping indices, for the TrT * KL * Tr product in
    ''' getKK.
    ''' </summary>
    Private Sub getTrT(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal TrT(,) As Double)
        'vector transform
        Dim i, j As Integer
        Dim Tr(5, 5) As Double

        Call getTr(x1, y1, x2, y2, Tr)

        For i = 0 To 5
            For j = 0 To 5
                TrT(i, j) = Tr(j, i)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Sets CC (m x k) = AA (m x n) * BB (n x k). CC must be a different array from AA and BB,
    ''' because each entry is zeroed before it is accumulated.
    ''' </summary>
    Private Sub MUL8(ByVal AA(,) As Double, ByVal BB(,) As Double, ByVal m As Integer, _
             ByVal n As Integer, ByVal k As Integer, ByVal CC(,) As Double)
        Dim i, j, l As Integer
        For i = 0 To m - 1
            For j = 0 To k - 1
                CC(i, j) = 0
                For l = 0 To n - 1
                    CC(i, j) = CC(i, j) + AA(i, l) * BB(l, j)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Factors the symmetric band matrix in place by Gauss elimination without pivoting. X0 is
    ''' one-based: X0(i, 1) is the diagonal of row i and X0(i, j) the entry in column i+j-1, up to
    ''' the band width NB. Only the upper band is kept; the multipliers are read from it again.
    ''' </summary>
    Private Sub DeComp0(ByVal N0 As Integer, ByVal NB As Integer, ByVal X0(,) As Double)
        Dim i, j, k As Integer
        Dim c0 As Double
        For k = 1 To N0 - 1
            For i = k + 1 To Math.Min(k + NB - 1, N0)
                ' The multiplier for row i is taken from row k's upper entry, since symmetry makes
                ' it equal to the lower entry that is never stored.
                c0 = X0(k, i - k + 1) / X0(k, 1)
                ' Only columns from i onward are updated, so each row keeps just its upper band.
                ' With NB = 6, pivot k changes rows k+1 to k+5.
                For j = i To Math.Min(k + NB - 1, N0)
                    X0(i, j - i + 1) = X0(i, j - i + 1) - c0 * X0(k, j - k + 1)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Solves with the band factored by DeComp0: d(1..N0) holds the loads on entry and the
    ''' displacements on return.
    ''' </summary>
    Private Sub BackSub0(ByVal N0 As Integer, ByVal NB As Integer, ByVal X0(,) As Double, ByVal d() As Double)
        Dim i, j, k As Integer
        ' Forward pass applies to d the same multipliers DeComp0 used on the matrix, rebuilt from
        ' the unchanged pivot rows.
        For k = 1 To N0 - 1
            For i = k + 1 To Math.Min(k + NB - 1, N0)
                d(i) = d(i) - X0(k, i - k + 1) / X0(k, 1) * d(k)
            Next
        Next
        ' Back substitution from the last row up, using only the band to the right of each
        ' diagonal.
        For i = N0 To 1 Step -1
            For j = i + 1 To Math.Min(i + NB - 1, N0)
                d(i) = d(i) - X0(i, j - i + 1) * d(j)
            Next
            d(i) = d(i) / X0(i, 1)
        Next
    End Sub

    ''' <summary>
    ''' Undoes the lock applied by action0, hides the result selector after resetting it to its
    ''' first entry, clears the message and redraws the lists.
    ''' </summary>
    Private Sub bnUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnUn.Click

        optMetric.Enabled = True : optImp.Enabled = True : txtE0.Enabled = True
        txtq0.Enabled = True : bnApply.Enabled = True : ddlShow.SelectedIndex = 0
        ddlShow.Visible = False : txtAi.Enabled = True : txthi.Enabled = True
        txtSi.Enabled = True : txtIi.Enabled = True : bnAdd.Enabled = True : bnDelete.Enabled = True
        bnUpdate.Enabled = True
        ddlBeam.Enabled = True : ddlLoadi.Enabled = True : bnAdd2.Enabled = True
        bnDelete2.Enabled = True : bnUpdate2.Enabled = True : ddlISpan.Enabled = True
        ddlLType.Enabled = True : ddlLeft.Enabled = True : ddlRight.Enabled = True

        txtPL.Enabled = True : txtq1.Enabled = True : txtq2.Enabled = True
        txtXb.Enabled = True : txtXd.Enabled = True : bnUn.Visible = False : mess0.Text = "" : showLType0() : showLists0()
    End Sub

    Private Sub showLists0()
        Call showLV0()
        Call showLV2()
    End Sub

    ''' <summary>
    ''' Removes one-based entry i and shifts later entries down by one through temporary arrays. For
    ''' NLoad = 3 and i = 2, old entries 1 and 3 become entries 1 and 2. The caller must ensure 1
    ''' &lt;= i &lt;= NLoad.
    ''' </summary>
    Private Sub DeleteLoad0(ByVal i As Integer)
        Dim j As Integer
        Dim ISpan1(30) As Integer
        Dim Itype1(30) As Integer
        Dim PLi1(30), q1i1(30), q2i1(30), Xbi1(30), Xdi1(30), Xei1(30) As Single

        For j = 1 To NLoad
            If (j < i) Then
                ISpan1(j - 1) = ISpan(j - 1)
                Itype1(j - 1) = Itype(j - 1)
                PLi1(j - 1) = PLi(j - 1)
                q1i1(j - 1) = q1i(j - 1)
                q2i1(j - 1) = q2i(j - 1)
                Xbi1(j - 1) = Xbi(j - 1)
                Xdi1(j - 1) = Xdi(j - 1)
                Xei1(j - 1) = Xei(j - 1)
            End If
            If (j > i) Then
                ISpan1(j - 2) = ISpan(j - 1)
                Itype1(j - 2) = Itype(j - 1)
                PLi1(j - 2) = PLi(j - 1)
                q1i1(j - 2) = q1i(j - 1)
                q2i1(j - 2) = q2i(j - 1)
                Xbi1(j - 2) = Xbi(j - 1)
                Xdi1(j - 2) = Xdi(j - 1)
                Xei1(j - 2) = Xei(j - 1)
            End If
        Next
        NLoad = NLoad - 1

        ' Clears NLoad+1 slots, the old count, so the vacated last slot does not keep the deleted
        ' values.
        For j = 1 To NLoad + 1
            ISpan(j - 1) = 0
            Itype(j - 1) = 0
            PLi(j - 1) = 0
            q1i(j - 1) = 0
            q2i(j - 1) = 0
            Xbi(j - 1) = 0
            Xdi(j - 1) = 0
            Xei(j - 1) = 0
        Next

        For j = 1 To NLoad
            ISpan(j - 1) = ISpan1(j - 1)
            Itype(j - 1) = Itype1(j - 1)
            PLi(j - 1) = PLi1(j - 1)
            q1i(j - 1) = q1i1(j - 1)
            q2i(j - 1) = q2i1(j - 1)
            Xbi(j - 1) = Xbi1(j - 1)
            Xdi(j - 1) = Xdi1(j - 1)
            Xei(j - 1) = Xei1(j - 1)
        Next
    End Sub
    ''' <summary>
    ''' Inserts a load at one-based position i, or writes at slot i-1 when i is past NLoad. Xei is
    ''' stored as xb0 + xd0, the end of the loaded length.
    ''' </summary>
    Private Sub addLoad0(ByVal i As Integer, ByVal ISpan0 As Integer, ByVal Itype0 As Integer, _
             ByVal PL0 As Single, ByVal q10 As Single, ByVal q20 As Single, ByVal xb0 As Single, _
             ByVal xd0 As Single)
        Dim j As Integer
        Dim ISpan1(30) As Integer
        Dim Itype1(30) As Integer
        Dim PLi1(30), q1i1(30), q2i1(30), Xbi1(30), Xdi1(30), Xei1(30) As Single

        ' All three assignments belong to the single-line If. Types 1 and 2 keep only the point
        ' value, and type 3 keeps only the distributed values.
        If (Itype0 = 1 Or Itype0 = 2) Then q10 = 0 : q20 = 0 : xd0 = 0
        If (Itype0 = 3) Then PL0 = 0

        If (i > NLoad) Then

            NLoad = NLoad + 1
            ISpan(i - 1) = ISpan0
            Itype(i - 1) = Itype0
            PLi(i - 1) = PL0
            q1i(i - 1) = q10
            q2i(i - 1) = q20
            Xbi(i - 1) = xb0
            Xdi(i - 1) = xd0
            Xei(i - 1) = xd0 + xb0

        Else

            ' Entries from i onward move up one slot to free slot i-1. For NLoad = 2 and i = 1,
            ' old entries 1 and 2 become 2 and 3.
            For j = 1 To NLoad
                If (j < i) Then
                    ISpan1(j - 1) = ISpan(j - 1)
                    Itype1(j - 1) = Itype(j - 1)
                    PLi1(j - 1) = PLi(j - 1)
                    q1i1(j - 1) = q1i(j - 1)
                    q2i1(j - 1) = q2i(j - 1)
                    Xbi1(j - 1) = Xbi(j - 1)
                    Xdi1(j - 1) = Xdi(j - 1)
                    Xei1(j - 1) = Xei(j - 1)
                End If
                If (j >= i) Then
                    ISpan1(j) = ISpan(j - 1)
                    Itype1(j) = Itype(j - 1)
                    PLi1(j) = PLi(j - 1)
                    q1i1(j) = q1i(j - 1)
                    q2i1(j) = q2i(j - 1)
                    Xbi1(j) = Xbi(j - 1)
                    Xdi1(j) = Xdi(j - 1)
                    Xei1(j) = Xei(j - 1)
                End If
            Next

            ISpan1(i - 1) = ISpan0
            Itype1(i - 1) = Itype0
            PLi1(i - 1) = PL0
            q1i1(i - 1) = q10
            q2i1(i - 1) = q20
            Xbi1(i - 1) = xb0
            Xdi1(i - 1) = xd0
            Xei1(i - 1) = xd0 + xb0

            For j = 1 To NLoad + 1
                ISpan(j - 1) = 0
                Itype(j - 1) = 0
                PLi(j - 1) = 0
                q1i(j - 1) = 0
                q2i(j - 1) = 0
                Xbi(j - 1) = 0
                Xdi(j - 1) = 0
                Xei(j - 1) = 0
            Next

            For j = 1 To NLoad + 1
                ISpan(j - 1) = ISpan1(j - 1)
                Itype(j - 1) = Itype1(j - 1)
                PLi(j - 1) = PLi1(j - 1)
                q1i(j - 1) = q1i1(j - 1)
                q2i(j - 1) = q2i1(j - 1)
                Xbi(j - 1) = Xbi1(j - 1)
                Xdi(j - 1) = Xdi1(j - 1)
                Xei(j - 1) = Xei1(j - 1)
            Next

            NLoad = NLoad + 1
        End If

    End Sub

    ''' <summary>
    ''' The list is always rebuilt with the 30 entries "1" to "30", whatever j is, and the first
    ''' entry is selected. In the add case, NLoad is capped at 30.
    ''' </summary>
    Private Sub updateLoadList0(ByVal j As Integer)

        Dim i As Integer
        Dim jj As Integer

        If (j = 1) Then
            'add load
            jj = NLoad + 1
            If (jj > 30) Then jj = 30 : NLoad = 30
        ElseIf (j = 2) Then
            jj = NLoad
        Else
            'delete load
            jj = NLoad
        End If

        If (NLoad < 1) Then jj = 1

        ddlLoadi.Items.Clear()

        For i = 0 To 29
            ddlLoadi.Items.Add(CStr(i + 1))
        Next

        ddlLoadi.SelectedIndex = 0

    End Sub
    Private Sub bnDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete2.Click
        Dim i As Integer
        ' The selected text is a one-based load number. Deletion is skipped when no loads exist or
        ' the number is past NLoad, but the list and drawing are still refreshed.
        i = CType(ddlLoadi.SelectedItem.ToString, Integer)

        If (NLoad < 1 Or i > NLoad) Then
        Else
            DeleteLoad0(i)
        End If
        Call updateLoadList0(3)
        Call showLists0()
        Call drawSection0()
    End Sub

End Class
