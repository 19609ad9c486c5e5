' Handles editing of a multi-span beam's spans and loads on a form. Buttons check the text-box
' input, then insert, replace or delete entries in parallel arrays: Si, Ai, Ii and Hi per span,
' with Ns in use, and ISpan, Itype, PLi, q1i, q2i, Xbi, Xdi and Xei per load, with NLoad in use.
' Span and load numbers in the drop-downs start at 1 while the arrays start at 0, so each index is
' the number minus one. After a change, the handlers rebuild the drop-downs and lists, re-run
' CheckSupport0 to enable or disable Apply, and redraw with drawSection0. Unit switches convert
' every box and stored value between inch-kip and metric units, guarded by Unit0.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class conBeam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites the load in the slot chosen in ddlLoadi with the box values. On the first bad box
    ''' it writes "Input N/A" into that box and returns with every load unchanged. The checks run
    ''' before any CSng, because CSng on non-numeric text throws.
    ''' </summary>
    Private Sub bnUpdate2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnUpdate2.Click
        Dim tempi, Itype1 As Integer

        ' List positions 0, 1 and 2 map to load types 1, 2 and 3. Types 1 and 2 use the single
        ' value in txtPL; type 3 uses q1 and q2, with its extent in txtXd.
        If ddlLType.SelectedIndex = 0 Then
            Itype1 = 1
        ElseIf ddlLType.SelectedIndex = 1 Then
            Itype1 = 2
        Else
            Itype1 = 3
        End If

        If Itype1 = 1 Or Itype1 = 2 Then
            If Not IsNumeric(txtPL.Text) Then
                showLists0()
                txtPL.Text = "Input N/A"
                Exit Sub
            End If
        End If

        If Itype1 = 3 Then
            If Not IsNumeric(txtq1.Text) Then
                showLists0()
                txtq1.Text = "Input N/A"
                Exit Sub
            End If
            If Not IsNumeric(txtq2.Text) Then
                showLists0()
                txtq2.Text = "Input N/A"
                Exit Sub
            End If
            ' Two intensities with opposite signs are refused: 5 and -3 give a product of -15. A
            ' zero at either end passes.
            If CSng(txtq1.Text) * CSng(txtq2.Text) < 0.0 Then
                showLists0()
                txtq1.Text = "Input N/A"
                txtq2.Text = "Input N/A"
                Exit Sub
            End If
        End If

        ' Only the boxes of the chosen type are checked, but txtXb is checked for every type.
        If Not ckMoreE0(txtXb.Text) Then
            showLists0()
            txtXb.Text = "Input N/A"
            Exit Sub
        End If

        ' The position must lie within the selected span. ddlISpan lists span numbers from 1, so
        ' number n reads Si(n - 1). On a span 3000 long, Xb = 3200 is refused.
        If CSng(txtXb.Text) > Si(CInt(ddlISpan.SelectedItem.ToString()) - 1) Then
            showLists0()
            txtXb.Text = "Input N/A"
            Exit Sub
        End If

        If Itype1 = 3 Then
            If Not ckMoreE0(txtXd.Text) Then
                showLists0()
                txtXd.Text = "Input N/A"
                Exit Sub
            End If
            ' A distributed load must also end within the span: with Xb = 1000 and Xd = 2500 on a
            ' span of 3000, the end at 3500 is refused.
            If CSng(txtXd.Text) + CSng(txtXb.Text) > Si(CInt(ddlISpan.SelectedItem.ToString()) - 1) Then
                showLists0()
                txtXd.Text = "Input N/A"
                Exit Sub
            End If
        End If

        tempi = CInt(ddlLoadi.SelectedItem.ToString())
        ' Only an existing load can be updated. A slot past NLoad, or having no loads at all,
        ' skips the write but still refreshes the display.
        If NLoad < 1 Or tempi > NLoad Then
        Else

            ISpan(tempi - 1) = CInt(ddlISpan.SelectedItem.ToString())
            Itype(tempi - 1) = Itype1
            ' Fields the type does not use are set to zero, so a load switched to another type
            ' keeps no old values.
            If Itype1 = 1 Or Itype1 = 2 Then
                PLi(tempi - 1) = CSng(txtPL.Text)
                q1i(tempi - 1) = 0.0
                q2i(tempi - 1) = 0.0
                Xdi(tempi - 1) = 0.0
                Xei(tempi - 1) = 0.0
            Else
                PLi(tempi - 1) = 0.0
                q1i(tempi - 1) = CSng(txtq1.Text)
                q2i(tempi - 1) = CSng(txtq2.Text)
                Xdi(tempi - 1) = CSng(txtXd.Text)
                ' The end position is stored as start plus extent, the same sum the check above
                ' limits.
                Xei(tempi - 1) = CSng(txtXd.Text) + CSng(txtXb.Text)
            End If
            Xbi(tempi - 1) = CSng(txtXb.Text)

        End If

        updateLoadList0(3)
        showLists0()
        drawSection0()
    End Sub

    ''' <summary>
    ''' Inserts a new load at the slot chosen in ddlLoadi after the same checks as bnUpdate2_Click.
    ''' addLoad0 receives zero for each field the chosen type does not use.
    ''' </summary>
    Private Sub bnAdd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAdd2.Click
        Dim tempi, Itype1 As Integer

        If ddlLType.SelectedIndex = 0 Then
            Itype1 = 1
        ElseIf ddlLType.SelectedIndex = 1 Then
            Itype1 = 2
        Else
            Itype1 = 3
        End If

        If Itype1 = 1 Or Itype1 = 2 Then
            If Not IsNumeric(txtPL.Text) Then
                showLists0()
                txtPL.Text = "Input N/A"
                Exit Sub
            End If
        End If

        If Itype1 = 3 Then
            If Not IsNumeric(txtq1.Text) Then
                showLists0()
                txtq1.Text = "Input N/A"
                Exit Sub
            End If
            If Not IsNumeric(txtq2.Text) Then
                showLists0()
                txtq2.Text = "Input N/A"
                Exit Sub
            End If
            If CSng(txtq1.Text) * CSng(txtq2.Text) < 0.0 Then
                showLists0()
                txtq1.Text = "Input N/A"
                txtq2.Text = "Input N/A"
                Exit Sub
            End If
        End If

        If Not ckMoreE0(txtXb.Text) Then
            showLists0()
            txtXb.Text = "Input N/A"
            Exit Sub
        End If

        If CSng(txtXb.Text) > Si(CInt(ddlISpan.SelectedItem.ToString()) - 1) Then
            showLists0()
            txtXb.Text = "Input N/A"
            Exit Sub
        End If

        If Itype1 = 3 Then
            If Not ckMoreE0(txtXd.Text) Then
                showLists0()
                txtXd.Text = "Input N/A"
                Exit Sub
            End If
            If CSng(txtXd.Text) + CSng(txtXb.Text) > Si(CInt(ddlISpan.SelectedItem.ToString()) - 1) Then
                showLists0()
                txtXd.Text = "Input N/A"
                Exit Sub
            End If
        End If

        tempi = CInt(ddlLoadi.SelectedItem.ToString())
        ' A slot may be any existing position or one past the last; with NLoad = 4 that is slots 1
        ' to 5. A slot beyond that, or NLoad above 30, adds nothing.
        If NLoad > 30 Or tempi > NLoad + 1 Then
        Else
            ' Only the boxes of the chosen type were checked above, so only those are read.
            addLoad0(tempi, CInt(ddlISpan.SelectedItem.ToString()), Itype1, If(Itype1 = 3, 0, CSng(txtPL.Text)), If(Itype1 = 3, CSng(txtq1.Text), 0), If(Itype1 = 3, CSng(txtq2.Text), 0), CSng(txtXb.Text), If(Itype1 = 3, CSng(txtXd.Text), 0))
        End If
        updateLoadList0(1)
        showLists0()
        drawSection0()
    End Sub

    ''' <summary>
    ''' Removes span i (numbered from 1) by copying the other spans into seven-slot scratch arrays,
    ''' moving those after i down by one, then writing them back. For Ns = 3 and i = 2, span 3 moves
    ''' to slot 1 and Ns becomes 2. Loads are not touched here; bnDelete_Click clears and renumbers
    ''' them first.
    ''' </summary>
    Private Sub DeleteBeam0(ByVal i As Integer)
        Dim k As Integer
        Dim SS(6), AA(6), II1(6), HH(6) As Single


        For k = 1 To Ns
            If k < i Then
                SS(k - 1) = Si(k - 1)
                AA(k - 1) = Ai(k - 1)
                II1(k - 1) = Ii(k - 1)
                HH(k - 1) = Hi(k - 1)
            End If
            If k > i Then
                SS(k - 2) = Si(k - 1)
                AA(k - 2) = Ai(k - 1)
                II1(k - 2) = Ii(k - 1)
                HH(k - 2) = Hi(k - 1)
            End If
        Next

        ' The clearing loop runs to the old count, so the freed last slot is left at zero.
        Ns = Ns - 1
        For k = 1 To Ns + 1
            Si(k - 1) = 0.0
            Ai(k - 1) = 0.0
            Ii(k - 1) = 0.0
            Hi(k - 1) = 0.0
        Next k

        For k = 1 To Ns
            Si(k - 1) = SS(k - 1)
            Ai(k - 1) = AA(k - 1)
            Ii(k - 1) = II1(k - 1)
            Hi(k - 1) = HH(k - 1)
        Next

    End Sub

    ''' <summary>
    ''' Inserts a span at position i (numbered from 1), or appends it when i is past Ns. Callers
    ''' keep i at most Ns + 1, so an append writes slot Ns. An insert copies spans before i
    ''' unchanged and those from i on one slot up, then puts the new span at i - 1: with Ns = 2 and
    ''' i = 1, the old spans land in slots 1 and 2 and the new one in slot 0.
    ''' </summary>
    Private Sub addBeam0(ByVal i As Integer, ByVal Si0 As Single, ByVal Ai0 As Single, ByVal Ii0 As Single, ByVal Hi0 As Single)
        Dim k As Integer
        Dim SS(6) As Single
        Dim AA(6), II1(6), HH(6) As Single

        If i > Ns Then
            Ns = Ns + 1
            Si(i - 1) = Si0
            Ai(i - 1) = Ai0
            Ii(i - 1) = Ii0
            Hi(i - 1) = Hi0
        Else
            For k = 1 To Ns
                If k < i Then
                    SS(k - 1) = Si(k - 1)
                    AA(k - 1) = Ai(k - 1)
                    II1(k - 1) = Ii(k - 1)
                    HH(k - 1) = Hi(k - 1)
                End If
                If Not k < i Then
                    SS(k) = Si(k - 1)
                    AA(k) = Ai(k - 1)
                    II1(k) = Ii(k - 1)
                    HH(k) = Hi(k - 1)
                End If
            Next
            SS(i - 1) = Si0
            AA(i - 1) = Ai0
            II1(i - 1) = Ii0
            HH(i - 1) = Hi0

            For k = 1 To Ns + 1
                Si(k - 1) = 0.0
                Ai(k - 1) = 0.0
                Ii(k - 1) = 0.0
                Hi(k - 1) = 0.0
            Next k

            For k = 1 To Ns + 1
                Si(k - 1) = SS(k - 1)
                Ai(k - 1) = AA(k - 1)
                Ii(k - 1) = II1(k - 1)
                Hi(k - 1) = HH(k - 1)
            Next
            ' Ns is raised only after the copy, because the loops above rely on the old count plus
            ' one.
            Ns = Ns + 1

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the span choices for loads as 1 to Ns and selects span 1.
    ''' </summary>
    Private Sub updateLoadSpanList0()
        Dim j As Integer

        ddlISpan.Items.Clear()


        For j = 0 To Ns - 1

            ddlISpan.Items.Add(CStr(j + 1))

        Next

        ddlISpan.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The span drop-down always gets the numbers 1 to 6, whatever Ns is, so a slot one past the
    ''' last span can be picked for adding. Only j = 1 has an effect beyond the list: it caps Ns at
    ''' 6 when Ns + 1 would exceed six.
    ''' </summary>
    Private Sub updateBeamList0(ByVal j As Integer)
        Dim i, N As Integer

        If j = 1 Then
            N = Ns + 1
            If N > 6 Then
                N = 6
                Ns = 6
            End If
        Else
            If j = 2 Then
                N = Ns
            Else
                N = Ns
            End If
        End If

        ddlBeam.Items.Clear()

        For i = 0 To 5

            ddlBeam.Items.Add(CStr(i + 1))

        Next i

        ddlBeam.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Deletes the chosen span and its loads. Span 1 and any number past Ns are refused.
    ''' </summary>
    Private Sub bnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        Dim tempi, k As Integer
        tempi = CInt(ddlBeam.SelectedItem.ToString())
        If tempi < 2 Or tempi > Ns Then
        Else
