' Sets up the beam form with default spans and loads, fills its list views, and turns that input
' into a finite-element model. getNeElement meshes each span into joint coordinates Xjt. DealLoad0
' then converts point, moment, linear and self-weight loads into per-joint loads (ILoad/PLoad) and
' per-element fixed-end values (ILoadE/PLoadE). The support checks classify the chosen end
' conditions. State is shared through class-level arrays and counts: Si, Ai, Ii, Hi and Ns for
' spans, and ISpan, Itype, PLi, q1i, q2i, Xbi, Xdi, Xei and NLoad for loads. DealLoad0 reads Xjt
' and Njt, so getNeElement must run before it.
Option Strict Off
Imports System.Math

Partial Public Class conBeam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form with a working example before any user input: two spans of 5000 and 6000 mm,
    ''' a linear load on span 1, a point load on span 2, left end Pin and right end Fix. Array slots
    ''' are zero-based, while the span numbers stored in ISpan are one-based.
    ''' </summary>
    Private Sub conBeam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(txtE0, "Modulus of Elasticity")
        ToolTip1.SetToolTip(txtXX0, "Distance of the point from the left")
        ToolTip1.SetToolTip(txtq0, "Unit weight of material (=0 not considered)")

        ToolTip1.SetToolTip(txtSi, "Span of beam")
        ToolTip1.SetToolTip(txtAi, "Area of Cross Section")
        ToolTip1.SetToolTip(txthi, "Height of beam")
        ToolTip1.SetToolTip(txtIi, "Moment Inertia of Section")

        ToolTip1.SetToolTip(txtPL, "Point Load")
        ToolTip1.SetToolTip(txtq1, "Load at the beginning point of linear load")
        ToolTip1.SetToolTip(txtq2, "Load at the end point of linear load")
        ToolTip1.SetToolTip(txtXb, "Distance from load point to the left of the span")
        ToolTip1.SetToolTip(txtXd, "Length of linear load")

        ddlLeft.Items.Add("Free")
        ddlLeft.Items.Add("Pin")
        ddlLeft.Items.Add("Fix")
        ' Index 0, 1 and 2 mean Free, Pin and Fix; CheckSupport0 and getIHoriz read these indices
        ' directly, so the item order must stay as added.
        ddlLeft.SelectedIndex = 1
        ddlRight.Items.Add("Free")
        ddlRight.Items.Add("Pin")
        ddlRight.Items.Add("Fix")
        ddlRight.SelectedIndex = 2

        For i = 1 To 6
            ddlBeam.Items.Add(i)
        Next
        ' Index 1 selects the item 2, matching Ns = 2 set below.
        ddlBeam.SelectedIndex = 1
        Si(0) = 5000
        Ai(0) = 5690 : Ii(0) = 99.2 : Hi(0) = 313
        Si(1) = 6000
        Ai(1) = 5690 : Ii(1) = 99.2 : Hi(1) = 313
        Ns = 2
        extractBeam0()

        For i = 1 To 30
            ddlLoadi.Items.Add(i)
        Next
        ddlLoadi.SelectedIndex = 0
        ddlLType.Items.Add("Vertical")
        ddlLType.Items.Add("Moment")
        ddlLType.Items.Add("Linear")
        ddlLType.SelectedIndex = 0
        ddlISpan.Items.Add("1")
        ddlISpan.Items.Add("2")
        ddlISpan.SelectedIndex = 0
        ' Load 0 is type 3 (linear) on span 1 with q = -10 from Xb 1000 over Xd 3000, so Xei = Xbi
        ' + Xdi = 4000; DealLoad0 uses Xei as the load's end. Load 1 is a type 1 vertical force of
        ' -50 at 2000 on span 2.
        ISpan(0) = 1 : Itype(0) = 3 : PLi(0) = 0 : q1i(0) = -10 : q2i(0) = -10
        Xbi(0) = 1000 : Xdi(0) = 3000 : Xei(0) = 4000
        ISpan(1) = 2 : Itype(1) = 1 : PLi(1) = -50 : q1i(1) = 0 : q2i(1) = 0
        Xbi(1) = 2000 : Xdi(1) = 0 : Xei(1) = 0
        NLoad = 2
        extractLoad0()

        ' The list views read the arrays just filled, so these calls have to follow the
        ' assignments above.
        showLV0()
        showLV2()
        showLType0()

        Unit0 = 1 ' mm, kN
        optMetric.Checked = True

        ddlShow.Items.Add("Input")
        ddlShow.Items.Add("Deflection")
        ddlShow.Items.Add("Shear")
        ddlShow.Items.Add("Moment")
        ddlShow.SelectedIndex = 0
        ddlShow.Visible = False
        bnUn.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the span table from scratch, with headers switching on optMetric, so it can be
    ''' called again after a unit change or an edit. Rows number spans from 1 and read Si, Ai, Ii
    ''' and Hi at i - 1, so the first Ns entries must be filled.
    ''' </summary>
    Private Sub showLV0()
        lvSpan.View = View.Details
        lvSpan.GridLines = True
        lvSpan.FullRowSelect = True
        lvSpan.Columns.Clear()
        lvSpan.Columns.Add("#", 30, HorizontalAlignment.Center)
        If optMetric.Checked Then
            lvSpan.Columns.Add("Si (mm)", 95, HorizontalAlignment.Center)
            lvSpan.Columns.Add("Ai (mm^2)", 100, HorizontalAlignment.Center)
            lvSpan.Columns.Add("Ii (x10^6 mm^4)", 120, HorizontalAlignment.Center)
            lvSpan.Columns.Add("hi (mm)", 95, HorizontalAlignment.Center)
        Else
            lvSpan.Columns.Add("Si (in.)", 95, HorizontalAlignment.Center)
            lvSpan.Columns.Add("Ai (in.^2)", 100, HorizontalAlignment.Center)
            lvSpan.Columns.Add("Ii (in.^4)", 120, HorizontalAlignment.Center)
            lvSpan.Columns.Add("hi (in.)", 95, HorizontalAlignment.Center)
        End If
        lvSpan.Items.Clear()
        For i = 1 To Ns
            Dim item As New ListViewItem
            ' Option Strict Off lets the numbers convert to text implicitly here and in the
            ' subitems.
            item.Text = i
            item.SubItems.Add(Si(i - 1))
            item.SubItems.Add(Ai(i - 1))
            item.SubItems.Add(Ii(i - 1))
            item.SubItems.Add(Hi(i - 1))
            lvSpan.Items.Add(item)
        Next
    End Sub


    ''' <summary>
    ''' Itype 1 shows Vertical, 2 shows Moment, and any other value shows Linear. Zero P, q1, q2 and
    ''' Xd show as "-", so each row displays only the fields its type uses; Xb is always shown
    ''' because every load type has a start position.
    ''' </summary>
    Private Sub showLV2()
        lvLoad.View = View.Details
        lvLoad.GridLines = True
        lvLoad.FullRowSelect = True
        lvLoad.Columns.Clear()
        lvLoad.Columns.Add("#", 30, HorizontalAlignment.Center)
        If optMetric.Checked Then
            lvLoad.Columns.Add("Span", 50, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Type", 60, HorizontalAlignment.Center)
            lvLoad.Columns.Add("P or M (kN, kN.m)", 120, HorizontalAlignment.Center)
            lvLoad.Columns.Add("q1 (kN/m)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("q2 (kN/m)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Xb (mm)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Xd (mm)", 70, HorizontalAlignment.Center)
        Else
            lvLoad.Columns.Add("Span", 50, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Type", 60, HorizontalAlignment.Center)
            lvLoad.Columns.Add("P or M (kips, in-kips)", 120, HorizontalAlignment.Center)
            lvLoad.Columns.Add("q1 (kips/in.)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("q2 (kips/in.)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Xb (in.)", 70, HorizontalAlignment.Center)
            lvLoad.Columns.Add("Xd (in.)", 70, HorizontalAlignment.Center)
        End If
        lvLoad.Items.Clear()
        For i = 1 To NLoad
            Dim item As New ListViewItem
            item.Text = i
            item.SubItems.Add(ISpan(i - 1))
            Dim a As String
            If Itype(i - 1) = 1 Then
                a = "Vertical"
            ElseIf Itype(i - 1) = 2 Then
                a = "Moment"
            Else
                a = "Linear"
            End If
            item.SubItems.Add(a)
            If Abs(PLi(i - 1)) > 0 Then
                a = PLi(i - 1)
            Else
                a = "-"
            End If
            item.SubItems.Add(a)
            If Abs(q1i(i - 1)) > 0 Then
                a = q1i(i - 1)
            Else
                a = "-"
            End If
            item.SubItems.Add(a)
            If Abs(q2i(i - 1)) > 0 Then
                a = q2i(i - 1)
            Else
                a = "-"
            End If
            item.SubItems.Add(a)
            a = Xbi(i - 1)
            item.SubItems.Add(a)
            If Abs(Xdi(i - 1)) > 0 Then
                a = Xdi(i - 1)
            Else
                a = "-"
            End If
            item.SubItems.Add(a)
            lvLoad.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Starts each span with its ends 0 and Si, inserts every load start (and, for linear loads,
    ''' the end) through AddPoint0, then splits each gap longer than a0 into equal pieces. a0 begins
    ''' at half the smallest section height; whenever a span would exceed 40 points, a0 grows by 10%
    ''' and the whole mesh restarts from label 200. The result is Njt global joints in Xjt, measured
    ''' from the left end of span 1.
    ''' </summary>
    Private Sub getNeElement()
        Dim a0, hmin As Single
        Const nuLoad As Integer = 500
        ' duLoad holds each span's sorted point positions in that span's own coordinates, one row
        ' per span, with NeSpan1 giving the count. Xadd collects one span's new points before they
        ' are inserted.
        Dim duLoad(6, nuLoad) As Single
        Dim NeSpan1(6) As Integer
        Dim Xadd(nuLoad) As Single
        Dim jup As Integer
        Dim Xbegin(6) As Single
        Dim j, jt, ke As Integer
        Dim kd As Single

        'Use Beam Generator, always in mm, kN 
        'Average element length over the smallest element length

        hmin = Hi(0)
        For i = 0 To Ns - 1
            If Hi(i) < hmin Then
                hmin = Hi(i)
            End If
        Next
        ' Example: with both default heights of 313, a0 = 156.5 mm.
        a0 = hmin / 2
