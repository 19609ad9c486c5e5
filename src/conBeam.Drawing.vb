' Draws the continuous beam on picPlan0: the beam line, its supports and span dimensions, and then
' either the applied loads or a scaled diagram of deflection, shear or moment, depending on
' ddlShow. drawSection0 checks the text inputs with ckInput0 and sets a horizontal scale so the
' whole beam fills about 667 px centred at x = 500. It then calls drawBeam0 and the load,
' dimension and arrow helpers. The result diagrams read the arrays Xjt, Def0, Shear0 and Moment0,
' and bnApply_Click runs action0 before drawSection0 so those arrays are built first.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class conBeam
	Inherits System.Windows.Forms.Form
	
	'PLi : P, q1i, q2i : q1, q2 (linear)
	'ddlShow.SelectedIndex = 0: Input, ddlShow.SelectedIndex = 1: deflection, ddlShow.SelectedIndex = 2 : shear force, ddlShow.SelectedIndex = 3 : Moment
	Private Sub drawSection0()
		
		Dim x1, y1, x2, y2 As Single, k As Integer
		' dime(k) becomes the distance from the beam's left end to the start of span k. dime0(k)
		' counts the loads drawn so far on span k and is used to stack them. Both arrays take
		' indices 0 to 6.
		Dim X11, Y11, X22, Y22 As Single, dime(6) As Single, dime0(6) As Integer
		Dim x3, y3, x4, y4, x5, y5, x6, y6 As Single
		Dim k0 As Single
		Dim i1, j1, k1, x01, d1, d2 As Single
		Dim k9 As Integer, k01 As Integer
		
		' On bad input nothing is cleared or drawn; ckInput0 has already put "Input N/A" in the
		' first failing box.
		If Not ckInput0() Then Exit Sub
		
		Dim f1 As New Font("times new roman", 8, FontStyle.Regular)
		Dim f2 As New Font("arial", 10, FontStyle.Bold)
		
		Dim p1 As New Pen(Color.Green, 1)
		Dim p2 As New Pen(Color.Black, 2)
		Dim p3 As New Pen(Color.Magenta, 1)
		Dim p4 As New Pen(Color.Red, 2)
		
		' k1 is the total beam length, the sum of Si over the Ns spans, in the same units as X, Xb
		' and Xd.
		k1 = 0
		For k = 0 To Ns - 1
			k1 = k1 + Si(k)
		Next k
		x01 = CSng(txtXX0.Text)
		Dim picLL As Graphics
		picLL = picPlan0.CreateGraphics
		picLL.Clear(Color.White)
		' k0 is pixels per length unit, chosen so the beam is 1000/1.5 ≈ 667 px long. For spans of
		' 4000 and 6000, k1 = 10000 and k0 ≈ 0.0667, so the beam runs from about x = 167 to x =
		' 833.
		If ddlShow.SelectedIndex = 0 Then
			'Input
			k0 = 1000 / k1 / 1.5
			x1 = 500 : y1 = 270
			X11 = x1 - k1 * k0 / 2 : Y11 = y1
			x2 = x1 + k1 * k0 / 2 : y2 = y1
			picLL.DrawLine(p2, X11, Y11, x2, y2)
			picLL.DrawString("Continuous Beam Input", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			' Passing dim0 = 1 makes drawBeam0 also draw each span's length 60 px below the beam;
			' the result views pass 0.
			drawBeam0(picLL, k0, k1, X11, Y11, x2, y2, 1)
			
			've Loading
			For k = 0 To Ns - 1
				dime(k) = 0
				dime0(k) = 0
			Next k
			' Running sum of span lengths. For Si = 4000 and 6000, dime = 0 and 4000, so a load on
			' span 2 is offset by 4000 before scaling.
			For k = 1 To Ns - 1
				dime(k) = dime(k - 1) + Si(k - 1)
			Next k
			
			For k = 0 To NLoad - 1
				' ISpan is a 1-based span number, so it is converted to a 0-based index. After the
				' increment, dime0 holds n, meaning this is the n-th load on its span.
				dime0(ISpan(k) - 1) = dime0(ISpan(k) - 1) + 1
				i1 = X11 + k0 * dime(ISpan(k) - 1)
				' The base line is Y11 − 5n − 45(n − 1), which equals Y11 − 50n + 45. At Y11 =
				' 270, the first load sits at 265 and the second at 215, so each further load on a
				' span rises 50 px and does not overlap the one below.
				j1 = Y11 - 5 * dime0(ISpan(k) - 1) - 45 * (dime0(ISpan(k) - 1) - 1)
				' x3 is where the load starts, Xbi past the span's left end. X22 is the end of a
				' linear load, a further Xdi along.
				x3 = i1 + k0 * Xbi(k)
				y3 = j1
				X22 = i1 + k0 * Xbi(k) + k0 * Xdi(k)
				Y22 = j1
				' Itype 1 is drawn as a single vertical arrow and Itype 2 as a curved couple
				' arrow. Any other value is drawn as a distributed load from x3 to X22.
				If Itype(k) = 1 Then
					drawVertical0(picLL, x3, y3, PLi(k))
				ElseIf Itype(k) = 2 Then
					drawMoment0(picLL, x3, y3, PLi(k))
				Else
					drawLinear0(picLL, x3, y3, X22, Y22, q1i(k), q2i(k))
					picLL.DrawLine(p1, x3, y3, X22, Y22)
				End If
				' j1 is recomputed without the 45 px stacking term, so the dimension line below
				' lands at Y11 − 50n, which is 45 px above the load's base line.
				i1 = X11 + k0 * dime(ISpan(k) - 1)
				j1 = Y11 - 5 * dime0(ISpan(k) - 1)
				x3 = i1 + k0 * Xbi(k)
				y3 = j1
				X22 = i1 + k0 * Xbi(k) + k0 * Xdi(k)
				Y22 = j1
				
				If Itype(k) = 1 Then
					' Every load type gets an Xbi dimension centred between the span start and the
					' load start.
					Dimen1(picLL, (i1 + x3) / 2, j1 - 45 * dime0(ISpan(k) - 1), k0 * Xbi(k), CStr(Xbi(k)), 180, 1)
				ElseIf Itype(k) = 2 Then
					Dimen1(picLL, (i1 + x3) / 2, j1 - 45 * dime0(ISpan(k) - 1), k0 * Xbi(k), CStr(Xbi(k)), 180, 1)
				Else
					Dimen1(picLL, (i1 + x3) / 2, j1 - 45 * dime0(ISpan(k) - 1), k0 * Xbi(k), CStr(Xbi(k)), 180, 1)
					' Linear loads also get their length Xdi dimensioned, on the same line as Xbi.
					Dimen1(picLL, (X22 + x3) / 2, j1 - 45 * dime0(ISpan(k) - 1), k0 * Xdi(k), CStr(Xdi(k)), 180, 1)
				End If
			Next k
		End If
		If ddlShow.SelectedIndex = 1 Then
			'Deflection
			k0 = 1000 / k1 / 1.5
			x1 = 500 : y1 = 200
			X11 = x1 - k1 * k0 / 2 : Y11 = y1
			x2 = x1 + k1 * k0 / 2 : y2 = y1
			picLL.DrawLine(p2, X11, Y11, x2, y2)
			drawBeam0(picLL, k0, k1, X11, Y11, x2, y2, 0)
			If optMetric.Checked Then
				picLL.DrawString("Deflection (mm)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			Else
				picLL.DrawString("Deflection (in.)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			End If
			d1 = 0
			' Joint k's value is read from Def0 at index 3k + 1, which gives 1, 4, 7 for joints 0,
			' 1, 2. d1 becomes the largest magnitude and k9 the joint where it occurs; that value
			' later scales the plot and receives the Dmax label.
			For k = 0 To Njt - 1
				If d1 < Abs(Def0(3 * (k + 1) - 2)) Then
					d1 = Abs(Def0(3 * (k + 1) - 2))
					k9 = k
				End If
			Next k
			For k = 0 To Njt - 1
				i1 = X11 + k0 * Xjt(k)
				j1 = Y11
				X22 = i1
				' Ordinates are scaled so the largest deflection is 120 px. A positive Def0 is
				' drawn above the axis because screen y grows downward.
				Y22 = j1 - 120 * Def0(3 * (k + 1) - 2) / d1
				picLL.DrawLine(p3, X22, Y22, i1, j1)
				' Consecutive joints are joined by straight segments, so the curve is piecewise
				' linear between joints.
				If k < Njt - 1 Then
					x3 = X11 + k0 * Xjt(k + 1)
					y3 = Y11
					x4 = x3
					y4 = y3 - 120 * Def0(3 * (k + 2) - 2) / d1
					picLL.DrawLine(p3, x3, y3, x4, y4)
					picLL.DrawLine(p3, X22, Y22, x4, y4)
					' The marker is drawn only when X falls in [Xjt(k), Xjt(k+1)). An X equal to
					' the last joint's position matches no interval and gets no marker.
					If x01 >= Xjt(k) And x01 < Xjt(k + 1) Then
						x5 = X11 + k0 * x01 : y5 = j1 : x6 = x5
						' Linear interpolation between the two joint ordinates. With joints at 0
						' and 1000 and X = 250, y6 lies a quarter of the way from Y22 to y4.
						y6 = Y22 + (y4 - Y22) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
						
						' Dimension from the beam's left end to X, drawn 190 px above the axis.
						Dimen1(picLL, X11 + k0 * x01 / 2, Y11 - 190, x01 * k0, "X= " & CStr(x01), 180, 1)
						picLL.DrawLine(p4, x5, y5, x6, y6)
						picLL.DrawArc(New Pen(Color.Red, 2), x6 - 2, y6 - 2, 4, 4, 0, 360)
						' The same interpolation as the plot, applied to the values themselves.
						' Magnitudes below 1e-6 are then shown as 0.
						d2 = Def0(3 * (k + 1) - 2) + (Def0(3 * (k + 2) - 2) - Def0(3 * (k + 1) - 2)) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
						If Abs(d2) < 0.000001 Then d2 = 0
						If optMetric.Checked Then
							picLL.DrawString(Format0(d2, 1), f1, New SolidBrush(Color.Black), x6 + 2, y6)
						Else
							picLL.DrawString(Format0(d2, 2), f1, New SolidBrush(Color.Black), x6 + 2, y6)
						End If
					End If
				End If
				If k = k9 Then
					picLL.DrawArc(New Pen(Color.Red, 2), X22 - 2, Y22 - 2, 4, 4, 0, 360)
					If optMetric.Checked Then
						picLL.DrawString("Dmax=" & Format0(Def0(3 * (k + 1) - 2), 1), f1, New SolidBrush(Color.Black), X22 + 2, Y22)
					Else
						picLL.DrawString("Dmax=" & Format0(Def0(3 * (k + 1) - 2), 2), f1, New SolidBrush(Color.Black), X22 + 2, Y22)
					End If
				End If
			Next k
		End If
		If ddlShow.SelectedIndex = 2 Then 'shear
			k0 = 1000 / k1 / 1.5
			x1 = 500 : y1 = 200
			X11 = x1 - k1 * k0 / 2 : Y11 = y1
			x2 = x1 + k1 * k0 / 2 : y2 = y1
			picLL.DrawLine(p2, X11, Y11, x2, y2)
			drawBeam0(picLL, k0, k1, X11, Y11, x2, y2, 0)
			If optMetric.Checked Then
				picLL.DrawString("Shear (kN)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			Else
				picLL.DrawString("Shear (kips)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			End If
			d1 = 0
			' Shear0(k, 0) and Shear0(k, 1) are element k's values at joints k and k+1. k01
			' records which end holds the maximum: 1 for the left end, 2 for the right.
			For k = 0 To Njt - 2
				If d1 < Abs(Shear0(k, 0)) Then
					d1 = Abs(Shear0(k, 0))
					k9 = k
					k01 = 1
				End If
				If d1 < Abs(Shear0(k, 1)) Then
					d1 = Abs(Shear0(k, 1))
					k9 = k
					k01 = 2
				End If
			Next k
			
			For k = 0 To Njt - 2
				i1 = X11 + k0 * Xjt(k)
				j1 = Y11
				X22 = i1
				' A positive left-end value is drawn below the axis and a positive right-end value
				' above it. The left value's sign is therefore reversed relative to the right one.
				Y22 = j1 + 120 * Shear0(k, 0) / d1
				picLL.DrawLine(p3, X22, Y22, i1, j1)
				
				x3 = X11 + k0 * Xjt(k + 1)
				y3 = Y11
				x4 = x3
				y4 = y3 - 120 * Shear0(k, 1) / d1
				picLL.DrawLine(p3, x3, y3, x4, y4)
				picLL.DrawLine(p3, X22, Y22, x4, y4)
				If x01 >= Xjt(k) And x01 < Xjt(k + 1) Then
					x5 = X11 + k0 * x01 : y5 = Y11 : x6 = x5
					y6 = Y22 + (y4 - Y22) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
					
					Dimen1(picLL, X11 + k0 * x01 / 2, Y11 - 190, x01 * k0, "X= " & CStr(x01), 180, 1)
					picLL.DrawLine(p4, x5, y5, x6, y6)
					picLL.DrawArc(New Pen(Color.Red, 2), x6 - 2, y6 - 2, 4, 4, 0, 360)
					' The interpolation runs from Shear0(k,0) to −Shear0(k,1), the negative of the
					' plotted pair. Only the magnitude is printed, so the label still matches the
					' plotted height.
					d2 = Shear0(k, 0) + (-Shear0(k, 1) - Shear0(k, 0)) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
					If Abs(d2) < 0.000001 Then d2 = 0
					picLL.DrawString(Format0(Abs(d2), 1), f1, New SolidBrush(Color.Black), x6 + 2, y6)
				End If
				' The Qmax circle and label go on the end that k01 identified.
				If k = k9 Then
					If k01 = 1 Then
						
						picLL.DrawArc(New Pen(Color.Red, 2), X22 - 2, Y22 - 2, 4, 4, 0, 360)
						picLL.DrawString("Qmax=" & Format0(Abs(Shear0(k, 0)), 1), f1, New SolidBrush(Color.Black), X22 + 2, Y22)
					Else
						
						picLL.DrawArc(New Pen(Color.Red, 2), x4 - 2, y4 - 2, 4, 4, 0, 360)
						picLL.DrawString("Qmax=" & Format0(Abs(-Shear0(k, 1)), 1), f1, New SolidBrush(Color.Black), x4 + 2, y4)
					End If
				End If
			Next k
		End If
		
		If ddlShow.SelectedIndex = 3 Then 'moment
			k0 = 1000 / k1 / 1.5
			x1 = 500 : y1 = 200
			X11 = x1 - k1 * k0 / 2 : Y11 = y1
			x2 = x1 + k1 * k0 / 2 : y2 = y1
			picLL.DrawLine(p2, X11, Y11, x2, y2)
			drawBeam0(picLL, k0, k1, X11, Y11, x2, y2, 0)
			If optMetric.Checked Then
				picLL.DrawString("Moment (kN.m)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			Else
				picLL.DrawString("Moment (in.kips)", f2, New SolidBrush(Color.Black), x1 - 20, 380)
			End If
			d1 = 0
			For k = 0 To Njt - 2
				If d1 < Abs(Moment0(k, 0)) Then
					d1 = Abs(Moment0(k, 0))
					k9 = k
					k01 = 1
				End If
				If d1 < Abs(Moment0(k, 1)) Then
					d1 = Abs(Moment0(k, 1))
					k9 = k
					k01 = 2
				End If
			Next k
			
			For k = 0 To Njt - 2
				i1 = X11 + k0 * Xjt(k)
				j1 = Y11
				X22 = i1
				' The sign pattern is the opposite of shear: a positive left-end moment is drawn
				' above the axis and a positive right-end moment below it.
				Y22 = j1 - 120 * Moment0(k, 0) / d1
				picLL.DrawLine(p3, X22, Y22, i1, j1)
				
				x3 = X11 + k0 * Xjt(k + 1)
				y3 = Y11
				x4 = x3
				y4 = y3 + 120 * Moment0(k, 1) / d1
				picLL.DrawLine(p3, x3, y3, x4, y4)
				picLL.DrawLine(p3, X22, Y22, x4, y4)
				If x01 >= Xjt(k) And x01 < Xjt(k + 1) Then
					x5 = X11 + k0 * x01 : y5 = Y11 : x6 = x5
					y6 = Y22 + (y4 - Y22) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
					
					Dimen1(picLL, X11 + k0 * x01 / 2, Y11 - 190, x01 * k0, "X= " & CStr(x01), 180, 1)
					picLL.DrawLine(p4, x5, y5, x6, y6)
					picLL.DrawArc(New Pen(Color.Red, 2), x6 - 2, y6 - 2, 4, 4, 0, 360)
					' Interpolates −Moment0(k,0) to Moment0(k,1), the same pair that is plotted.
					' The 1e-6 threshold is tested after dividing by 1000.
					d2 = -Moment0(k, 0) + (Moment0(k, 1) + Moment0(k, 0)) * (x01 - Xjt(k)) / (Xjt(k + 1) - Xjt(k))
					If Abs(d2 / 1000) < 0.000001 Then d2 = 0
					If optMetric.Checked Then
						' Metric values are divided by 1000 for the kN.m label; in.kips values are
						' shown as stored.
						picLL.DrawString(Format0(Abs(d2) / 1000, 1), f1, New SolidBrush(Color.Black), x6 + 2, y6)
					Else
						picLL.DrawString(Format0(Abs(d2), 1), f1, New SolidBrush(Color.Black), x6 + 2, y6)
					End If
				End If
				If k = k9 Then
					If k01 = 1 Then
						
						picLL.DrawArc(New Pen(Color.Red, 2), X22 - 2, Y22 - 2, 4, 4, 0, 360)
						If optMetric.Checked Then
							picLL.DrawString("Mmax=" & Format0(Abs(-Moment0(k, 0)) / 1000, 1), f1, New SolidBrush(Color.Black), X22 + 2, Y22)
						Else
							picLL.DrawString("Mmax=" & Format0(Abs(-Moment0(k, 0)), 1), f1, New SolidBrush(Color.Black), X22 + 2, Y22)
						End If
					Else
						
						picLL.DrawArc(New Pen(Color.Red, 2), x4 - 2, y4 - 2, 4, 4, 0, 360)
						If optMetric.Checked Then
							picLL.DrawString("Mmax=" & Format0(Abs(Moment0(k, 1)) / 1000, 1), f1, New SolidBrush(Color.Black), x4 + 2, y4)
						Else
							picLL.DrawString("Mmax=" & Format0(Abs(Moment0(k, 1)), 1), f1, New SolidBrush(Color.Black), x4 + 2, y4)
						End If
					End If
				End If
			Next k
		End If
		'END ddlShow=3
		showLists0()
		' Only the Graphics, pens and fonts declared in this method are released here.
		picLL.Dispose()
		p1.Dispose()
		p2.Dispose()
		p3.Dispose()
		p4.Dispose()
		f1.Dispose()
		f2.Dispose()
	End Sub
	'load Couple
	Private Sub drawMoment0(ByVal picPlan As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal Load8 As Single)
		' Draws a radius-20 arc centred on the load point, from 225° through 315° as DrawArc
		' counts them. Its ends are (x3, y3) at upper left and (x2, y2) at upper right, each
		' 20·0.707 ≈ 14.14 px off in x and y.
		Dim pen3 As New Pen(Color.Green, 1), f0 As New Font("times new roman", 8, FontStyle.Italic)
		Dim x2, y2, x3, y3 As Single
		x2 = x1 + 10 * 1.414 : y2 = y1 - 10 * 1.414 'x2, y2: diem cuoi hinh tron
		x3 = x1 - 10 * 1.414 : y3 = y1 - 10 * 1.414
		' A positive couple puts the arrowhead at the upper-left end and the radius line at the
		' other end, so the arrow runs right to left over the top. A negative couple mirrors this.
		If Load8 > 0 Then
			picPlan.DrawArc(pen3, x1 - 20, y1 - 20, 40, 40, 225, 90)
			DrawArrow(picPlan, x3, y3, 225, 1)
			picPlan.DrawLine(pen3, x1, y1, x2, y2)
		Else
			picPlan.DrawArc(pen3, x1 - 20, y1 - 20, 40, 40, 225, 90)
			DrawArrow(picPlan, x2, y2, -45, 1)
			picPlan.DrawLine(pen3, x1, y1, x3, y3)
		End If
		
		If optMetric.Checked Then
			picPlan.DrawString(Format0(Load8, 1) & " kN.m", f0, New SolidBrush(Color.Black), x2 + 5, y2 - 20)
		Else
			picPlan.DrawString(Format0(Load8, 1) & " in.kips", f0, New SolidBrush(Color.Black), x2 + 5, y2 - 20)
		End If
		pen3.Dispose()
		f0.Dispose()
		
	End Sub
	
	'Load distributed
	Private Sub drawLinear0(ByVal picPlan As Graphics, ByVal x1 As Single, ByVal y1 As Single, _
	ByVal x2 As Single, ByVal y2 As Single, ByVal Load1 As Single, ByVal Load2 As Single)
		
		Dim pen3 As New Pen(Color.Green, 1), x0, y0, x3, y3, x4, y4, x5, y5 As Single
		Dim i As Integer
		' The end with the larger magnitude gets 25 px arrows and the other end is scaled to
		' match. For Load1 = −2 and Load2 = −4, the left arrows are 12.5 px tall and the right
		' ones 25 px.
		If Abs(Load2) > Abs(Load1) Then
			x0 = x2 : y0 = y2 - 25 'diem dau cua ArrowLine nho
			x3 = x1 : y3 = y1 - 25 * Load1 / Load2 'diem dau cua ArrowLine nho
		Else
			x3 = x1 : y3 = y1 - 25
			x0 = x2 : y0 = y2 - 25 * Load2 / Load1
		End If
		picPlan.DrawLine(pen3, x3, y3, x0, y0) 'Ve duong thanh cua 2 mui ten
		x4 = x1 : y4 = y1 : x5 = x3 : y5 = y3
		' If either end is negative, the arrowheads sit on the beam pointing down. Otherwise they
		' sit on the top line pointing up.
		If Load1 < 0 Or Load2 < 0 Then
			' Eleven arrows at ten equal steps from x1 to x2. Each arrow's top moves along the
			' sloped line from (x3, y3) to (x0, y0).
			For i = 1 To 11
				picPlan.DrawLine(pen3, x4, y4, x5, y5)
				picPlan.DrawLine(pen3, CSng(x4 - 5 * 0.707), CSng(y4 - 5 * 0.707), x4, y4)
				picPlan.DrawLine(pen3, CSng(x4 + 5 * 0.707), CSng(y4 - 5 * 0.707), x4, y4)
				x4 = x4 + (x2 - x1) / 10 : x5 = x5 + (x2 - x1) / 10 : y5 = y5 + (y0 - y3) / 10
			Next
		Else
			For i = 1 To 11
				picPlan.DrawLine(pen3, x4, y4, x5, y5)
				picPlan.DrawLine(pen3, CSng(x5 - 5 * 0.707), CSng(y5 + 5 * 0.707), x5, y5)
				picPlan.DrawLine(pen3, CSng(x5 + 5 * 0.707), CSng(y5 + 5 * 0.707), x5, y5)
				x4 = x4 + (x2 - x1) / 10 : x5 = x5 + (x2 - x1) / 10 : y5 = y5 + (y0 - y3) / 10
			Next i
		End If
		Dim f0 As New Font("times new roman", 8, FontStyle.Italic)
		If optMetric.Checked Then
			picPlan.DrawString(Format0(Load1, 1) & " kN/m", f0, New SolidBrush(Color.Black), x3 + 2, y3 - 20)
			picPlan.DrawString(Format0(Load2, 1) & " kN/m", f0, New SolidBrush(Color.Black), x0 + 2, y0 - 20)
		Else
			picPlan.DrawString(Format0(Load1, 1) & " kips/in.", f0, New SolidBrush(Color.Black), x3 + 2, y3 - 20)
			picPlan.DrawString(Format0(Load2, 1) & " kips/in.", f0, New SolidBrush(Color.Black), x0 + 2, y0 - 20)
		End If
		pen3.Dispose()
		f0.Dispose()
		
	End Sub
	'load vertical
	Private Sub drawVertical0(ByVal picPlan As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal Load8 As Single)
		Dim pen3 As New Pen(Color.Green, 1), x2 As Single, y2 As Single, x3 As Single, y3 As Single, f0 As New Font("times new roman", 8, FontStyle.Italic)
		' The shaft is 25 px tall. The wing offsets of 5.656 are 8·0.707, giving 8 px wings at
		' 45°.
		x2 = x1 : y2 = y1 - 25
		picPlan.DrawLine(pen3, x1, y1, x2, y2)
		' A positive load puts the head at the top pointing up; a negative load puts it at the
		' beam pointing down.
		If Load8 > 0 Then
			x3 = x2 - 5.656 : y3 = y2 + 5.656
			picPlan.DrawLine(pen3, x3, y3, x2, y2)
			x3 = x2 + 5.656 : y3 = y2 + 5.656
			picPlan.DrawLine(pen3, x3, y3, x2, y2)
		Else
			x3 = x1 - 5.656 : y3 = y1 - 5.656
			picPlan.DrawLine(pen3, x3, y3, x1, y1)
			x3 = x1 + 5.656 : y3 = y1 - 5.656
			picPlan.DrawLine(pen3, x3, y3, x1, y1)
		End If
		If optMetric.Checked Then
			picPlan.DrawString(Format0(Load8, 1) & " kN", f0, New SolidBrush(Color.Black), x2 + 2, y2 - 20)
		Else
			picPlan.DrawString(Format0(Load8, 1) & " kips", f0, New SolidBrush(Color.Black), x2 + 2, y2 - 20)
		End If
		pen3.Dispose()
		f0.Dispose()
		
	End Sub
	Private Sub drawBeam0(ByVal picPlan As Graphics, ByVal k As Single, ByVal Lt As Single, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal dim0 As Integer)
		' dim0 = 1 : dim each span; dim0 = 0: no dim
		'k: he so quy mo 1 mm ~ k Lt; Lt: total length of beam
		'(x1, y1), (x2, y2): toa do dau and cuoi cua hinh ve cua dam
		Dim i As Integer, x0, y0 As Single
		Dim IHoriz As Integer
		' IHoriz = 1 puts drawTri at the left end in place of the ddlLeft choice; IHoriz = 2 puts
		' it at the second support, or at the right end when there is one span.
		IHoriz = getIHoriz() 'vi tri cong xon: phai, trai hoac 2 at
		' Each span gets its own dimension line, centred on its midpoint and placed 60 px below
		' the beam.
		If dim0 > 0 Then
			x0 = x1 : y0 = y1
			For i = 0 To Ns - 1
				Dimen1(picPlan, x0 + k * Si(i) / 2, y0 + 60, Si(i) * k, CStr(Si(i)), 0, 1)
				x0 = x0 + Si(i) * k
			Next i
			
		End If
		x0 = x1 : y0 = y1
		If Ns > 1 Then
			' Interior supports always use drawGan; the right end of a multi-span beam always
			' follows ddlRight, whatever IHoriz is.
			For i = 0 To Ns - 1
				If i = 0 Then 'nhip dau
					If IHoriz = 1 Then 'chi o cuoi ben trai moi xem xet duoc lieu tai canh tren phai hay duoi trai
						drawTri(picPlan, k, Lt, x0, y0)
					Else
						' Index 2 draws drawFix, index 1 draws drawGan, and any other index draws
						' nothing at that end.
						If ddlLeft.SelectedIndex = 2 Then
							drawFix(picPlan, k, Lt, x0, y0, "L")
						ElseIf ddlLeft.SelectedIndex = 1 Then
							drawGan(picPlan, k, Lt, x0, y0)
						End If
					End If
				Else 'nhip thu 2 tro ve sau
					If IHoriz = 2 And i = 1 Then 'chu y cac nhip truoc do la Span(i-1)
						drawTri(picPlan, k, Lt + Si(0) * k, x0, y0) 'canh cua dau nhip thu 2 se tang len Span(0)*k
					Else
						drawGan(picPlan, k, Lt, x0, y0)
					End If
				End If
				x0 = x0 + Si(i) * k
			Next i
			If ddlRight.SelectedIndex = 2 Then
				drawFix(picPlan, k, Lt, x2, y2, "R")
			ElseIf ddlRight.SelectedIndex = 1 Then
				drawGan(picPlan, k, Lt, x2, y2)
			End If
		Else 'chi 1 nhip
			If IHoriz = 1 Then 'chi o cuoi ben trai moi xem xet duoc lieu tai canh tren phai hay duoi trai
				drawTri(picPlan, k, Lt, x0, y0)
			Else
				If ddlLeft.SelectedIndex = 2 Then
					drawFix(picPlan, k, Lt, x0, y0, "L")
				ElseIf ddlLeft.SelectedIndex = 1 Then
					drawGan(picPlan, k, Lt, x0, y0)
				End If
			End If
			If IHoriz = 2 Then
				drawTri(picPlan, k, Lt, x2, y2)
			Else
				If ddlRight.SelectedIndex = 2 Then
					drawFix(picPlan, k, Lt, x2, y2, "R")
				ElseIf ddlRight.SelectedIndex = 1 Then
					drawGan(picPlan, k, Lt, x2, y2)
				End If
			End If
		End If
		
	End Sub
	'Ve thanh phan Gối
	Private Sub drawGan(ByVal picL As Graphics, ByVal k0 As Single, ByVal L As Single, ByVal x1 As Single, ByVal y1 As Single)
		
		Dim pen3 As New Pen(Color.Blue, 2), x2, y2, xh, yh As Single
		' The circle's top touches the beam at y1 and its diameter is 6 px. Below it are a 12 px
		' stem and a 12 px base line.
		x2 = x1 : y2 = y1 + 6 : xh = x2 : yh = y2 + 12
		picL.DrawArc(New Pen(Color.Blue, 2), x2 - 3, y1, 6, 6, 0, 360)
		picL.DrawLine(pen3, x2, y2, xh, yh)
		picL.DrawLine(pen3, xh, yh, xh - 6, yh)
		picL.DrawLine(pen3, xh, yh, xh + 6, yh)
		pen3.Dispose()
	End Sub
	'Ve thanh phan chong lat (goi co dinh)
	Private Sub drawTri(ByVal picL As Graphics, ByVal k0 As Single, ByVal L As Single, ByVal x1 As Single, _
						ByVal y1 As Single)
		Dim pen3 As New Pen(Color.Blue, 2), x2, y2, x3, y3 As Single
		k0 = CSng(k0 * 0.45)
		' A fixed-size triangle, 20 px wide and 10 px tall, with its apex on the beam point.
		x2 = x1 - 10 : y2 = y1 + 10 : x3 = x1 + 10 : y3 = y2
		picL.DrawLine(pen3, x2, y2, x1, y1)
		picL.DrawLine(pen3, x1, y1, x3, y3)
		picL.DrawLine(pen3, x2, y2, x3, y3)
		pen3.Dispose()
	End Sub
	'Ve thanh phan ngam
	Private Sub drawFix(ByVal picL As Graphics, ByVal k0 As Single, ByVal L As Single, _
	ByVal x2 As Single, ByVal y2 As Single, ByVal str1 As String)
		Dim pen3 As New Pen(Color.Blue, 2), x1, y1, x3, y3 As Single, k As Integer
		Dim x01, y01, x02, y02 As Single
		' Callers pass the total length and scale, so L·k0 is about 667 px. After dividing by 3,
		' the wall spans ±L·k0/30 ≈ ±7.4 px.
		k0 = k0 / 3
		If str1 = "R" Then
			x1 = x2 : y1 = y2 + L * k0 / 30 : x3 = x2 : y3 = y2 - L * k0 / 30
			x01 = x1 : y01 = y1
			For k = 0 To 5
				' Six hatch strokes are spaced L·k0/80 ≈ 2.8 px apart, each about 4.4 px long at
				' 45°. They slant outward from the right end here and from the left end in the
				' other branch.
				x01 = x1 : y01 = y1 - k * L * k0 / 80
				x02 = x01 + 0.707 * L * k0 / 50 : y02 = y01 - 0.707 * L * k0 / 50
				picL.DrawLine(pen3, x01, y01, x02, y02)
			Next
		Else
			x1 = x2 : y1 = y2 + L * k0 / 30 : x3 = x2 : y3 = y2 - L * k0 / 30
			x01 = x1 : y01 = y1
			For k = 0 To 5
				x01 = x1 : y01 = y1 - k * L * k0 / 80
				x02 = x01 - 0.707 * L * k0 / 50 : y02 = y01 - 0.707 * L * k0 / 50
				picL.DrawLine(pen3, x01, y01, x02, y02)
			Next
		End If
		picL.DrawLine(pen3, x1, y1, x3, y3)
		pen3.Dispose()
	End Sub
	'Ve duong kich thuoc: a horizontal line L px long centred on (x1, y1), a tick at each end and
	' str1 centred above it. Every caller draws it level (angle0 0 or 180) with kind0 = 1.
	Private Sub Dimen1(ByVal picL As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal L As Single, _
	ByVal str1 As String, ByVal angle0 As Single, ByVal kind0 As Integer)
		Dim pen3 As New Pen(Color.Black, 1), f0 As New Font("times new roman", 8, FontStyle.Regular)
		Dim w0 As Single
		picL.DrawLine(pen3, x1 - L / 2, y1, x1 + L / 2, y1)
		picL.DrawLine(pen3, x1 - L / 2, y1 - 4, x1 - L / 2, y1 + 4)
		picL.DrawLine(pen3, x1 + L / 2, y1 - 4, x1 + L / 2, y1 + 4)
		' The label is centred horizontally by its measured width and placed 15 px above the line.
		w0 = picL.MeasureString(str1, f0).Width
		picL.DrawString(str1, f0, New SolidBrush(Color.Black), x1 - w0 / 2, y1 - 15)
		pen3.Dispose()
		f0.Dispose()
	End Sub
	'Mui ten: an arrowhead with its tip at (x1, y1), pointing along angle0 counted anticlockwise on
	' the screen. At the two arc ends drawMoment0 passes (225 and -45 as DrawArc counts them) that
	' is the tangent leaving the arc, down-left and down-right.
	Private Sub DrawArrow(ByVal picL As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal angle0 As Single, _
	ByVal kind0 As Integer)
		Dim pen3 As New Pen(Color.Green, 1), a0 As Double
		' The wings run back from the tip, 6 px long and 25 degrees either side of the shaft.
		a0 = angle0 * PI / 180
		picL.DrawLine(pen3, CSng(x1 - 6 * Cos(a0 - 0.44)), CSng(y1 + 6 * Sin(a0 - 0.44)), x1, y1)
		picL.DrawLine(pen3, CSng(x1 - 6 * Cos(a0 + 0.44)), CSng(y1 + 6 * Sin(a0 + 0.44)), x1, y1)
		pen3.Dispose()
	End Sub
	Private Function ckInput0() As Boolean
		'kiem tra nhap so lieu
		Dim ck0 As Boolean = False
		' The checks run in order and stop at the first failure. Only that box is overwritten, and
		' later boxes are not checked. E0 must be above 0, while X and q0 may be 0.
		If Not ckMore0(txtE0.Text) Then
			txtE0.Text = "Input N/A"
		ElseIf Not ckMoreE0(txtXX0.Text) Then
			txtXX0.Text = "Input N/A"
		ElseIf Not ckMoreE0(txtq0.Text) Then
			txtq0.Text = "Input N/A"
		Else
			ck0 = True
		End If
		ckInput0 = ck0
	End Function
	'True when the text is a number above 0 (E0, Si, Ai, Ii, hi)
	Private Function ckMore0(ByVal str1 As String) As Boolean
		' AndAlso keeps CDbl from running on text that IsNumeric rejected.
		ckMore0 = IsNumeric(str1) AndAlso CDbl(str1) > 0
	End Function
	'True when the text is a number at or above 0 (X, q0, Xb, Xd)
	Private Function ckMoreE0(ByVal str1 As String) As Boolean
		ckMoreE0 = IsNumeric(str1) AndAlso CDbl(str1) >= 0
	End Function
	Private Sub bnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnApply.Click
		' action0 runs before drawSection0 so the result views draw from the newly computed
		' arrays.
		mess0.Text = "" : Call action0()
		drawSection0()
	End Sub
	Private Sub bnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnHelp.Click
		MessageBox.Show("E0: modulus of elasticity (MPa or ksi)." & vbCrLf & _
		"X: distance from the left of the point whose value is shown (mm or in.)." & vbCrLf & _
		"q0: unit weight of the material (kN/m^3 or kips/ft^3); 0 leaves self-weight out." & vbCrLf & _
		"Supports at Ends: Free, Pin or Fix." & vbCrLf & _
		"Spans and Loading: pick # and press Add (inserts at #), Update or Delete." & vbCrLf & _
		"Downward loads are negative. Xb is measured from the left of its span; Xd is the length of a linear load." & vbCrLf & _
		"Apply solves the beam and locks the inputs; the list beside UnLock shows Input, Deflection, Shear or Moment." & vbCrLf & _
		"UnLock to edit again.", "Help")
	End Sub
End Class