Loop0:
            ' Each DeleteLoad0 call shifts the remaining loads, so after a removal the GoTo
            ' restarts the scan from the first load. Once no load sits on the span, loads on later
            ' spans are renumbered down by one to follow the spans that DeleteBeam0 is about to
            ' shift.
            Do While NLoad >= 1
                For k = 0 To NLoad - 1
                    If ISpan(k) = tempi Then
                        DeleteLoad0(k + 1)
                        GoTo Loop0
                    End If
                Next k
                For k = 0 To NLoad - 1
                    If ISpan(k) > tempi Then
                        ISpan(k) = ISpan(k) - 1
                    End If
                Next
                Exit Do
            Loop

            ' DeleteBeam0 runs after the loads are handled, so ISpan already matches the new span
            ' order.
            DeleteBeam0(tempi)
        End If

        updateBeamList0(3)
        updateLoadSpanList0()
        updateLoadList0(2)
        ' Whether the supports are valid depends on the spans, so Apply is enabled only when
        ' CheckSupport0 passes. A pass also clears the message.
        If CheckSupport0() = False Then
            bnApply.Enabled = False
        Else
            bnApply.Enabled = True
            mess0.Text = ""
        End If
        showLists0()
        drawSection0()

    End Sub

    ''' <summary>
    ''' Replaces the values of the chosen span. Each box must pass ckMore0, and the length must be
    ''' at least twice txthi: a depth of 500 needs a length of 1000 or more.
    ''' </summary>
    Private Sub bnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnUpdate.Click
        Dim k As Integer
        If Not ckMore0(txtSi.Text) Then
            showLists0()
            txtSi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txtAi.Text) Then
            showLists0()
            txtAi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txtIi.Text) Then
            showLists0()
            txtIi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txthi.Text) Then
            showLists0()
            txthi.Text = "Input N/A"
            Exit Sub
        End If

        If CSng(txtSi.Text) < 2.0 * CSng(txthi.Text) Then
            showLists0()
            txtSi.Text = "Input N/A"
            Exit Sub
        End If

        Dim tempi As Integer = CInt(ddlBeam.SelectedItem.ToString())
        If tempi > Ns Then
        Else