200:
        ' This is the restart point. Counts and the two end points are reset for every span, so
        ' loads are reinserted from scratch with the larger a0. Stale entries past NeSpan1 are
        ' ignored because every loop is bounded by that count.
        For i = 0 To Ns - 1
            NeSpan1(i) = 2
            duLoad(i, 0) = 0
            duLoad(i, 1) = Si(i)
        Next
        For i = 0 To Ns - 1
            For j = 0 To NLoad - 1
                If i = ISpan(j) - 1 Then
                    ' Point forces and moments need a joint only at Xbi, while linear loads need
                    ' joints at both Xbi and Xei so their elements start and end at the load
                    ' limits. AddPoint0 returns False for a point already present within 0.001, so
                    ' the count grows only for new positions.
                    If Itype(j) = 1 Or Itype(j) = 2 Then
                        If AddPoint0(Xbi(j), i, NeSpan1, duLoad) Then
                            NeSpan1(i) = NeSpan1(i) + 1
                        End If
                    Else
                        If AddPoint0(Xbi(j), i, NeSpan1, duLoad) Then
                            NeSpan1(i) = NeSpan1(i) + 1
                        End If
                        If AddPoint0(Xei(j), i, NeSpan1, duLoad) Then
                            NeSpan1(i) = NeSpan1(i) + 1
                        End If
                    End If
                End If
            Next
        Next
        For i = 0 To Ns - 1
            jup = 0
            ' Split points are gathered first and inserted afterward, because inserting during
            ' this loop would shift the duLoad indices being scanned.
            For j = 0 To NeSpan1(i) - 2
                If duLoad(i, j + 1) - duLoad(i, j) > a0 Then
                    ' ke rounds the gap over a0 to a piece count, and kd is the equal piece
                    ' length. Example: a gap of 1000 with a0 = 156.5 gives ke = 6, kd ≈ 166.7 and
                    ' five new points; a gap between a0 and 1.5 a0 rounds to ke = 1 and adds none.
                    ke = Round(((duLoad(i, j + 1) - duLoad(i, j)) / a0))
                    ' Pieces that would take the span past the 40-node limit below grow a0 at once,
                    ' before their points overrun Xadd or the rows of AddPoint0.
                    If NeSpan1(i) + jup + ke - 1 > 40 Then a0 = a0 * 1.1 : GoTo 200
                    kd = (duLoad(i, j + 1) - duLoad(i, j)) / ke
                    If ke > 1 Then
                        For jt = 1 To ke - 1
                            Xadd(jup) = duLoad(i, j) + kd * jt
                            jup = jup + 1
                        Next
                    End If
                End If
            Next
            If jup > 0 Then
                For j = 1 To jup
                    If AddPoint0(Xadd(j - 1), i, NeSpan1, duLoad) Then
                        NeSpan1(i) = NeSpan1(i) + 1
                    End If
                Next
            End If
            ' A span still over 40 points after insertion also triggers the 10% growth and a full
            ' restart. The loop therefore reaches the joint numbering only once every span has at
            ' most 40 points.
            If NeSpan1(i) > 40 Then
                a0 = a0 * 1.1
                GoTo 200
            End If
        Next
        Njt = 0
        For i = 0 To Ns - 1
            Xbegin(i) = 0
        Next
        ' Xbegin(i) is the global position where span i starts, the running sum of the earlier
        ' span lengths.
        For i = 1 To Ns - 1
            Xbegin(i) = Xbegin(i - 1) + Si(i - 1)
        Next
        Xjt(0) = 0
        Njt = Njt + 1
        ' Index 0 of each span is skipped because it coincides with the previous span's end (or
        ' with Xjt(0) = 0), so shared support points appear once. Example: spans with 4 and 3
        ' points give Njt = 1 + 3 + 2 = 6.
        For i = 0 To Ns - 1
            For j = 2 To NeSpan1(i)
                Xjt(Njt) = Xbegin(i) + duLoad(i, j - 1)
                Njt = Njt + 1
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns a code from the span count and the end supports. With one span it is 2 when the
    ''' right end is Pin, else 1 when the left end is Pin, else 0. With two or more spans it is 2
    ''' whatever the supports. Later Ifs in a case overwrite earlier ones, so their order decides
    ''' the result.
    ''' </summary>
    Private Function getIHoriz() As Integer
        Dim IHoriz As Integer = 0
        Select Case Ns
            Case 1
                If ddlLeft.SelectedIndex = 0 And Not (ddlRight.SelectedIndex = 2) Then
                    IHoriz = 0
                End If
                If Not (ddlLeft.SelectedIndex = 2) And ddlRight.SelectedIndex = 0 Then
                    IHoriz = 0
                End If
                If ddlLeft.SelectedIndex = 1 Then
                    IHoriz = 1
                End If
                If ddlRight.SelectedIndex = 1 Then
                    IHoriz = 2
                End If
            Case 2
                If ddlLeft.SelectedIndex = 0 And ddlRight.SelectedIndex = 0 Then
                    IHoriz = 0
                End If
                IHoriz = 2
            Case Else ' >2
                IHoriz = 2
        End Select
        Return IHoriz
    End Function
    ''' <summary>
    ''' Returns True unless the end conditions match a case listed here, in which case mess0 gets a
    ''' message. One span fails when one end is Free and the other is not Fix: Free–Fix passes,
    ''' while Free–Pin and Free–Free fail. Two spans fail only when both ends are Free, and three or
    ''' more always pass. mess0 is not cleared on success.
    ''' </summary>
    Private Function CheckSupport0() As Boolean
        Dim Ckt As Boolean = True
        Select Case Ns
            Case 1
                If ddlLeft.SelectedIndex = 0 And Not (ddlRight.SelectedIndex = 2) Then
                    mess0.Text = " unstable..."
                    Ckt = False
                End If
                If Not (ddlLeft.SelectedIndex = 2) And ddlRight.SelectedIndex = 0 Then
                    mess0.Text = " unstable..."
                    Ckt = False
                End If
            Case 2
                If ddlLeft.SelectedIndex = 0 And ddlRight.SelectedIndex = 0 Then
                    mess0.Text = " unstable..."
                    Ckt = False
                End If
            Case Else ' >2
        End Select
        Return Ckt
    End Function
    ''' <summary>
    ''' Turns the user loads into equivalent joint loads on the mesh from getNeElement. ILoad/PLoad
    ''' hold NpLoad entries of joint number, force and moment, with each joint listed once and
    ''' summed. ILoadE/PLoadE hold, per element, the left force, left moment, right force and right
    ''' moment. Stored joint and element numbers are one-based (i + 1), and Njt and Xjt must be
    ''' current before calling.
    ''' </summary>
    Private Sub DealLoad0()
        Dim Xbegin(6) As Single
        Dim Len0, ae, P0, M0, q11, q22 As Single
        Dim Len1, Len2 As Single
        Dim j, jL As Integer
        Dim PP0 As Single
        Dim MM0 As Single

        For i = 0 To Ns - 1
            Xbegin(i) = 0
        Next
        For i = 1 To Ns - 1
            Xbegin(i) = Xbegin(i - 1) + Si(i - 1)
        Next
        NpLoad = 0
        NPLoadE = 0
        ' Only the first Njt slots are cleared; that covers every slot filled below, since the
        ' find-then-append pattern adds at most one entry per joint or element.
        For i = 0 To Njt - 1
            ILoad(i) = 0
            PLoad(i, 0) = 0
            PLoad(i, 1) = 0
            ILoadE(i) = 0
            PLoadE(i, 0) = 0
            PLoadE(i, 1) = 0
            PLoadE(i, 2) = 0
            PLoadE(i, 3) = 0
        Next
        For j = 0 To NLoad - 1
            If Itype(j) = 1 Then
                For i = 0 To Njt - 1
                    ' A point force applies only at a joint within 0.001 of its global position;
                    ' getNeElement placed a joint at every Xbi. findLoad0 merges forces that land
                    ' on the same joint.
                    If (Math.Abs((Xbegin(ISpan(j) - 1) + Xbi(j)) - Xjt(i)) < 0.001) Then
                        jL = findLoad0(i + 1, NpLoad, ILoad)
                        If jL >= 0 Then
                            PLoad(jL, 0) = PLoad(jL, 0) + PLi(j)
                        Else
                            PLoad(NpLoad, 0) = PLoad(NpLoad, 0) + PLi(j)
                            ILoad(NpLoad) = i + 1
                            NpLoad = NpLoad + 1
                        End If
                    End If
                Next
            ElseIf Itype(j) = 2 Then
                For i = 0 To Njt - 1
                    If (Math.Abs((Xbegin(ISpan(j) - 1) + Xbi(j)) - Xjt(i)) < 0.001) Then
                        jL = findLoad0(i + 1, NpLoad, ILoad)
                        If jL >= 0 Then
                            ' Metric moments are entered in kN.m while the model works in mm, so
                            ' the factor 1000 gives kN.mm; imperial moments, in in-kips, are taken
                            ' as entered.
                            If optMetric.Checked Then
                                PLoad(jL, 1) = PLoad(jL, 1) + 1000.0 * PLi(j)
                            Else
                                PLoad(jL, 1) = PLoad(jL, 1) + PLi(j)
                            End If
                        Else
                            If optMetric.Checked Then
                                PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + 1000.0 * PLi(j)
                            Else
                                PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + PLi(j)
                            End If
                            ILoad(NpLoad) = i + 1
                            NpLoad = NpLoad + 1
                        End If
                    End If
                Next
            Else
                For i = 0 To Njt - 2
                    ' Only elements lying wholly inside Xb..Xei take part; the mesh has joints at
                    ' both limits, so the elements cover the load exactly.
                    If Xjt(i) >= Xbegin(ISpan(j) - 1) + Xbi(j) And Xjt(i + 1) <= Xbegin(ISpan(j) - 1) + Xei(j) Then ' Add new load elements 
                        Len0 = Xei(j) - Xbi(j)
                        Len1 = Xjt(i) - Xbegin(ISpan(j) - 1) - Xbi(j)
                        Len2 = Xjt(i + 1) - Xbegin(ISpan(j) - 1) - Xbi(j)
                        ' q11 and q22 are the intensities at the element's ends, interpolated
                        ' between q1 and q2 along the load. Example: q1 = -10 at Xb = 1000 and q2
                        ' = -20 at Xei = 4000, with an element starting at 2500, gives Len1 = 1500
                        ' and q11 = -10 + 1500 × (-10)/3000 = -15.
                        q11 = q1i(j) + Len1 * (q2i(j) - q1i(j)) / Len0
                        q22 = q1i(j) + Len2 * (q2i(j) - q1i(j)) / Len0
                        ' Len0 is reused here: above it held the load length, and from here on it
                        ' is the element length.
                        Len0 = Xjt(i + 1) - Xjt(i)
                        If optMetric.Checked Then
                            ' Fixed-end forces of a trapezoidal load split into uniform q11 plus a
                            ' triangle rising by q22-q11: left end gets L/2 of the uniform part
                            ' and 3/20 of the triangle, right end 7/20; moments are L²/12 plus
                            ' L²/30 on the left and L²/12 plus L²/20 on the right, with the
                            ' opposite sign. The 0.001 turns kN/m into kN/mm. Example: q=-10 kN/m,
                            ' L=200 mm gives P0=PP0=-1 kN, M0=-33.33 kN.mm, MM0=+33.33 kN.mm.
                            P0 = q11 * Len0 * 0.001 / 2 + 3 * (q22 - q11) * Len0 * 0.001 / 20
                            PP0 = q11 * Len0 * 0.001 / 2 + 7 * (q22 - q11) * Len0 * 0.001 / 20
                            M0 = q11 * Len0 ^ 2 * 0.001 / 12 + (q22 - q11) * Len0 ^ 2 * 0.001 / 30
                            MM0 = -1 * q11 * Len0 ^ 2 * 0.001 / 12 - (q22 - q11) * Len0 ^ 2 * 0.001 / 20
                        Else
                            P0 = q11 * Len0 / 2 + 3 * (q22 - q11) * Len0 / 20
                            PP0 = q11 * Len0 / 2 + 7 * (q22 - q11) * Len0 / 20
                            M0 = q11 * Len0 ^ 2 / 12 + (q22 - q11) * Len0 ^ 2 / 30
                            MM0 = -1 * q11 * Len0 ^ 2 / 12 - (q22 - q11) * Len0 ^ 2 / 20
                        End If
                        ' Left-end values go to joint i + 1 and right-end values to joint i + 2.
                        ' All four also go to element i + 1, so each element's fixed-end actions
                        ' can be recovered later.
                        jL = findLoad0(i + 1, NpLoad, ILoad)
                        If jL >= 0 Then
                            PLoad(jL, 0) = PLoad(jL, 0) + P0
                            PLoad(jL, 1) = PLoad(jL, 1) + M0
                        Else
                            PLoad(NpLoad, 0) = PLoad(NpLoad, 0) + P0
                            PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + M0
                            ILoad(NpLoad) = i + 1
                            NpLoad = NpLoad + 1
                        End If
                        jL = findLoad0(i + 2, NpLoad, ILoad)
                        If jL >= 0 Then
                            PLoad(jL, 0) = PLoad(jL, 0) + PP0
                            PLoad(jL, 1) = PLoad(jL, 1) + MM0
                        Else
                            PLoad(NpLoad, 0) = PLoad(NpLoad, 0) + PP0
                            PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + MM0
                            ILoad(NpLoad) = i + 2
                            NpLoad = NpLoad + 1
                        End If

                        jL = findLoadE0(i + 1, NPLoadE, ILoadE)
                        If jL >= 0 Then
                            PLoadE(jL, 0) = PLoadE(jL, 0) + P0
                            PLoadE(jL, 1) = PLoadE(jL, 1) + M0
                            PLoadE(jL, 2) = PLoadE(jL, 2) + PP0
                            PLoadE(jL, 3) = PLoadE(jL, 3) + MM0
                        Else
                            PLoadE(NPLoadE, 0) = PLoadE(NPLoadE, 0) + P0
                            PLoadE(NPLoadE, 1) = PLoadE(NPLoadE, 1) + M0
                            PLoadE(NPLoadE, 2) = PLoadE(NPLoadE, 2) + PP0
                            PLoadE(NPLoadE, 3) = PLoadE(NPLoadE, 3) + MM0
                            ILoadE(NPLoadE) = i + 1
                            NPLoadE = NPLoadE + 1
                        End If
                    End If
                Next
            End If
        Next
        Dim q0 As Single
        ' CSng raises an error on blank or non-numeric text here, and a value of zero skips
        ' self-weight entirely.
        q0 = CSng(txtq0.Text)
        If Math.Abs(q0) > 0 Then
            If optImp.Checked Then
                ' A cubic foot holds 1728 cubic inches, so this turns kips/ft^3 into kips/in^3.
                q0 = CSng(txtq0.Text) / 1728.0
            End If
            ' Self-weight becomes a uniform load w = area × unit weight on each element, giving
            ' wL/2 at each end and end moments of wL²/12 with opposite signs. The -1 makes a
            ' positive unit weight act in the negative direction. In metric, the 1e-9 turns a
            ' per-cubic-metre weight into per-cubic-millimetre, so w is in kN/mm. Example: ae =
            ' 5690, q0 = 77 and L = 200 give w ≈ 4.38e-4 and P0 = PP0 ≈ -0.0438.
            For i = 0 To Njt - 2
                ' The area comes from the span holding the element; no element crosses a support,
                ' because span ends are always joints.
                ae = getA0(Xjt(i), Xjt(i + 1))
                If optMetric.Checked Then
                    P0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) * q0 * 0.000000001 / 2
                    PP0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) * q0 * 0.000000001 / 2
                    M0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) ^ 2 * q0 * 0.000000001 / 12
                    MM0 = ae * (Xjt(i + 1) - Xjt(i)) ^ 2 * q0 * 0.000000001 / 12
                Else
                    P0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) * q0 / 2
                    PP0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) * q0 / 2
                    M0 = -1 * ae * (Xjt(i + 1) - Xjt(i)) ^ 2 * q0 / 12
                    MM0 = ae * (Xjt(i + 1) - Xjt(i)) ^ 2 * q0 / 12
                End If

                jL = findLoad0(i + 1, NpLoad, ILoad)
                If jL >= 0 Then
                    PLoad(jL, 0) = PLoad(jL, 0) + P0
                    PLoad(jL, 1) = PLoad(jL, 1) + M0
                Else
                    PLoad(NpLoad, 0) = PLoad(NpLoad, 0) + P0
                    PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + M0
                    ILoad(NpLoad) = i + 1
                    NpLoad = NpLoad + 1
                End If
                jL = findLoad0(i + 2, NpLoad, ILoad)
                If jL >= 0 Then
                    PLoad(jL, 0) = PLoad(jL, 0) + PP0
                    PLoad(jL, 1) = PLoad(jL, 1) + MM0
                Else
                    PLoad(NpLoad, 0) = PLoad(NpLoad, 0) + PP0
                    PLoad(NpLoad, 1) = PLoad(NpLoad, 1) + MM0
                    ILoad(NpLoad) = i + 2
                    NpLoad = NpLoad + 1
                End If

                jL = findLoadE0(i + 1, NPLoadE, ILoadE)
                If jL >= 0 Then
                    PLoadE(jL, 0) = PLoadE(jL, 0) + P0
                    PLoadE(jL, 1) = PLoadE(jL, 1) + M0
                    PLoadE(jL, 2) = PLoadE(jL, 2) + PP0
                    PLoadE(jL, 3) = PLoadE(jL, 3) + MM0
                Else
                    PLoadE(NPLoadE, 0) = PLoadE(NPLoadE, 0) + P0
                    PLoadE(NPLoadE, 1) = PLoadE(NPLoadE, 1) + M0
                    PLoadE(NPLoadE, 2) = PLoadE(NPLoadE, 2) + PP0
                    PLoadE(NPLoadE, 3) = PLoadE(NPLoadE, 3) + MM0
                    ILoadE(NPLoadE) = i + 1
                    NPLoadE = NPLoadE + 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns Ai of the span whose range, ends included, contains both x1 and x2, or 0 when none
    ''' does. xbegin(i) is the global start of span i and xbegin(Ns) is the end of the beam, so the
    ''' size-7 array fits up to six spans. If two spans qualify, as a zero-length range at a support
    ''' would, the later one wins.
    ''' </summary>
    Private Function getA0(x1 As Single, x2 As Single) As Single
        Dim A As Single
        Dim xbegin(6) As Single
        For i = 0 To Ns
            xbegin(i) = 0
        Next
        For i = 1 To Ns
            xbegin(i) = xbegin(i - 1) + Si(i - 1)
        Next
        For i = 0 To Ns - 1
            If (x1 >= xbegin(i) And x1 <= xbegin(i + 1) And x2 >= xbegin(i) And x2 <= xbegin(i + 1)) Then
                A = Ai(i)
            End If
        Next
        Return A
    End Function

    ''' <summary>
    ''' Uses the same span lookup as getA0 but returns Ii, in the units the span table stores.
    ''' </summary>
    Private Function getI0(x1 As Single, x2 As Single) As Single
        Dim I0 As Single
        Dim xbegin(6) As Single
        For i = 0 To Ns
            xbegin(i) = 0
        Next
        For i = 1 To Ns
            xbegin(i) = xbegin(i - 1) + Si(i - 1)
        Next
        For i = 0 To Ns - 1
            If (x1 >= xbegin(i) And x1 <= xbegin(i + 1) And x2 >= xbegin(i) And x2 <= xbegin(i + 1)) Then
                I0 = Ii(i)
            End If
        Next
        Return I0
    End Function

    ''' <summary>
    ''' Searches the first NpLoad8 entries for element number j and returns its slot, or -1 when it
    ''' is absent or the list is empty; -1 tells the caller to append a new slot at the count.
    ''' </summary>
    Private Function findLoadE0(ByVal j As Integer, ByVal NpLoad8 As Integer, ByVal iLoad8() As Integer) As Integer
        Dim iLoad0 As Integer = -1
        If NpLoad8 < 1 Then
        Else
            For k = 0 To NpLoad8 - 1
                If iLoad8(k) = j Then
                    iLoad0 = k
                    Exit For
                End If
            Next
        End If
        Return iLoad0
    End Function

    ''' <summary>
    ''' Returns the first slot among the first NpLoad8 whose joint number equals j, or -1 when none
    ''' does or the list is empty. The caller then appends at the count and increments it.
    ''' </summary>
    Private Function findLoad0(ByVal j As Integer, ByVal NpLoad8 As Integer, ByVal iLoad8() As Integer) As Integer
        Dim iLoad0 As Integer = -1
        If NpLoad8 < 1 Then
        Else
            For k = 0 To NpLoad8 - 1
                If iLoad8(k) = j Then
                    iLoad0 = k
                    Exit For
                End If
            Next
        End If
        Return iLoad0
    End Function


    ''' <summary>
    ''' Inserts x0 into row i of Array0, keeping the row ascending, and returns whether it did so.
    ''' Ne(i) is the row's current count, which this function does not change; the caller increments
    ''' it on True. A value within 0.001 of an existing point returns False and leaves the row
    ''' untouched. Example: row 0, 1000, 5000 with x0 = 4000 gives k2 = 2 and the row 0, 1000, 4000,
    ''' 5000.
    ''' </summary>
    Private Function AddPoint0(x0 As Single, i As Integer, Ne() As Integer, Array0(,) As Single) As Boolean
        Dim AddPoint As Boolean
        Const NuLoad As Integer = 100
        Dim Array1(6, NuLoad) As Single
        Dim k2 As Integer
        AddPoint = True
        For k = 0 To Ne(i) - 1
            If Math.Abs(x0 - Array0(i, k)) < 0.001 Then
                AddPoint = False
                GoTo 100
            End If
        Next
        ' k2 is the index of the upper end of the interval that strictly contains x0; if no
        ' interval contains it, k2 stays 0 and x0 is placed first.
        For k = 1 To Ne(i) - 1
            If x0 > Array0(i, k - 1) And x0 < Array0(i, k) Then
                k2 = k
            End If
        Next
        ' Entries before k2 keep their index and the rest move up one, leaving slot k2 free for
        ' x0; building the result in Array1 avoids overwriting entries before they are moved.
        For k = 1 To Ne(i)
            If k <= k2 Then
                Array1(i, k - 1) = Array0(i, k - 1)
            End If
            If k > k2 Then
                Array1(i, k) = Array0(i, k - 1)
            End If
        Next
        Array1(i, k2) = x0
        ' Ne(i) + 1 entries are copied back: the old count plus the new point.
        For k = 1 To Ne(i) + 1
            Array0(i, k - 1) = 0
        Next
        For k = 1 To Ne(i) + 1
            Array0(i, k - 1) = Array1(i, k - 1)
        Next
100:    Return (AddPoint)
    End Function

End Class
