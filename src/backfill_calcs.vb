' Works out the lateral backfill pressure on the wall for the EFP, At-Rest, Rankine or Coulomb
' method chosen by analysis, and writes the worked equations onto a PDF page through Output.
' backfill reads shared soil, wall and water-table values and splits the loaded height into zones.
' It builds the pressure diagram from triangles and rectangles and stores the resultant's
' components and lever arm in shared variables. It then draws the diagram and fills backfill_V and
' backfill_M at 51 stem stations. When ifrestd is set it also fills two_in_incrmnt before calling
' FEM_calc. Rankine with nonzero cohesion follows its own path, in which a top zone carries no
' pressure.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Module backfill_calcs
    Dim doc As New PdfDocument
    ''' <summary>
    ''' doc is passed on to every Output call together with the shared page and gfx. Nothing is
    ''' returned: results go to F_backfill_H and F_backfill_V (resultant components), dF_backfill_H
    ''' (its arm), dF_backfill_V, the backfill_V and backfill_M arrays and, when ifrestd is set,
    ''' two_in_incrmnt.
    ''' </summary>
    Public Sub backfill(ByRef doc As Object)
        ' Locals start at zero. The no-water earth-pressure paths never assign T_triaW or ta, so
        ' when the resultant sums add them further down they count as 0 and drop out.
        Dim h_act, h_w, h_dry, dirs, y, soil_stairs, Tsq_eq, F_dry_shift, h_foot, di, EFPgamma_eff, T_triaW, ta As Single
        Dim angle2, area, tp As Single
        Dim alpha_rad As Single
        Dim block As Boolean = False

        ' alpha_rad is read only in the stem loop, and only for Coulomb and Rankine, to take the
        ' horizontal part of the pressure. Non-Rankine modes use 90 - thetasoil + delta, e.g.
        ' thetasoil 90 and delta 20 give 20° and a factor cos 20° ≈ 0.94.
        If analysis <> "Rankine" Then
            alpha_rad = (90 - thetasoil + delta) * Math.PI / 180
        Else
            alpha_rad = alpha * Math.PI / 180
        End If

        ' block selects the cohesive Rankine path. Every other mode, and Rankine with c = 0, uses
        ' the plain profile, so in the non-block branches below every Rankine 2c√Ka term is zero.
        If analysis = "Rankine" And c <> 0 Then
            block = True
        End If

        Output.Addpage(doc, page, gfx)
        Output.bold(doc, page, gfx, "BACKFILL PRESSURE")

        ' y keeps dispYLOC as read right after the heading and is passed unchanged to
        ' backfill_disp or backfill_disp2 at the end, after many text lines have been written.
        y = dispYLOC
        Output.NewLine(doc, page, gfx, 15)
        Output.reg(doc, page, gfx, "Analysis Method: ")
        ' Called before the first read of k_active or effk_active further down; every mode uses
        ' and prints the K values present after this call.
        k_values()

        ' Extra backfill height over a horizontal run made of the stem batter, backH·tan(90° −
        ' thetastem), plus heelW, rising at tan(alpha). With backH 10 ft, thetastem 90° (no
        ' batter), heelW 4 ft and alpha 10°, the shift is 4·0.176 ≈ 0.71 ft.
        F_dry_shift = (backH * Math.Tan(Math.PI / 2 - thetastem * Math.PI / 180) + heelW) * Math.Tan(alpha * Math.PI / 180) 'shift
        ' h_foot is the loaded height below the stem. It joins h_w when there is water and h_dry
        ' otherwise, so a key deepens the diagram; the same condition later takes keyD off each
        ' arm.
        If ifkey = True And ifadjustkeypress = False Then 'include the key for equiv.  fluid press. calculations - include key depth and is below water table
            h_foot = footT + keyD
        Else
            h_foot = footT
        End If

        ' Non-cohesive zones: h_dry is the height above the water table, including the slope
        ' shift, and h_w is the submerged height down through h_foot. Without water the whole
        ' height is dry. di is the submerged unit weight saturgamma − watergamma, and h_act stays
        ' 0.
        If block = False Then
            If ifwater = True Then
                h_dry = backH - waterD + F_dry_shift
                h_w = waterD + h_foot
                di = saturgamma - watergamma
            Else
                h_dry = backH + F_dry_shift + h_foot
                h_w = 0
            End If
            h_act = 0
        Else
            If ifwater = True Then
                di = saturgamma - watergamma
                ' Tests whether the active pressure at the water table already exceeds 2c√Ka, i.e.
                ' whether the unloaded zone ends above the water. Example: Ka 0.33, γ 120 and c
                ' 100 give a zone of about 2.9 ft. With 6 ft of dry height, h_w ≈ 3.1 ft and h_act
                ' is the whole submerged height.
                If k_active * gamma * (backH - waterD + F_dry_shift) >= 2 * c * k_active ^ 0.5 Then
                    h_dry = 2 * c / gamma / k_active ^ 0.5
                    h_w = backH - waterD + F_dry_shift - h_dry
                    h_act = waterD + h_foot
                Else
                    h_dry = backH - waterD + F_dry_shift
                    h_w = Math.Min(waterD + h_foot, 2 * c / di / effk_active ^ 0.5)
                    h_act = waterD + h_foot - h_w
                End If
            Else
                ' Without water the zone is capped at the whole height; if it reaches it, h_w is 0
                ' and nothing is loaded.
                h_dry = Math.Min(backH + F_dry_shift + h_foot, 2 * c / gamma / k_active ^ 0.5)
                h_w = backH + F_dry_shift + h_foot - h_dry
                h_act = 0
            End If

        End If

        ' Sum of the toe, stem and heel widths across the base; set the same way in every mode.
        dF_backfill_V = toeW + stemTtoe + stemT + stemTheel + heelW 'in triangle profile
        ' EFP skips K values: pressure grows at EFPgamma per foot of depth, angle2 stays 0 and
        ' F_backfill_V is 0, so the resultant is horizontal.
        If analysis = "EFP" Then
            Output.reg(doc, page, gfx, "Equivalent Fluid Pressure (EFP)")
            angle2 = 0
            If ifwater = True Then

                'compute above water press
                Tsq_eq = h_dry * EFPgamma

                Output.NewLine(doc, page, gfx)
                Output.under(doc, page, gfx, "Above water table:")
                Output.NewLine(doc, page, gfx)
                Output.symbsubreg(doc, page, gfx, "s", "1")
                Output.reg(doc, page, gfx, "= H ")
                Output.symbsubreg(doc, page, gfx, "=  g", "EFP")
                Output.reg(doc, page, gfx, " = (" & Format(h_dry, "##.00") & " ft) (" & EFPgamma & " psf/ft) = " & Format(Tsq_eq, "##.0") & " psf")

                area = Tsq_eq * h_dry / 2
                ' Below the water, the fluid rate is scaled by the ratio of submerged to moist
                ' unit weight. For example, EFPgamma 40 with di 57.6 and gamma 120 gives 19.2
                ' psf/ft. The stem and load-profile loops also read this value.
                EFPgamma_eff = EFPgamma * di / gamma
                dirs = h_w * EFPgamma_eff

                'compute below water press
                Output.NewLine(doc, page, gfx, 2)
                Output.under(doc, page, gfx, "Below water table:")
                Output.NewLine(doc, page, gfx)
                Output.symbsubreg(doc, page, gfx, "g", "eff")
                Output.symbsubreg(doc, page, gfx, "= g", "sat")
                Output.reg(doc, page, gfx, "- ")
                Output.symbsubreg(doc, page, gfx, "g", "w")
                Output.reg(doc, page, gfx, " = " & saturgamma & " - " & watergamma & " = " & Format$(di, "##.0") & " psf/ft")
                Output.NewLine(doc, page, gfx)
                Output.symbsubreg(doc, page, gfx, "g", "EFP,eff")
                Output.symbsubreg(doc, page, gfx, "= g", "EFP")
                Output.symbsubreg(doc, page, gfx, "(g", "eff")
                Output.reg(doc, page, gfx, "/ ")
                Output.symb(doc, page, gfx, "g")
                Output.reg(doc, page, gfx, ") = " & EFPgamma & " (" & Format$(di, "##.0") & " / " & gamma & ") = " & Format$(EFPgamma_eff, "##.0") & " psf/ft")
                Output.NewLine(doc, page, gfx)
                Output.symbsubreg(doc, page, gfx, "s", "2")
                Output.reg(doc, page, gfx, "= H ")
                Output.symbsubreg(doc, page, gfx, "g", "EFP,eff")
                Output.reg(doc, page, gfx, " = (" & Format$(h_w, "##.00") & " ft) (" & Format$(EFPgamma_eff, "##.0") & " psf/ft) = " & Format$(dirs, "##.0") & " psf")

                ' Below the water the diagram is a rectangle carrying the water-table pressure
                ' Tsq_eq through h_w plus a submerged triangle of peak dirs.
                T_triaW = dirs * h_w / 2
                ta = Tsq_eq * h_w  'above water res. (rectangle)

                F_backfill_H = area + T_triaW + ta
                ' Height of the resultant above the bottom of the loaded height. Each piece's
                ' moment about the top is summed: the triangle at 2h_dry/3, the rectangle at h_dry
                ' + h_w/2 and the lower triangle at h_dry + 2h_w/3. That sum is divided by the
                ' total force and subtracted from the full height. With h_dry 6, h_w 4, EFPgamma
                ' 40 and rate 19.2, the forces are 720, 960 and 153.6 and the moments total
                ' 11891.2. The depth is 6.49 ft and the arm ≈ 3.51 ft.
                dF_backfill_H = h_dry + h_w - (area * 2 * h_dry / 3 + ta * (h_dry + h_w / 2) + T_triaW * (h_dry + 2 * h_w / 3)) / (area + T_triaW + ta)
                If ifkey = True And ifadjustkeypress = False Then
                    ' keyD was added into h_foot under the same condition, so removing it here
                    ' measures the arm from keyD above the bottom of the loaded height.
                    dF_backfill_H = dF_backfill_H - keyD
                End If
                F_backfill_V = 0
            Else 'no water
                Tsq_eq = h_dry * EFPgamma
                Output.NewLine(doc, page, gfx)
                Output.symbsubreg(doc, page, gfx, "s", "1")
                Output.reg(doc, page, gfx, "= H ")
                Output.symbsubreg(doc, page, gfx, "g", "EFP")
                Output.reg(doc, page, gfx, " = (" & Format(h_dry, "##.00") & " ft) (" & EFPgamma & " psf/ft) = " & Format(Tsq_eq, "##.0") & " psf")
                area = Tsq_eq * h_dry / 2
                F_backfill_H = area
                ' A single triangle starting at zero, so its resultant sits a third of the height
                ' up.
                dF_backfill_H = h_dry / 3
                If ifkey = True And ifadjustkeypress = False Then
                    dF_backfill_H = dF_backfill_H - keyD
                End If
                F_backfill_V = 0
            End If

        Else
            ' At-Rest reuses k_active as the printed Ko; only the labels differ from the active
            ' theories.
            If analysis = "At-Rest" Then
                Output.reg(doc, page, gfx, " At-Rest Earth Pressure Theory")
                Output.NewLine(doc, page, gfx, 2)
                Output.regsubreg(doc, page, gfx, "K", "o")
            Else
                Output.reg(doc, page, gfx, analysis & " Active Earth Pressure Theory")
                Output.NewLine(doc, page, gfx, 2)
                Output.regsubreg(doc, page, gfx, "K", "a")
            End If
            Output.shift_x(100)
            ' angle2 goes to the diagram call: alpha for Rankine, 90 − thetasoil + delta for
            ' Coulomb, and 0 for At-Rest.
            If analysis = "Rankine" Then
                angle2 = alpha
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= cos")
                Output.symb(doc, page, gfx, "(a)")
                Output.reg(doc, page, gfx, " [cos")
                Output.symb(doc, page, gfx, "(a)")
                Output.reg(doc, page, gfx, " - ")
                Output.rankine_sqrt(doc, page, gfx, "a", "f")
                Output.reg(doc, page, gfx, "] / [cos")
                Output.symb(doc, page, gfx, "(a)")
                Output.reg(doc, page, gfx, " + ")
                Output.rankine_sqrt(doc, page, gfx, "a", "f")
                Output.reg(doc, page, gfx, "]")
                Output.NewLine(doc, page, gfx)
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= cos(" & alpha & ") [cos(" & alpha & ")")
                Output.reg(doc, page, gfx, " - ")
                Output.rankine_sqrt(doc, page, gfx, alpha, phi)
                Output.reg(doc, page, gfx, "] / [cos(" & alpha & ") + ")
                Output.rankine_sqrt(doc, page, gfx, alpha, phi)
                Output.reg(doc, page, gfx, "]")
                Output.NewLine(doc, page, gfx)
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= " & Format$(k_active, "##0.00"))
            ElseIf analysis = "Coulomb" Then
                angle2 = (90 - thetasoil + delta)
                Output.shift_x(100)
                Output.regsupreg(doc, page, gfx, "= sin", "2")
                Output.symb(doc, page, gfx, "(q")
                Output.reg(doc, page, gfx, " + ")
                Output.symb(doc, page, gfx, "f )")
                Output.reg(doc, page, gfx, " /")
                Output.regsupreg(doc, page, gfx, "[sin", "2")
                Output.symb(doc, page, gfx, "(q)")
                Output.reg(doc, page, gfx, " sin")
                Output.symb(doc, page, gfx, "(q")
                Output.reg(doc, page, gfx, " - ")
                Output.symb(doc, page, gfx, "d)")
                Output.reg(doc, page, gfx, " [1 + ")
                Output.coulomb_sqrt(doc, page, gfx, "a", "f", "q", "d")
                Output.regsupreg(doc, page, gfx, "]", "2")
                Output.reg(doc, page, gfx, " ]")
                Output.NewLine(doc, page, gfx)
                Output.shift_x(100)
                Output.regsupreg(doc, page, gfx, "= sin", "2")
                Output.reg(doc, page, gfx, "(" & thetasoil & "+" & phi & ")")
                Output.regsupreg(doc, page, gfx, " / [sin", "2")
                Output.reg(doc, page, gfx, "(" & thetasoil & ") sin(" & thetasoil & "-" & delta & ")")
                Output.reg(doc, page, gfx, " [1 + ")
                Output.coulomb_sqrt(doc, page, gfx, alpha, phi, thetasoil, delta)
                Output.regsupreg(doc, page, gfx, "]", "2")
                Output.reg(doc, page, gfx, " ]")
                Output.NewLine(doc, page, gfx)
                Output.shift_x(100)
                Output.reg(doc, page, gfx, "= " & Format$(k_active, "##0.00"))
            ElseIf analysis = "At-Rest" Then
                Output.reg(doc, page, gfx, "= [1 - sin(")
                Output.symb(doc, page, gfx, "f")
                Output.reg(doc, page, gfx, ")] / [1 + sin(")
                Output.symb(doc, page, gfx, "a")
                Output.reg(doc, page, gfx, ")] = [1 - sin(" & phi & ")] / [1 + sin(" & alpha & ")] = " & Format$(k_active, "##0.00"))

            End If

            If ifwater = True Then

                If block = False Then
                    ' block is False here, so a Rankine case has c = 0 and the 2c√Ka subtraction
                    ' below changes nothing numerically, though it is still printed.
                    Tsq_eq = k_active * h_dry * gamma

                    'compute above water press
                    Output.NewLine(doc, page, gfx, 2)
                    Output.under(doc, page, gfx, "Above water table:")
                    Output.NewLine(doc, page, gfx)
                    Output.symbsubreg(doc, page, gfx, "s", "1")
                    If analysis = "At-Rest" Then
                        Output.reg(doc, page, gfx, "=")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "o")
                    Else
                        Output.reg(doc, page, gfx, "=")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "a")
                    End If
                    If analysis = "Rankine" Then
                        Tsq_eq = Tsq_eq - 2 * c * k_active ^ 0.5
                        Output.reg(doc, page, gfx, "- 2 c")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "a")
                    End If
                    Output.reg(doc, page, gfx, " = (" & gamma & " pcf)(" & Format$(h_dry, "##.00") & " ft) (" & Format(k_active, "##0.00") & ")")

                    If analysis = "Rankine" Then
                        Output.reg(doc, page, gfx, "- 2 (" & c & ")")
                        Output.reg_sqrt(doc, page, gfx, Format$(k_active, "##0.00"))
                    End If
                    Output.reg(doc, page, gfx, " = " & Format$(Tsq_eq, "##.0") & " psf")

                    area = Tsq_eq * h_dry / 2

                    'compute below water press
                    dirs = effk_active * h_w * di
                    Output.NewLine(doc, page, gfx, 2)
                    Output.under(doc, page, gfx, "Below water table:")
                    Output.NewLine(doc, page, gfx)
                    Output.symbsubreg(doc, page, gfx, "g = g", "eff")
                    Output.symbsubreg(doc, page, gfx, "= g", "sat")
                    Output.symbsubreg(doc, page, gfx, "- g", "w")
                    Output.reg(doc, page, gfx, " = " & saturgamma & " - " & watergamma & " = " & Format$(di, "##.0") & " pcf")
                    Output.NewLine(doc, page, gfx)
                    Output.symbsubreg(doc, page, gfx, "f = f", "sat")
                    Output.reg(doc, page, gfx, " = " & saturphi & "°")
                    Output.NewLine(doc, page, gfx)
                    If analysis = "At-Rest" Then
                        Output.regsubreg(doc, page, gfx, "K", "o")
                        Output.regsubreg(doc, page, gfx, "= K", "o,eff")
                    Else
                        Output.regsubreg(doc, page, gfx, "K", "a")
                        Output.regsubreg(doc, page, gfx, "= K", "a,eff")
                    End If
                    Output.reg(doc, page, gfx, " = " & Format$(effk_active, "##0.00"))
                    Output.NewLine(doc, page, gfx, 2)
                    Output.symbsubreg(doc, page, gfx, "s", "2")
                    If analysis = "At-Rest" Then
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "o")
                    Else
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "a")
                    End If
                    If analysis = "Rankine" Then
                        dirs = dirs - 2 * c * effk_active ^ 0.5
                        Output.reg(doc, page, gfx, "- 2 c ")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "a")
                    End If
                    Output.reg(doc, page, gfx, " = (" & di & " pcf)(" & Format$(h_w, "##.00") & " ft) (" & Format(effk_active, "##0.00") & ")")

                    If analysis = "Rankine" Then
                        Output.reg(doc, page, gfx, "- 2 (" & c & ")")
                        Output.reg(doc, page, gfx, " ")
                        Output.reg_sqrt(doc, page, gfx, Format$(effk_active, "##0.00"))
                    End If
                    Output.reg(doc, page, gfx, " = " & Format$(dirs, "##.0") & " psf")

                    T_triaW = dirs * h_w / 2 'the water surch. triangle above water table effective triangular force
                    ta = Tsq_eq * h_w 'the above water rectangle force

                    ' Same arm formula as the EFP water case, measured up from the bottom of the
                    ' loaded height.
                    dF_backfill_H = h_dry + h_w - (area * 2 * h_dry / 3 + ta * (h_dry + h_w / 2) + T_triaW * (h_dry + 2 * h_w / 3)) / (area + T_triaW + ta)
                Else
                    ' Same test that set the zone heights. If the unloaded zone ends above the
                    ' water, Tsq_eq is the active pressure at the water table over the full dry
                    ' height h_dry + h_w, and dirs is the submerged value over h_act. Otherwise
                    ' Tsq_eq uses the dry height alone, comes out negative here and is clamped to
                    ' 0 below. In that case dirs spans h_w + h_act.
                    If k_active * gamma * (backH - waterD + F_dry_shift) >= 2 * c * k_active ^ 0.5 Then
                        Tsq_eq = k_active * (h_dry + h_w) * gamma - 2 * c * k_active ^ 0.5
                        dirs = effk_active * di * h_act - 2 * c * effk_active ^ 0.5
                    Else
                        Tsq_eq = k_active * h_dry * gamma - 2 * c * k_active ^ 0.5
                        dirs = effk_active * di * (h_w + h_act) - 2 * c * effk_active ^ 0.5
                    End If
                    'above water table
                    Output.NewLine(doc, page, gfx, 2)
                    Output.under(doc, page, gfx, "Above water table:")
                    Output.NewLine(doc, page, gfx)
                    Output.symbsubreg(doc, page, gfx, "s", "1")
                    Output.reg(doc, page, gfx, "= ")
                    Output.symb(doc, page, gfx, "g")
                    Output.regsubreg(doc, page, gfx, " H K", "a")
                    Output.reg(doc, page, gfx, "- 2 c  ")
                    Output.regsubreg_sqrt(doc, page, gfx, "K", "a")

                    If k_active * gamma * (backH - waterD + F_dry_shift) >= 2 * c * k_active ^ 0.5 Then
                        Output.reg(doc, page, gfx, " = (" & gamma & " pcf)(" & Format$(h_dry + h_w, "##.00") & " ft) (" & Format(k_active, "##0.00") & ")")
                    Else
                        Output.reg(doc, page, gfx, " = (" & gamma & " pcf)(" & Format$(h_dry, "##.00") & " ft) (" & Format(k_active, "##0.00") & ")")
                    End If
                    Output.reg(doc, page, gfx, "- 2 (" & c & ")")
                    Output.reg(doc, page, gfx, " ")
                    Output.reg_sqrt(doc, page, gfx, Format$(k_active, "##0.00"))
                    Output.reg(doc, page, gfx, " = " & Format$(Tsq_eq, "##.0") & " psf")

                    ' The cohesion term can push the value below zero. It is printed as computed,
                    ' then set to 0 so no negative pressure enters the forces or the diagram.
                    If Tsq_eq < 0 Then
                        Tsq_eq = 0
                        Output.reg(doc, page, gfx, "    taken as 0.0 psf")
                    End If

                    'compute below water press

                    Output.NewLine(doc, page, gfx, 2)
                    Output.under(doc, page, gfx, "Below water table:")
                    Output.NewLine(doc, page, gfx)
                    Output.symb(doc, page, gfx, "g")
                    Output.reg(doc, page, gfx, " = ")
                    Output.symbsubreg(doc, page, gfx, "g", "eff")
                    Output.symbsubreg(doc, page, gfx, "= g", "sat")
                    Output.reg(doc, page, gfx, "- ")
                    Output.symbsubreg(doc, page, gfx, "g", "w")
                    Output.reg(doc, page, gfx, " = " & saturgamma & " - " & watergamma & " = " & Format$(di, "##.0") & " pcf")
                    Output.NewLine(doc, page, gfx)
                    Output.symbsubreg(doc, page, gfx, "f = f", "sat")
                    Output.reg(doc, page, gfx, " = " & saturphi & "°")
                    Output.NewLine(doc, page, gfx)
                    Output.regsubreg(doc, page, gfx, "K", "a")
                    Output.regsubreg(doc, page, gfx, "= K", "a,eff")
                    Output.reg(doc, page, gfx, " = " & Format$(effk_active, "##0.00"))

                    Output.NewLine(doc, page, gfx, 2)
                    Output.symbsubreg(doc, page, gfx, "s", "2")
                    Output.reg(doc, page, gfx, "= ")
                    Output.symb(doc, page, gfx, "g")
                    Output.regsubreg(doc, page, gfx, " H K", "a")
                    Output.reg(doc, page, gfx, "- 2 c ")
                    Output.regsubreg_sqrt(doc, page, gfx, "K", "a")

                    If k_active * gamma * (backH - waterD + F_dry_shift) >= 2 * c * k_active ^ 0.5 Then
                        Output.reg(doc, page, gfx, " = (" & di & " pcf)(" & Format$(h_act, "##.00") & " ft) (" & Format(effk_active, "##0.00") & ")")
                    Else
                        Output.reg(doc, page, gfx, " = (" & di & " pcf)(" & Format$(h_w + h_act, "##.00") & " ft) (" & Format(effk_active, "##0.00") & ")")
                    End If
                    Output.reg(doc, page, gfx, "- 2 (" & c & ")")
                    Output.reg(doc, page, gfx, " ")
                    Output.reg_sqrt(doc, page, gfx, Format$(effk_active, "##0.00"))
                    Output.reg(doc, page, gfx, " = " & Format$(dirs, "##.0") & " psf")

                    If dirs < 0 Then
                        dirs = 0
                        Output.reg(doc, page, gfx, "    taken as 0.0 psf")
                    End If

                    ' The crack zone h_dry carries no force. The lever arm therefore spans only
                    ' h_w + h_act, measured up from the bottom of h_act. When the crack reaches
                    ' the whole submerged height, nothing is loaded and the arm is 0.
                    area = Tsq_eq * h_w / 2
                    ' ta carries Tsq_eq as a rectangle through h_act, and T_triaW is the submerged
                    ' triangle of peak dirs. When the unloaded zone runs into the water, Tsq_eq is
                    ' already 0, so area and ta vanish and only T_triaW remains.
                    ta = Tsq_eq * h_act
                    T_triaW = dirs * h_act / 2

                    dF_backfill_H = 0
                    ' Example: h_w 4, h_act 3, Tsq_eq 200 and dirs 60 give forces 400, 600 and 90.
                    ' Their moments about the top of h_w total about 4906.7, so the resultant sits
                    ' 4.50 ft down and the arm is 7 − 4.50 ≈ 2.50 ft.
                    If area + T_triaW + ta > 0 Then dF_backfill_H = h_w + h_act - (area * 2 * h_w / 3 + ta * (h_w + h_act / 2) + T_triaW * (h_w + 2 * h_act / 3)) / (area + T_triaW + ta)
                End If
                ' Applies to both water branches, matching the keyD added into h_foot.
                If ifkey = True And ifadjustkeypress = False Then
                    dF_backfill_H = dF_backfill_H - keyD
                End If
            Else
                If block = False Then
                    Tsq_eq = k_active * h_dry * gamma 'no water table
                    If analysis = "Rankine" Then
                        Tsq_eq = Tsq_eq - 2 * c * k_active ^ 0.5
                    End If
                Else
                    ' Cohesive case: the base pressure over the full height h_dry + h_w. If the
                    ' unloaded zone covers the whole height, this is at most 0 and is clamped
                    ' below.
                    Tsq_eq = k_active * (h_dry + h_w) * gamma - 2 * c * k_active ^ 0.5
                End If
                Output.NewLine(doc, page, gfx, 2)
                Output.symbsubreg(doc, page, gfx, "s", "1")
                If analysis = "At-Rest" Then
                    Output.reg(doc, page, gfx, "= ")
                    Output.symb(doc, page, gfx, "g")
                    Output.regsubreg(doc, page, gfx, " H K", "o")
                Else
                    Output.reg(doc, page, gfx, "= ")
                    Output.symb(doc, page, gfx, "g")
                    Output.regsubreg(doc, page, gfx, " H K", "a")
                End If
                If analysis = "Rankine" Then
                    Output.reg(doc, page, gfx, "- 2 c ")
                    Output.regsubreg_sqrt(doc, page, gfx, "K", "a")
                End If

                If block = False Then
                    Output.reg(doc, page, gfx, " = (" & gamma & " pcf)(" & Format$(h_dry, "##.00") & " ft) (" & Format(k_active, "##0.00") & ")")
                Else
                    Output.reg(doc, page, gfx, " = (" & gamma & " pcf)(" & Format$(h_dry + h_w, "##.00") & " ft) (" & Format(k_active, "##0.00") & ")")
                End If

                If analysis = "Rankine" Then
                    Output.reg(doc, page, gfx, "- 2 (" & c & ")")
                    Output.reg(doc, page, gfx, " ")
                    Output.reg_sqrt(doc, page, gfx, Format$(k_active, "##0.00"))
                End If
                Output.reg(doc, page, gfx, " = " & Format$(Tsq_eq, "##.0") & " psf")
                If Tsq_eq < 0 Then
                    Tsq_eq = 0
                    Output.reg(doc, page, gfx, "    taken as 0.0 psf")
                End If

                If block = False Then
                    area = Tsq_eq * h_dry / 2
                    dF_backfill_H = h_dry / 3
                Else
                    ' The loaded triangle starts at the bottom of the unloaded zone, so it spans
                    ' only h_w and acts h_w/3 up.
                    area = Tsq_eq * h_w / 2
                    dF_backfill_H = h_w / 3
                End If
                If ifkey = True And ifadjustkeypress = False Then
                    dF_backfill_H = dF_backfill_H - keyD
                End If
            End If

            ' At-Rest keeps the resultant horizontal. The active theories tilt it by alpha
            ' (Rankine) or by 90 − thetasoil + delta (Coulomb) and split it into components.
            If analysis = "At-Rest" Then
                F_backfill_H = area + T_triaW + ta
                F_backfill_V = 0
            Else
                Output.NewLine(doc, page, gfx, 2)
                Output.symbsubreg(doc, page, gfx, "a", "result.")
                If analysis = "Rankine" Then
                    Output.reg(doc, page, gfx, "= ")
                    Output.symb(doc, page, gfx, "a")
                    Output.reg(doc, page, gfx, " = " & alpha & "°")
                    ' The vertical part is stored as negative. For example, 1000 lb/ft at alpha
                    ' 10° gives F_backfill_H ≈ 984.8 and F_backfill_V ≈ −173.6.
                    F_backfill_H = (area + T_triaW + ta) * Math.Cos(alpha * Math.PI / 180)
                    F_backfill_V = -(area + T_triaW + ta) * Math.Sin(alpha * Math.PI / 180)
                Else 'coulomb
                    Output.reg(doc, page, gfx, "= 90 - ")
                    Output.symb(doc, page, gfx, "q")
                    Output.reg(doc, page, gfx, " + ")
                    Output.symb(doc, page, gfx, "d")
                    Output.reg(doc, page, gfx, " = 90 - " & thetasoil & " + " & delta & " = " & 90 - thetasoil + delta & "°")
                    F_backfill_H = (area + T_triaW + ta) * Math.Cos((90 - thetasoil + delta) * Math.PI / 180)
                    F_backfill_V = -(area + T_triaW + ta) * Math.Sin((90 - thetasoil + delta) * Math.PI / 180)
                End If
            End If

        End If

        ' The cohesive case also needs h_act, so it uses a separate diagram routine.
        If block = False Then
            Output.backfill_disp(doc, page, gfx, y, h_dry, h_w, Tsq_eq, dirs, angle2)
        Else
            Output.backfill_disp2(doc, page, gfx, y, h_dry, h_w, h_act, Tsq_eq, dirs, angle2)
        End If

        'determine the backfill vertical shear
        For xx = 0 To 50

            ' z_stem is measured down from the stem top, so z − (stemH − backH) is the depth below
            ' the backfill surface, and stations above the backfill get zero. Neither F_dry_shift
            ' nor h_foot enters these depths.
            If z_stem(xx) <= (stemH - backH) Then
                backfill_V(xx) = 0
                backfill_M(xx) = 0
            Else

                ' Above the water, a triangle of peak soil_stairs over depth d gives V = p·d/2 and
                ' M = V·d/3. Coulomb and Rankine take the horizontal part through cos(alpha_rad),
                ' and Rankine clips the pressure at 0.
                If ifwater = False Or (ifwater = True And z_stem(xx) <= (stemH - waterD)) Then 'the point is above the water table
                    If analysis = "EFP" Then
                        soil_stairs = EFPgamma * (z_stem(xx) - stemH + backH)
                    ElseIf analysis = "At-Rest" Then
                        soil_stairs = k_active * (z_stem(xx) - stemH + backH) * gamma
                    Else
                        If analysis = "Coulomb" Then
                            soil_stairs = k_active * (z_stem(xx) - stemH + backH) * gamma * Math.Cos(alpha_rad)
                        End If
                        If analysis = "Rankine" Then
                            soil_stairs = Math.Max(0, (k_active * (z_stem(xx) - stemH + backH) * gamma - 2 * c * k_active ^ 0.5) * Math.Cos(alpha_rad))
                        End If
                    End If
                    backfill_V(xx) = soil_stairs * (z_stem(xx) - stemH + backH) / 2
                    backfill_M(xx) = backfill_V(xx) * (z_stem(xx) - stemH + backH) / 3
                Else
                    ' soil_stairs holds the pressure at the water table (depth backH − waterD). tp
                    ' is the submerged increment at dw = z − stemH + waterD below it.
                    If analysis = "EFP" Then
                        soil_stairs = EFPgamma * (backH - waterD)
                        tp = EFPgamma_eff * (z_stem(xx) - stemH + waterD)
                    ElseIf analysis = "At-Rest" Then
                        soil_stairs = k_active * (backH - waterD) * gamma
                        tp = effk_active * (z_stem(xx) - stemH + waterD) * di
                    Else
                        If analysis = "Coulomb" Then
                            soil_stairs = k_active * (backH - waterD) * gamma * Math.Cos(alpha_rad)
                            tp = effk_active * (z_stem(xx) - stemH + waterD) * di * Math.Cos(alpha_rad)
                        End If
                        If analysis = "Rankine" Then
                            soil_stairs = Math.Max(0, (k_active * (backH - waterD) * gamma - 2 * c * k_active ^ 0.5) * Math.Cos(alpha_rad))
                            tp = Math.Max(0, (effk_active * (z_stem(xx) - stemH + waterD) * di - 2 * c * effk_active ^ 0.5) * Math.Cos(alpha_rad))
                        End If
                    End If

                    ' V adds the triangle above the water, the rectangle of soil_stairs through dw
                    ' and the submerged triangle. M takes each piece about the station: the upper
                    ' triangle acts at dw + (backH − waterD)/3, the rectangle at dw/2 and the
                    ' lower triangle at dw/3. Example EFP: backH 10, waterD 4, stemH 12 and z 10
                    ' give dw 2, soil_stairs 240 and tp 38.4. Then V = 720 + 480 + 38.4 = 1238.4
                    ' and M = 2880 + 480 + 25.6 = 3385.6.
                    backfill_V(xx) = soil_stairs * (backH - waterD) / 2 + soil_stairs * (z_stem(xx) - stemH + waterD) + tp * (z_stem(xx) - stemH + waterD) / 2
                    backfill_M(xx) = soil_stairs * (backH - waterD) / 2 * (z_stem(xx) - stemH + waterD + (backH - waterD) / 3) + soil_stairs * (z_stem(xx) - stemH + waterD) ^ 2 / 2 + tp * (z_stem(xx) - stemH + waterD) ^ 2 / 6
                End If
            End If
        Next

        ' Fills column 1 of two_in_incrmnt for Math.Ceiling(stemH·6) rows, e.g. 62 rows for stemH
        ' 10.2. Column 0 holds a position tested like z_stem, and neither cohesion nor
        ' cos(alpha_rad) plays a part.
        If ifrestd = True Then 'load profile
            For mu = 0 To Math.Ceiling(stemH * 6) - 1
                If two_in_incrmnt(mu, 0) <= (stemH - backH) Then
                    two_in_incrmnt(mu, 1) = 0
                Else
                    If ifwater = False Or (ifwater = True And two_in_incrmnt(mu, 0) <= (stemH - waterD)) Then 'the point is above the water table
                        If analysis = "EFP" Then
                            ' The entry is 0.08335·EFPgamma·(0.1667 + 2d), with d the depth below
                            ' the backfill surface. For example, EFPgamma 40 and d 3 give about
                            ' 20.6.
                            two_in_incrmnt(mu, 1) = 0.08335 * EFPgamma * (0.1667 + 2 * (two_in_incrmnt(mu, 0) - stemH + backH))
                        Else
                            two_in_incrmnt(mu, 1) = 0.08335 * k_active * (0.1667 + 2 * (two_in_incrmnt(mu, 0) - stemH + backH)) * gamma
                        End If
                    Else
                        ' Below the water table, the dry pressure at the water table plus the
                        ' submerged pressure of the depth below it, as for the stem shears above.
                        If analysis = "EFP" Then
                            two_in_incrmnt(mu, 1) = 0.08335 * (2 * EFPgamma * (backH - waterD) + EFPgamma_eff * (0.1667 + 2 * (two_in_incrmnt(mu, 0) - stemH + waterD)))
                        Else
                            two_in_incrmnt(mu, 1) = 0.08335 * (2 * k_active * (backH - waterD) * gamma + effk_active * (0.1667 + 2 * (two_in_incrmnt(mu, 0) - stemH + waterD)) * di)
                        End If
                    End If
                End If
            Next
            ' Called only after every row has been written, so it receives the complete profile.
            FEM_calc("backfill")
        End If

    End Sub
End Module