Loop0:
            ' Every load on the span is removed before the new values are stored, so no load keeps
            ' a position that was checked against the old length. A span number past Ns changes
            ' nothing.
            Do While NLoad > 0
                For k = 0 To NLoad - 1
                    If ISpan(k) = tempi Then
                        DeleteLoad0(k + 1)
                        GoTo Loop0
                    End If
                Next k
                Exit Do
            Loop
            Si(tempi - 1) = CSng(txtSi.Text)
            Ai(tempi - 1) = CSng(txtAi.Text)
            Ii(tempi - 1) = CSng(txtIi.Text)
            Hi(tempi - 1) = CSng(txthi.Text)

        End If

        updateBeamList0(3)
        updateLoadSpanList0()
        updateLoadList0(2)
        If CheckSupport0() = False Then
            bnApply.Enabled = False
        Else
            bnApply.Enabled = True
            mess0.Text = ""
        End If
        showLists0()
        drawSection0()

    End Sub

    ''' <summary>
    ''' Inserts a span at the chosen number after the same checks as bnUpdate_Click. At most six
    ''' spans are kept, and the number may be at most one past the last.
    ''' </summary>
    Private Sub bnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAdd.Click
        Dim k As Integer

        If Not ckMore0(txtSi.Text) Then
            showLists0()
            txtSi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txtAi.Text) Then
            showLists0()
            txtAi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txtIi.Text) Then
            showLists0()
            txtIi.Text = "Input N/A"
            Exit Sub
        End If

        If Not ckMore0(txthi.Text) Then
            showLists0()
            txthi.Text = "Input N/A"
            Exit Sub
        End If

        If CSng(txtSi.Text) < 2.0 * CSng(txthi.Text) Then
            showLists0()
            txtSi.Text = "Input N/A"
            Exit Sub
        End If

        Dim tempi As Integer = CInt(ddlBeam.SelectedItem.ToString())
        If Ns >= 6 Or tempi > Ns + 1 Then
        Else
            ' Loads on the span at the insert point and beyond move up one number, so they stay
            ' with their spans after addBeam0 shifts them. With Ns = 3 and a span added as 2,
            ' loads on spans 2 and 3 move to 3 and 4, and the new span 2 has none.
            For k = 0 To NLoad - 1
                If ISpan(k) >= tempi Then
                    ISpan(k) = ISpan(k) + 1
                End If
            Next
            addBeam0(tempi, CSng(txtSi.Text), CSng(txtAi.Text), CSng(txtIi.Text), CSng(txthi.Text))
        End If


        ' updateBeamList0(1) also caps Ns at six.
        updateBeamList0(1)
        updateLoadSpanList0()
        updateLoadList0(2)
        If CheckSupport0() = False Then
            bnApply.Enabled = False
        Else
            bnApply.Enabled = True
            mess0.Text = ""
        End If
        showLists0()
        drawSection0()

    End Sub

    Private Sub ddlLType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlLType.SelectedIndexChanged
        showLType0()
        showLists0()
    End Sub

    ''' <summary>
    ''' Shows the boxes and unit labels the chosen load type needs. Positions 0 and 1 share txtPL,
    ''' labelled PL in kN or kips and ML in kN.m or in.kips. Position 2 shows the two intensities
    ''' and txtXd. txtXb is shown for all three.
    ''' </summary>
    Private Sub showLType0()

        If ddlLType.SelectedIndex = 0 Then
            Label22.Visible = True
            txtPL.Visible = True
            Label22.Text = "PL"
            Label21.Visible = True
            If optMetric.Checked = True Then
                Label21.Text = "kN"
            Else
                Label21.Text = "kips"
            End If
            Label19.Visible = False
            txtq1.Visible = False
            Label20.Visible = False
            Label18.Visible = False
            txtq2.Visible = False
            Label13.Visible = False
            Label15.Visible = True
            txtXb.Visible = True
            Label6.Visible = True
            Label26.Visible = False
            txtXd.Visible = False
            Label27.Visible = False

        ElseIf ddlLType.SelectedIndex = 1 Then
            Label22.Visible = True
            txtPL.Visible = True
            Label21.Visible = True
            If optMetric.Checked = True Then
                Label21.Text = "kN.m"
            Else
                Label21.Text = "in.kips"
            End If
            Label22.Text = "ML"
            Label19.Visible = False
            txtq1.Visible = False
            Label20.Visible = False
            Label18.Visible = False
            txtq2.Visible = False
            Label13.Visible = False
            Label15.Visible = True
            txtXb.Visible = True
            Label6.Visible = True
            Label26.Visible = False
            txtXd.Visible = False
            Label27.Visible = False
        Else
            Label22.Visible = False
            txtPL.Visible = False
            Label21.Visible = False
            Label19.Visible = True
            txtq1.Visible = True
            Label20.Visible = True
            Label18.Visible = True
            txtq2.Visible = True
            Label13.Visible = True
            Label15.Visible = True
            txtXb.Visible = True
            Label6.Visible = True
            Label26.Visible = True
            txtXd.Visible = True
            Label27.Visible = True

        End If

    End Sub

    Private Sub ddlLoadi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlLoadi.SelectedIndexChanged

        extractLoad0()
        showLists0()
    End Sub

    ''' <summary>
    ''' Selecting a row picks the same slot in ddlLoadi, whose handler then fills the boxes from
    ''' that load.
    ''' </summary>
    Private Sub lvLoad_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvLoad.SelectedIndexChanged
        If lvLoad.SelectedIndices.Count > 0 Then
            ddlLoadi.SelectedIndex = lvLoad.SelectedIndices(0)
        End If
    End Sub

    Private Sub ddlBeam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlBeam.SelectedIndexChanged
        extractBeam0()
        showLists0()
    End Sub

    ' A row picked in the span list picks that span in ddlBeam; showLists0 rebuilds the list with none.
    Private Sub lvSpan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSpan.SelectedIndexChanged
        If lvSpan.SelectedIndices.Count > 0 Then
            ddlBeam.SelectedIndex = lvSpan.SelectedIndices(0)
        End If
    End Sub

    ''' <summary>
    ''' Keeps txtXX0 below the total length of all spans: a value at or above the sum is set to 99
    ''' percent of it. Spans of 100 and 200 give 300, so an entry of 320 becomes "297.00".
    ''' </summary>
    Private Sub ckXX0()
        Dim XX1 As Single
        Dim j As Integer

        XX1 = 0.0
        For j = 0 To Ns - 1
            XX1 = XX1 + Si(j)
        Next j

        If CSng(txtXX0.Text) >= XX1 Then
            txtXX0.Text = Format0(XX1 * 0.99, 2)
        End If

    End Sub

    ''' <summary>
    ''' The value rounded to n0 decimals, as text with no thousands separator, so CSng reads it
    ''' back. For example, 8910 with 2 gives "8910.00".
    ''' </summary>
    Private Function Format0(ByVal x0 As Double, ByVal n0 As Integer) As String
        Return x0.ToString("F" & n0)
    End Function

    ''' <summary>
    ''' A change to either end support re-runs CheckSupport0 to enable or disable Apply, then
    ''' redraws.
    ''' </summary>
    Private Sub ddlLeft_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlLeft.SelectedIndexChanged

        If CheckSupport0() = False Then
            bnApply.Enabled = False
        Else
            bnApply.Enabled = True
            mess0.Text = ""
        End If
        drawSection0()
    End Sub

    Private Sub ddlRight_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlRight.SelectedIndexChanged

        If CheckSupport0() = False Then
            bnApply.Enabled = False
        Else
            bnApply.Enabled = True
            mess0.Text = ""
        End If

        drawSection0()
    End Sub

    ''' <summary>
    ''' Both unit buttons fire when the choice changes. setUnit0 runs before Unit0 is updated,
    ''' because it converts only when the stored unit differs from the new one. The second handler
    ''' then finds them equal and converts nothing, so values are not converted twice.
    ''' </summary>
    Private Sub optMetric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMetric.CheckedChanged
        Dim inunit1 As Integer
        mess0.Text = ""

        If optMetric.Checked = True Then
            inunit1 = 1
        Else
            inunit1 = 0
        End If

        setUnit0(inunit1)
        Unit0 = inunit1

        drawSection0()
    End Sub

    Private Sub optImp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optImp.CheckedChanged

        Dim inunit1 As Integer
        mess0.Text = ""

        If optImp.Checked = True Then
            inunit1 = 0
        Else
            inunit1 = 1
        End If

        setUnit0(inunit1)
        Unit0 = inunit1


        drawSection0()
    End Sub

    ''' <summary>
    ''' Unit code 0 is inch-kip and 1 is metric; converting from a unit to itself does nothing.
    ''' </summary>
    Private Sub setUnit0(ByVal Unit1 As Integer)

        If Unit0 = 0 And Unit1 = 1 Then
            inTOmm()
        End If

        If Unit0 = 1 And Unit1 = 0 Then
            mmTOin()
        End If

    End Sub

    ''' <summary>
    ''' Converts every box and every stored load and span value from inch-kip to metric units. Each
    ''' value is rounded through Format0 and the rounded text is stored back into the Single arrays.
    ''' Lengths use 25.4 mm per inch and forces 4.448 kN per kip.
    ''' </summary>
    Private Sub inTOmm()
        Dim i As Integer

        txtq0.Text = Format0(CSng(txtq0.Text) * 156.834, 1)
        Label4.Text = "kN/m^3"
        txtE0.Text = Format0(CSng(txtE0.Text) * 6.895, 0)
        Label10.Text = "MPa"
        txtXX0.Text = Format0(CSng(txtXX0.Text) * 25.4, 0)
        Label9.Text = "mm"

        If ddlLType.SelectedIndex = 1 Then
            ' A moment in in.kips becomes kN.m by the force factor times 0.0254 m per inch; a
            ' force needs only the force factor.
            txtPL.Text = Format0(CSng(txtPL.Text) * 4.448 * (2.54 / 100.0), 1)
            Label21.Text = "kN.m"
        Else
            txtPL.Text = Format0(CSng(txtPL.Text) * 4.448, 1)
            Label21.Text = "kN"
        End If
        ' Intensities per inch become per metre by dividing by 0.0254: 0.1 kips/in. gives 17.5
        ' kN/m after rounding.
        txtq1.Text = Format0(CSng(txtq1.Text) * 4.448 / (2.54 / 100.0), 1)
        Label20.Text = "kN/m"
        txtq2.Text = Format0(CSng(txtq2.Text) * 4.448 / (2.54 / 100.0), 1)
        Label13.Text = "kN/m"
        txtXb.Text = Format0(CSng(txtXb.Text) * 25.4, 0)
        Label6.Text = "mm"
        txtXd.Text = Format0(CSng(txtXd.Text) * 25.4, 0)
        Label27.Text = "mm"
        For i = 0 To NLoad - 1
            If Itype(i) = 2 Then
                ' Each stored load is converted by its own Itype, not by the type shown in
                ' ddlLType.
                PLi(i) = Format0(PLi(i) * 4.448 * (2.54 / 100.0), 1)
            Else
                PLi(i) = Format0(PLi(i) * 4.448, 1)
            End If

            q1i(i) = Format0(q1i(i) * 4.448 / (2.54 / 100.0), 1)
            q2i(i) = Format0(q2i(i) * 4.448 / (2.54 / 100.0), 1)
            Xbi(i) = Format0(Xbi(i) * 25.4, 0)
            Xdi(i) = Format0(Xdi(i) * 25.4, 0)
            Xei(i) = Format0(Xei(i) * 25.4, 0)

        Next i
        txtSi.Text = Format0(CSng(txtSi.Text) * 25.4, 0)
        Label43.Text = "mm"
        txtAi.Text = Format0(CSng(txtAi.Text) * 25.4 * 25.4, 0)
        Label42.Text = "mm^2"
        ' The moment of inertia is scaled by 25.4 to the fourth power and shown in units of 10^6
        ' mm^4, rounded to whole units: 100 in.^4 gives about 41.6, stored as 42.
        txtIi.Text = Format0(CSng(txtIi.Text) * (25.4) ^ 4 / (10 ^ 6), 0)
        Label2.Text = "10^6 mm^4"
        txthi.Text = Format0(CSng(txthi.Text) * 25.4, 0)
        Label1.Text = "mm"

        For i = 0 To Ns - 1
            Si(i) = Format0(Si(i) * 25.4, 0)
            Ai(i) = Format0(Ai(i) * 25.4 * 25.4, 0)
            Ii(i) = Format0(Ii(i) * (25.4) ^ 4 / (10 ^ 6), 0)
            Hi(i) = Format0(Hi(i) * 25.4, 0)
        Next i

        showLists0()
    End Sub

    ''' <summary>
    ''' Converts the same boxes and arrays back to inch-kip units, using 0.225 kips per kN and 39.37
    ''' in. per metre, and rounds to two decimals. Because inTOmm rounds more coarsely, a switch
    ''' there and back can shift values: 1 kip becomes 4.4 kN and then 0.99 kips.
    ''' </summary>
    Private Sub mmTOin()
        Dim i As Integer

        txtq0.Text = Format0(CSng(txtq0.Text) * 0.006376, 2)
        Label4.Text = "kips/ft^3"
        txtE0.Text = Format0(CSng(txtE0.Text) * 0.145, 1)
        Label10.Text = "ksi"
        txtXX0.Text = Format0(CSng(txtXX0.Text) / 25.4, 2)
        Label9.Text = "in."
        If ddlLType.SelectedIndex = 1 Then
            txtPL.Text = Format0(CSng(txtPL.Text) * 0.225 * 39.37, 2)
            Label21.Text = "in.kips"
        Else
            txtPL.Text = Format0(CSng(txtPL.Text) * 0.225, 2)
            Label21.Text = "kips"
        End If

        txtq1.Text = Format0(CSng(txtq1.Text) * 0.225 / 39.37, 2)
        Label20.Text = "kips/in."
        txtq2.Text = Format0(CSng(txtq2.Text) * 0.225 / 39.37, 2)
        Label13.Text = "kips/in."
        txtXb.Text = Format0(CSng(txtXb.Text) / 25.4, 2)
        Label6.Text = "in."
        txtXd.Text = Format0(CSng(txtXd.Text) / 25.4, 2)
        Label27.Text = "in."
        For i = 0 To NLoad - 1
            If Itype(i) = 2 Then
                PLi(i) = Format0(PLi(i) * 0.225 * 39.37, 2)
            Else
                PLi(i) = Format0(PLi(i) * 0.225, 2)
            End If

            q1i(i) = Format0(q1i(i) * 0.225 / 39.37, 2)
            q2i(i) = Format0(q2i(i) * 0.225 / 39.37, 2)
            Xbi(i) = Format0(Xbi(i) / 25.4, 2)
            Xdi(i) = Format0(Xdi(i) / 25.4, 2)
            Xei(i) = Format0(Xei(i) / 25.4, 2)

        Next i
        txtSi.Text = Format0(CSng(txtSi.Text) / 25.4, 2)
        Label43.Text = "in."
        txtAi.Text = Format0(CSng(txtAi.Text) / (25.4 * 25.4), 2)
        Label42.Text = "in.^2"
        ' The reverse of the inertia scaling: a value in 10^6 mm^4 is multiplied by 10^6 and
        ' divided by 25.4 to the fourth, so 42 gives 100.91 in.^4.
        txtIi.Text = Format0(CSng(txtIi.Text) * 10 ^ 6 / (25.4) ^ 4, 2)
        Label2.Text = "in.^4"
        txthi.Text = Format0(CSng(txthi.Text) / 25.4, 2)
        Label1.Text = "in."

        For i = 0 To Ns - 1
            Si(i) = Format0(Si(i) / 25.4, 2)
            Ai(i) = Format0(Ai(i) / (25.4 * 25.4), 2)
            Ii(i) = Format0(Ii(i) * 10 ^ 6 / (25.4) ^ 4, 2)
            Hi(i) = Format0(Hi(i) / 25.4, 2)
        Next i

        showLists0()

    End Sub

    Private Sub ddlShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlShow.SelectedIndexChanged

        drawSection0()
    End Sub

    ''' <summary>
    ''' Leaving txtXX0 limits it to the beam length and redraws, but only when ckInput0 accepts the
    ''' inputs.
    ''' </summary>
    Private Sub txtXX0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXX0.LostFocus

        If ckInput0() = False Then
        Else
            ckXX0()
            drawSection0()
        End If

    End Sub

    ''' <summary>
    ''' Fills the span boxes from the chosen span. ddlBeam always lists six numbers, so a number
    ''' past the last span leaves the boxes as they are for adding a new span.
    ''' </summary>
    Private Sub extractBeam0()
        Dim i As Integer

        i = ddlBeam.SelectedIndex

        If i > Ns - 1 Then
            Exit Sub
        End If

        txtSi.Text = CStr(Si(i))
        txtAi.Text = CStr(Ai(i))
        txtIi.Text = CStr(Ii(i))
        txthi.Text = CStr(Hi(i))
    End Sub

    Private Sub extractLoad0()
        Dim i As Integer

        i = ddlLoadi.SelectedIndex

        ' A slot past the last load leaves the boxes as they are, so their values can be used to
        ' add a new load.
        If i > NLoad - 1 Then
            Exit Sub
        End If

        ' Stored span numbers and types start at 1, so each is lowered by one to give a list
        ' position. Changing ddlLType also fires its handler, which shows the boxes for that type.
        ddlISpan.SelectedIndex = ISpan(i) - 1
        ddlLType.SelectedIndex = Itype(i) - 1
        txtPL.Text = CStr(PLi(i))
        txtq1.Text = CStr(q1i(i))
        txtq2.Text = CStr(q2i(i))
        txtXb.Text = CStr(Xbi(i))
        txtXd.Text = CStr(Xdi(i))
    End Sub

End Class
