' Works out the earth pressure that adjacent strip, line and point footings add behind a retaining
' wall, and writes a formula page for each enabled type into the PDF passed as doc. For each type
' it samples pressure at 100 depths and integrates them by the trapezoid rule into a horizontal
' force and its resultant height. It also finds the share of the footing load that spreads onto
' the heel, giving a vertical force and its arm from the toe. The per-type results are merged into
' force-weighted totals, then pressures from all enabled types are summed at each stem node to
' build cumulative shear and moment arrays. When ifrestd is set, it fills segment forces of 0.1667
' ft in two_in_incrmnt, whose column 0 must already hold positions, and then calls
' stiffness_method.FEM_calc.
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Module adjacent_calcs
    ''' <summary>
    ''' Inside adjacent, the parameter of the same name hides this field, so every page is drawn
    ''' into the caller's document.
    ''' </summary>
    Dim doc As New PdfDocument() 'document

    ''' <summary>
    ''' Reads wall geometry and surcharge inputs from shared variables and leaves its results in
    ''' shared variables; nothing is returned.
    ''' </summary>
    Public Sub adjacent(ByRef doc)
        ' slice_force is sized 0 to 50 but only indexes 1 to 50 are used, one per stem node.
        Dim increment As Single, X As Single, a As Single, a_t As Single, b As Single, b_t As Single, M_top As Single, ad_stem As Single, D As Single, H As Single, pressure As Single, last_pressure As Single, disp_y As Single, slice_force(50) As Single, stemH_look_up As Single, last_stem_pressure As Single, stem_pressure As Single
        Dim c As Single, last_calc_load_loc As Integer, last_calc_fordisp As Integer
        ' Every per-type total is cleared first, because the combined sums after the loop add all
        ' three types whether or not each is enabled.
        F_adjcstrip_H = 0
        F_adjcline_H = 0
        F_adjcpoint_H = 0
        F_adjcstrip_V = 0
        F_adjcline_V = 0
        F_adjcpoint_V = 0
        adjcstrip_sigma_max = 0
        adjcline_sigma_max = 0
        adjcpoint_sigma_max = 0

        F_adjacent_V = 0
        F_adjacent_H = 0

        ' adjacent_V and adjacent_M are later built with +=, so they must start at zero; clearing
        ' them before the early exit also leaves zero stem loads when no surcharge is enabled.
        For i = 0 To 50
            adjacent_V(i) = 0 'kip/ft
            adjacent_M(i) = 0 'kip-ft
        Next

        ' With no surcharge enabled, no page is drawn and the restrained-wall step is skipped as
        ' well.
        If ifadjcstrip = False And ifadjcline = False And ifadjcpoint = False Then Exit Sub

        'Strip
        For i = 1 To 3
            ' Jumping to NextLoop skips a disabled type entirely: no page, no integration and no
            ' vertical force.
            If i = 1 And ifadjcstrip = False Then GoTo NextLoop
            If i = 2 And ifadjcline = False Then GoTo NextLoop
            If i = 3 And ifadjcpoint = False Then GoTo NextLoop

            'i=1, strip; i=2, line; i=3, point
            If i = 1 Then
                ' D is the depth the pressure is integrated down to, and it reaches through the
                ' key when a key is present and ifadjustkeypress is off. H, the height used to
                ' scale the formulas, never includes the key. For example, backH 10, footing depth
                ' 2, footT 1.5 and keyD 1 give H = 9.5 and D = 10.5.
                If ifkey = True And ifadjustkeypress = False Then
                    D = backH - adjcstripD + footT + keyD
                Else
                    D = backH - adjcstripD + footT
                End If
                H = backH - adjcstripD + footT
            ElseIf i = 2 Then
                If ifkey = True And ifadjustkeypress = False Then
                    D = backH - adjclineD + footT + keyD
                Else
                    D = backH - adjclineD + footT
                End If
                H = backH - adjclineD + footT
            ElseIf i = 3 Then
                If ifkey = True And ifadjustkeypress = False Then
                    D = backH - adjcpointD + footT + keyD
                Else
                    D = backH - adjcpointD + footT
                End If
                H = backH - adjcpointD + footT
            End If

            ' ad_stem is the horizontal spread distance used for the vertical load, and it also
            ' sets the cutoff for how far past the heel a footing can sit. For example, H = 9
            ' gives ad_stem = 6.
            ad_stem = 2 / 3 * H
            If i = 1 Then
                ' disp_y captures the page position just after the heading so that
                ' Output.adjacent_disp can draw there once the loads are known. The gap that
                ' follows is 15 when the footing sits at least ad_stem past the heel end and 30
                ' otherwise.
                Call Output.Addpage(doc, page, gfx)
                Call Output.bold(doc, page, gfx, "ADJACENT STRIP FOOTING PRESSURE")
                disp_y = dispYLOC
                If adjcstriploc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 15)
                Else
                    Call Output.NewLine(doc, page, gfx, 30)
                End If

                Call Output.reg(doc, page, gfx, "For a Strip Surcharge:")
                Call Output.NewLine(doc, page, gfx)
                ' The printed equation mirrors the strip pressure computed in the depth loop, with
                ' adjcstriploc and adjcstripW substituted; z is left symbolic.
                Call Output.symbsubreg(doc, page, gfx, "s", "z")
                Call Output.reg(doc, page, gfx, "= [2q/")
                Call Output.symb(doc, page, gfx, "p")
                Call Output.reg(doc, page, gfx, "][")
                Call Output.symb(doc, page, gfx, "b")
                Call Output.reg(doc, page, gfx, "' - sin(")
                Call Output.symb(doc, page, gfx, "b")
                Call Output.reg(doc, page, gfx, "')cos(2")
                Call Output.symb(doc, page, gfx, "a")
                Call Output.reg(doc, page, gfx, "')]")
                Call Output.NewLine(doc, page, gfx, 2)
                Call Output.reg(doc, page, gfx, "where:")
                Call Output.NewLine(doc, page, gfx)
                Call Output.reg(doc, page, gfx, "q = " & adjcstripmag & " psf")
                Call Output.NewLine(doc, page, gfx)
                Call Output.symb(doc, page, gfx, "a")
                Call Output.regsupreg(doc, page, gfx, "' = tan", "-1")
                Call Output.reg(doc, page, gfx, "[(a' + 0.5b')/z]")
                Call Output.regsupreg(doc, page, gfx, " = tan", "-1")
                Call Output.reg(doc, page, gfx, "[(" & adjcstriploc & " + 0.5(" & adjcstripW & "))/z]")
                Call Output.NewLine(doc, page, gfx)
                Call Output.symb(doc, page, gfx, "b")
                Call Output.regsupreg(doc, page, gfx, "' = tan", "-1")
                Call Output.regsupreg(doc, page, gfx, "[(a' + b')/z] - tan", "-1")
                Call Output.reg(doc, page, gfx, "[a'/z]")
                Call Output.regsupreg(doc, page, gfx, " = tan", "-1")
                Call Output.regsupreg(doc, page, gfx, "[(" & adjcstriploc & " + " & adjcstripW & ")/z] - tan", "-1")
                Call Output.reg(doc, page, gfx, "[" & adjcstriploc & "/z]")

                If adjcstriploc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 2)
                    Call Output.reg(doc, page, gfx, "Adjacent footing is too far from the wall to produce a vertical force component.")
                End If
            End If

            If i = 2 Then
                Call Output.Addpage(doc, page, gfx)
                Call Output.bold(doc, page, gfx, "ADJACENT LINEAR FOOTING PRESSURE")
                disp_y = dispYLOC
                If adjclineloc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 15)
                Else
                    Call Output.NewLine(doc, page, gfx, 30)
                End If

                Call Output.reg(doc, page, gfx, "For a Linear Surcharge:")
                Call Output.NewLine(doc, page, gfx)

                ' This test matches the branch in the depth loop (adjclineloc <= 0.4 * H) whenever
                ' H is positive, so the printed formula is the one that is evaluated.
                If adjclineloc / H <= 0.4 Then
                    Call Output.reg(doc, page, gfx, "for load distance to stem ")
                    Call Output.under(doc, page, gfx, "<")
                    Call Output.reg(doc, page, gfx, " 0.4H:")
                    Call Output.NewLine(doc, page, gfx)
                    Call Output.symbsubreg(doc, page, gfx, "s", "z")
                    Call Output.reg(doc, page, gfx, "= [0.203q/H][(z/H)/")
                    Call Output.regsupreg(doc, page, gfx, "(0.16 + (z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, ")", "2")
                    Call Output.reg(doc, page, gfx, "] = [0.203 (" & adjclinemag & ")/" & H & "][(z/" & H & ")/(0.16 + (z/" & H)
                    Call Output.regsupreg(doc, page, gfx, ")", "2")
                    Call Output.regsupreg(doc, page, gfx, ")", "2")
                    Call Output.reg(doc, page, gfx, "]")
                Else
                    Call Output.reg(doc, page, gfx, "for load distance to stem > 0.4H:")
                    Call Output.NewLine(doc, page, gfx)
                    Call Output.symbsubreg(doc, page, gfx, "s", "z")
                    Call Output.reg(doc, page, gfx, "= [4q/H")
                    Call Output.symb(doc, page, gfx, "p")
                    Call Output.regsupreg(doc, page, gfx, "][(b'/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "(z/H)]/[(b'/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "+ (z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "]", "2")
                    Call Output.reg(doc, page, gfx, "= [4 (" & adjclinemag & ")/" & H)
                    Call Output.symb(doc, page, gfx, "p")
                    Call Output.regsupreg(doc, page, gfx, "][(" & adjclineloc & "/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "(z/" & H & ")]/[(" & adjclineloc & "/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "+ (z/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "]", "2")
                End If

                If adjclineloc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 2)
                    Call Output.reg(doc, page, gfx, "Adjacent footing is too far from the wall to produce a vertical force component.")
                End If
            End If

            If i = 3 Then
                Call Output.Addpage(doc, page, gfx)
                Call Output.bold(doc, page, gfx, "ADJACENT POINT (SINGLE) FOOTING PRESSURE")
                disp_y = dispYLOC
                If adjcpointloc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 15)
                Else
                    Call Output.NewLine(doc, page, gfx, 30)
                End If

                Call Output.reg(doc, page, gfx, "For a Point (Single) Surcharge:")
                Call Output.NewLine(doc, page, gfx)
                ' Like the line load, the printed branch matches the one evaluated for
                ' adjcpointloc against 0.4 * H.
                If adjcpointloc / H <= 0.4 Then
                    Call Output.reg(doc, page, gfx, "for load distance to stem ")
                    Call Output.under(doc, page, gfx, "<")
                    Call Output.reg(doc, page, gfx, " 0.4H:")
                    Call Output.NewLine(doc, page, gfx)
                    Call Output.symbsubreg(doc, page, gfx, "s", "z")
                    Call Output.regsupreg(doc, page, gfx, "= [0.28Q/H", "2")
                    Call Output.regsupreg(doc, page, gfx, "][(z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "/(0.16 + (z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "] = [0.28 (" & adjcpointmag & ")/" & H, "2")
                    Call Output.regsupreg(doc, page, gfx, "][(z/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "/(0.16 + (z/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, ")", "2")
                    Call Output.reg(doc, page, gfx, "]")
                Else
                    Call Output.reg(doc, page, gfx, "for load distance to stem > 0.4H:")
                    Call Output.NewLine(doc, page, gfx)
                    Call Output.symbsubreg(doc, page, gfx, "s", "z")
                    Call Output.regsupreg(doc, page, gfx, "= [177Q/H", "2")
                    Call Output.regsupreg(doc, page, gfx, "][(b'/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "(z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "]/[(b'/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "+ (z/H)", "2")
                    Call Output.regsupreg(doc, page, gfx, "]", "2")
                    Call Output.regsupreg(doc, page, gfx, "= [177 (" & adjcpointmag & ")/" & H, "2")
                    Call Output.regsupreg(doc, page, gfx, "][(" & adjcpointloc & "/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "(z/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "]/[(" & adjcpointloc & "/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "+ (z/" & H & ")", "2")
                    Call Output.regsupreg(doc, page, gfx, "]", "2")
                End If

                If adjcpointloc - stemTheel - heelW >= ad_stem Then
                    Call Output.NewLine(doc, page, gfx, 2)
                    Call Output.reg(doc, page, gfx, "Adjacent footing is too far from the wall to produce a vertical force component.")
                End If
            End If

            'Calculate P_h (pressure and resultant and moments) & P_v (resultant and moments)
            '***** FOOTING PRESSURE *****
            X = 0
            ' The depth D is cut into 100 equal steps; for example, D = 10.5 gives steps of 0.105.
            Increment = D / 100 'increments of Y (footing pressure monograph).
            last_pressure = 0
            ' M_top and the counters are reset for each footing type, so one type's moments never
            ' mix into another's.
            M_top = 0
            ' The two counters pick the sample points for display. last_calc_load_loc always
            ' equals j when it is tested, so a sample is stored at j = 5, 10, ..., 100, which
            ' gives 20 rows numbered 1 to 20.
            last_calc_load_loc = 1
            last_calc_fordisp = 1
            ' X is the depth at the bottom of each step and starts one step below the top, so the
            ' Atan(…/X) terms never divide by zero. last_pressure starts at 0, so the first
            ' trapezoid takes zero pressure at the top.
            For j = 1 To 100
                X = X + Increment
                If i = 1 Then 'strip surcharge
                    ' a is the angle to the strip's centre and b is the angle the strip subtends,
                    ' both in radians from Math.Atan. The peak is tracked over sampled depths
                    ' only.
                    a = Math.Atan((adjcstriploc + adjcstripW / 2) / X)
                    b = Math.Atan((adjcstriploc + adjcstripW) / X) - Math.Atan(adjcstriploc / X)
                    pressure = 2 * adjcstripmag * (b - Math.Sin(b) * Math.Cos(2 * a)) / Math.PI
                    If pressure > adjcstrip_sigma_max Then
                        adjcstrip_sigma_max = pressure
                    End If
                ElseIf i = 2 Then 'line surcharge
                    If adjclineloc <= 0.4 * H Then
                        ' With m = adjclineloc / H and n = X / H, the close-load branch uses only
                        ' n and the far branch uses both; the point-load formulas below have the
                        ' same structure with squared terms and H ^ 2.
                        pressure = 0.203 * adjclinemag / H * ((X / H) / (0.16 + (X / H) ^ 2) ^ 2)
                    Else
                        pressure = 4 * adjclinemag / H / Math.PI * ((adjclineloc / H) ^ 2 * (X / H)) / ((adjclineloc / H) ^ 2 + (X / H) ^ 2) ^ 2
                    End If
                    If pressure > adjcline_sigma_max Then
                        adjcline_sigma_max = pressure
                    End If
                ElseIf i = 3 Then 'point surcharge
                    If adjcpointloc <= 0.4 * H Then
                        pressure = 0.28 * adjcpointmag / H ^ 2 * ((X / H) ^ 2 / (0.16 + (X / H) ^ 2) ^ 2)
                    Else
                        pressure = 177 * adjcpointmag / H ^ 2 * ((adjcpointloc / H) ^ 2 * (X / H) ^ 2) / ((adjcpointloc / H) ^ 2 + (X / H) ^ 2) ^ 2
                    End If
                    If pressure > adjcpoint_sigma_max Then
                        adjcpoint_sigma_max = pressure
                    End If
                End If

                'Now that the pressure is determined.  Add pressures together for a resulting force (trapezoid method).
                a_t = Increment * (pressure + last_pressure) / 2
                ' a_t is the trapezoid force over one step, and b_t is its moment about the top,
                ' taken at the step's mid-depth. For example, with a step of 0.1, pressures of 50
                ' and 70, and X = 1.0, a_t = 6 and b_t = 6 × 0.95 = 5.7.
                b_t = a_t * (X - Increment / 2)
                If i = 1 Then
                    F_adjcstrip_H = F_adjcstrip_H + a_t
                ElseIf i = 2 Then
                    F_adjcline_H = F_adjcline_H + a_t
                ElseIf i = 3 Then
                    F_adjcpoint_H = F_adjcpoint_H + a_t
                End If
                ' M_top accumulates the moments of every step of the current type, and it is
                ' divided by that type's force after the loop.
                M_top = M_top + b_t
                last_pressure = pressure

                ' Column 1 holds the depth and column 2 the pressure at that depth, for use in
                ' display.
                If last_calc_load_loc = last_calc_fordisp * 5 Then
                    'load force for displaying
                    If i = 1 Then
                        adjcstripfordisp(last_calc_fordisp, 1) = X
                        adjcstripfordisp(last_calc_fordisp, 2) = pressure
                    ElseIf i = 2 Then
                        adjclinefordisp(last_calc_fordisp, 1) = X
                        adjclinefordisp(last_calc_fordisp, 2) = pressure
                    ElseIf i = 3 Then
                        adjcpointfordisp(last_calc_fordisp, 1) = X
                        adjcpointfordisp(last_calc_fordisp, 2) = pressure
                    End If
                    last_calc_fordisp = last_calc_fordisp + 1
                End If

                last_calc_load_loc = last_calc_load_loc + 1
            Next

            'Vertical Calcs
            If i = 1 Then
                ' M_top / F is the depth of the resultant measured down from the top, and
                ' subtracting it from H turns it into a height. For example, uniform pressure over
                ' H = 9 has its resultant at depth 4.5, so dF = 4.5.
                dF_adjcstrip_H = H - (M_top / F_adjcstrip_H)

                ' A footing at least ad_stem past the heel end adds no vertical force, but its
                ' pressure diagram is still drawn.
                If adjcstriploc - stemTheel - heelW >= ad_stem Then
                    F_adjcstrip_V = 0
                    dF_adjcstrip_V = 0
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 1)
                Else
                    ' The load q·W is taken as spread uniformly over W + 2·ad_stem, from
                    ' adjcstriploc − ad_stem to adjcstriploc + W + ad_stem. a, b and c are the
                    ' parts of the left spread, the strip itself and the right spread that lie
                    ' over 0 to stemTheel + heelW, with a clipped at 0.
                    If adjcstriploc >= ad_stem Then
                        a = ad_stem - Math.Max(0, adjcstriploc - stemTheel - heelW)
                    Else
                        a = adjcstriploc - Math.Max(0, adjcstriploc - stemTheel - heelW)
                    End If
                    ' b is the overlap of the strip itself with the heel: all of W if the strip
                    ' ends before the heel end, the part up to the heel end if only its near edge
                    ' is inside, and 0 otherwise.
                    If adjcstriploc + adjcstripW <= stemTheel + heelW Then
                        b = adjcstripW
                    ElseIf adjcstriploc <= stemTheel + heelW Then
                        b = stemTheel + heelW - adjcstriploc
                    ElseIf adjcstriploc > stemTheel + heelW Then
                        b = 0
                    End If
                    ' c is the overlap of the right spread with the heel, capped at ad_stem; it is
                    ' 0 once the strip reaches past the heel end.
                    If stemTheel + heelW - adjcstriploc - adjcstripW > 0 Then
                        If stemTheel + heelW - (adjcstriploc + adjcstripW) >= ad_stem Then
                            c = ad_stem
                        Else
                            c = stemTheel + heelW - (adjcstriploc + adjcstripW)
                        End If
                    Else
                        c = 0
                    End If

                    ' For example, with heel end 5, loc 2, W 2 and ad_stem 6, a = 2, b = 2 and c =
                    ' 1. That gives F = −q·2·5/14, and the sign is negative for a downward force.
                    F_adjcstrip_V = -adjcstripmag * adjcstripW * ((a + b + c) / (adjcstripW + 2 * ad_stem)) 'Force
                    ' The overlap is one continuous run ending at the heel end, or ad_stem past
                    ' the strip's far edge if that comes first, so its centre is that end minus
                    ' half the overlap, measured from the toe edge. In the example above the arm
                    ' is the full base width minus 2.5.
                    dF_adjcstrip_V = toeW + stemTtoe + stemT + stemTheel + heelW - (a + b + c) / 2 - Math.Max(0, (stemTheel + heelW - (adjcstriploc + adjcstripW)) - ad_stem) 'Moment arm
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 1)
                End If
            ElseIf i = 2 Then
                ' The line footing has no width, so its load P spreads over 2·ad_stem centred on
                ' adjclineloc, and a and c are the parts of that span over the heel.
                dF_adjcline_H = H - (M_top / F_adjcline_H)

                If adjclineloc - stemTheel - heelW >= ad_stem Then
                    F_adjcline_V = 0
                    dF_adjcline_V = 0
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 2)
                Else
                    If adjclineloc >= ad_stem Then
                        a = ad_stem - Math.Max(0, adjclineloc - stemTheel - heelW)
                    Else
                        a = adjclineloc - Math.Max(0, adjclineloc - stemTheel - heelW)
                    End If
                    If adjclineloc <= stemTheel + heelW Then
                        b = 0
                    ElseIf adjclineloc <= stemTheel + heelW Then
                        b = stemTheel + heelW - adjclineloc
                    ElseIf adjclineloc > stemTheel + heelW Then
                        b = 0
                    End If
                    If stemTheel + heelW - adjclineloc > 0 Then
                        If stemTheel + heelW - adjclineloc >= ad_stem Then
                            c = ad_stem
                        Else
                            c = stemTheel + heelW - adjclineloc
                        End If
                    Else
                        c = 0
                    End If

                    F_adjcline_V = -adjclinemag * ((a + c) / (2 * ad_stem)) 'Force
                    ' The arm is worked out as for the strip, with the far edge at adjclineloc
                    ' itself.
                    dF_adjcline_V = toeW + stemTtoe + stemT + stemTheel + heelW - (a + b + c) / 2 - Math.Max(0, (stemTheel + heelW - adjclineloc) - ad_stem) 'Moment arm
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 2)
                End If
            ElseIf i = 3 Then
                ' The point footing uses the same spreading and arm rules as the line footing,
                ' with adjcpointmag as the load.
                dF_adjcpoint_H = H - (M_top / F_adjcpoint_H)

                If adjcpointloc - stemTheel - heelW >= ad_stem Then
                    F_adjcpoint_V = 0
                    dF_adjcpoint_V = 0
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 3)
                Else
                    If adjcpointloc >= ad_stem Then
                        a = ad_stem - Math.Max(0, adjcpointloc - stemTheel - heelW)
                    Else
                        a = adjcpointloc - Math.Max(0, adjcpointloc - stemTheel - heelW)
                    End If
                    If adjcpointloc <= stemTheel + heelW Then
                        b = 0
                    ElseIf adjcpointloc <= stemTheel + heelW Then
                        b = stemTheel + heelW - adjcpointloc
                    ElseIf adjcpointloc > stemTheel + heelW Then
                        b = 0
                    End If
                    If stemTheel + heelW - adjcpointloc > 0 Then
                        If stemTheel + heelW - adjcpointloc >= ad_stem Then
                            c = ad_stem
                        Else
                            c = stemTheel + heelW - adjcpointloc
                        End If
                    Else
                        c = 0
                    End If

                    F_adjcpoint_V = -adjcpointmag * ((a + c) / (2 * ad_stem)) 'Force
                    ' As for the line load, the overlap ends at the heel end or ad_stem past
                    ' adjcpointloc, whichever comes first.
                    dF_adjcpoint_V = toeW + stemTtoe + stemT + stemTheel + heelW - (a + b + c) / 2 - Math.Max(0, (stemTheel + heelW - adjcpointloc) - ad_stem) 'Moment arm
                    Call Output.adjacent_disp(doc, page, gfx, disp_y, 3)
                End If
            End If
NextLoop:
        Next
        ' The combined resultant height is the force-weighted mean of each type's height; disabled
        ' types add nothing because their forces were cleared. The division is skipped when the
        ' total is zero.
        F_adjacent_H = F_adjcstrip_H + F_adjcline_H + F_adjcpoint_H
        If F_adjacent_H <> 0 Then
            dF_adjacent_H = (dF_adjcstrip_H * F_adjcstrip_H + dF_adjcline_H * F_adjcline_H + dF_adjcpoint_H * F_adjcpoint_H) / F_adjacent_H
        End If


        ' The forces are negative, but the weighting still works because the signs cancel. For
        ' example, −100 at 8 and −50 at 6 give (−800 − 300)/(−150) ≈ 7.33.
        F_adjacent_V = F_adjcstrip_V + F_adjcline_V + F_adjcpoint_V
        If F_adjacent_V <> 0 Then
            dF_adjacent_V = (dF_adjcstrip_V * F_adjcstrip_V + dF_adjcline_V * F_adjcline_V + dF_adjcpoint_V * F_adjcpoint_V) / F_adjacent_V
        End If

        '***** STEM ADJACENT DEAD LOAD *****
        last_stem_pressure = 0
        ' Pressures from every enabled type are summed at each of the 50 stem nodes z_stem(1..50).
        ' Node 0 has zero shear and moment.
        stem_pressure = 0
        adjacent_V(0) = 0
        adjacent_M(0) = 0
        For i = 1 To 50
            ' stemH_look_up is z_stem(i) offset by stemH − backH + the footing depth, and only
            ' nodes past that level take pressure from this footing. The strip term is assigned
            ' rather than added, which works because stem_pressure is cleared at the end of each
            ' node.
            If ifadjcstrip = True And z_stem(i) > stemH - backH + adjcstripD Then
                stemH_look_up = z_stem(i) - stemH + backH - adjcstripD

                'will go through this if there will be an adjacent line load
                a = Math.Atan((adjcstriploc + adjcstripW / 2) / stemH_look_up)
                b = Math.Atan((adjcstriploc + adjcstripW) / stemH_look_up) - Math.Atan(adjcstriploc / stemH_look_up)
                stem_pressure = 2 * adjcstripmag * (b - Math.Sin(b) * Math.Cos(2 * a)) / Math.PI
            End If

            ' On the stem, the line and point formulas are scaled by backH minus the footing depth
            ' instead of the H used in the footing section, so footT is not included here.
            If ifadjcline = True And z_stem(i) > stemH - backH + adjclineD Then
                stemH_look_up = z_stem(i) - stemH + backH - adjclineD
                If adjclineloc <= 0.4 * (backH - adjclineD) Then
                    stem_pressure = stem_pressure + 0.203 * adjclinemag / (backH - adjclineD) * ((stemH_look_up / (backH - adjclineD)) / (0.16 + (stemH_look_up / (backH - adjclineD)) ^ 2) ^ 2)
                Else
                    stem_pressure = stem_pressure + 4 * adjclinemag / (backH - adjclineD) / Math.PI * ((adjclineloc / (backH - adjclineD)) ^ 2 * (stemH_look_up / (backH - adjclineD))) / ((adjclineloc / (backH - adjclineD)) ^ 2 + (stemH_look_up / (backH - adjclineD)) ^ 2) ^ 2
                End If
            End If

            If ifadjcpoint = True And z_stem(i) > stemH - backH + adjcpointD Then
                stemH_look_up = z_stem(i) - stemH + backH - adjcpointD
                If adjcpointloc <= 0.4 * (backH - adjcpointD) Then
                    stem_pressure = stem_pressure + 0.28 * adjcpointmag / (backH - adjcpointD) ^ 2 * ((stemH_look_up / (backH - adjcpointD)) ^ 2 / (0.16 + (stemH_look_up / (backH - adjcpointD)) ^ 2) ^ 2)
                Else
                    stem_pressure = stem_pressure + 177 * adjcpointmag / (backH - adjcpointD) ^ 2 * ((adjcpointloc / (backH - adjcpointD)) ^ 2 * (stemH_look_up / (backH - adjcpointD)) ^ 2) / ((adjcpointloc / (backH - adjcpointD)) ^ 2 + (stemH_look_up / (backH - adjcpointD)) ^ 2) ^ 2
                End If
            End If

            ' Each stem slice force is the trapezoid of the pressure at the previous node (held in
            ' last_stem_pressure) and at this node, times the slice height stemH/50. For example,
            ' stemH = 10 gives 0.2 ft slices.
            slice_force(i) = (stemH / 50) * (stem_pressure + last_stem_pressure) / 2
            ' adjacent_V(i) is the running sum of slice forces down to node i. adjacent_M(i) takes
            ' each slice's force at its mid-height, (i − j + 0.5) slices above node i. For
            ' example, with 0.2 ft slices at i = 2, slice 1 has an arm of 0.3 and slice 2 an arm
            ' of 0.1.
            For j = 1 To i
                adjacent_V(i) += slice_force(j)
                adjacent_M(i) += (slice_force(j) * ((i - j) + 1 / 2)) * (stemH / 50)
            Next j
            ' The pressure at this node becomes the upper ordinate of the next slice's trapezoid.
            last_stem_pressure = stem_pressure
            stem_pressure = 0
        Next i

        ' Call iterations in restrained controlling decision variables.
        If ifrestd = True Then
            ' The pressure build-up is repeated on the rows of two_in_incrmnt, whose column 0
            ' gives each row's position along the stem.
            last_stem_pressure = 0
            stem_pressure = 0
            ' There are six rows per foot of stem, rounded up. For example, stemH = 10.1 gives
            ' Ceiling(60.6) = 61 rows, numbered 0 to 60.
            For l = 0 To Math.Ceiling(stemH * 6) - 1
                If ifadjcstrip = True And two_in_incrmnt(l, 0) > stemH - backH + adjcstripD Then
                    stemH_look_up = two_in_incrmnt(l, 0) - stemH + backH - adjcstripD

                    'will go through this if there will be an adjacent line load
                    a = Math.Atan((adjcstriploc + adjcstripW / 2) / stemH_look_up)
                    b = Math.Atan((adjcstriploc + adjcstripW) / stemH_look_up) - Math.Atan(adjcstriploc / stemH_look_up)
                    stem_pressure = 2 * adjcstripmag * (b - Math.Sin(b) * Math.Cos(2 * a)) / Math.PI
                End If

                If ifadjcline = True And two_in_incrmnt(l, 0) > stemH - backH + adjclineD Then
                    stemH_look_up = two_in_incrmnt(l, 0) - stemH + backH - adjclineD
                    If adjclineloc <= 0.4 * (backH - adjclineD) Then
                        stem_pressure = stem_pressure + 0.203 * adjclinemag / (backH - adjclineD) * ((stemH_look_up / (backH - adjclineD)) / (0.16 + (stemH_look_up / (backH - adjclineD)) ^ 2) ^ 2)
                    Else
                        stem_pressure = stem_pressure + 4 * adjclinemag / (backH - adjclineD) / Math.PI * ((adjclineloc / (backH - adjclineD)) ^ 2 * (stemH_look_up / (backH - adjclineD))) / ((adjclineloc / (backH - adjclineD)) ^ 2 + (stemH_look_up / (backH - adjclineD)) ^ 2) ^ 2
                    End If
                End If

                If ifadjcpoint = True And two_in_incrmnt(l, 0) > stemH - backH + adjcpointD Then
                    stemH_look_up = two_in_incrmnt(l, 0) - stemH + backH - adjcpointD
                    If adjcpointloc <= 0.4 * (backH - adjcpointD) Then
                        stem_pressure = stem_pressure + 0.28 * adjcpointmag / (backH - adjcpointD) ^ 2 * ((stemH_look_up / (backH - adjcpointD)) ^ 2 / (0.16 + (stemH_look_up / (backH - adjcpointD)) ^ 2) ^ 2)
                    Else
                        stem_pressure = stem_pressure + 177 * adjcpointmag / (backH - adjcpointD) ^ 2 * ((adjcpointloc / (backH - adjcpointD)) ^ 2 * (stemH_look_up / (backH - adjcpointD)) ^ 2) / ((adjcpointloc / (backH - adjcpointD)) ^ 2 + (stemH_look_up / (backH - adjcpointD)) ^ 2) ^ 2
                    End If
                End If

                ' Column 1 receives the segment force: 0.1667 ft times the mean of this row's
                ' pressure and the previous row's pressure, with zero taken above row 0.
                two_in_incrmnt(l, 1) = 0.1667 * (stem_pressure + last_stem_pressure) / 2
                last_stem_pressure = stem_pressure
                stem_pressure = 0
            Next l
            ' This call comes only after every row's column 1 has been filled.
            Call stiffness_method.FEM_calc("adjacent")
        End If
    End Sub

End Module
