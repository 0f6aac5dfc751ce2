' Computes the seismic earth-pressure load on a retaining wall, writes each calculation step into
' a PDF report and fills shared load arrays for later analysis. All inputs and results pass
' through PublicVariables and MainForm controls, while the Output routines append text and a
' pressure diagram to the document that is passed in. When seismic is off, the shared forces and
' the 51-station shear and moment arrays are zeroed. Otherwise a trapezoidal pressure over height
' H_seismic is built, either from a report-supplied resultant and its height or from
' Mononobe-Okabe thrust minus Coulomb static thrust. That pressure is integrated down the stem
' into seismic_V and seismic_M and, when ifrestd is set, into 0.1667 ft strip loads that are
' handed to stiffness_method.FEM_calc.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Fonts
Imports System.Reflection


Module seismic_calcs

    ''' <summary>
    ''' Module-level document. Inside seismic, the parameter of the same name hides this field, so
    ''' every Output call there writes to the caller's document instead.
    ''' </summary>
    Private doc As New PdfDocument()

    ''' <summary>
    ''' The parameter doc has no declared type and is passed unchanged to every Output call. The
    ''' page, graphics context and vertical cursor come from PublicVariables, so the caller must set
    ''' them before calling.
    ''' </summary>
    Public Sub seismic(ByRef doc)

        Dim h_slope As Single 'Rise of the sloped backfill
        Dim K_ae, phi_e, wedge, H_seismic As Single 'Component of coulomb eq.
        Dim theta_seismic As Single
        ' y1 and y2 are scratch values. In the Mononobe-Okabe branch, y2 first holds the K' ratio
        ' and is then overwritten with the static Coulomb K_a, which is also the value printed for
        ' K_a.
        Dim y1, y2, seismicLTH, seismicLBH, seismicLLOC, seismicV, staticV, netV As Single
        ' Edge heights and pressures of one strip, used only in the restrained block at the end.
        Dim xSTH, xSBH, ySTH, ySBH As Single
        Dim i As Integer
        Dim dispYStart As Single

        ' When seismic is off, nothing is written to the PDF. The lever arms dF_seismic_H and
        ' dF_seismic_V and the strip loads in two_in_incrmnt keep whatever values an earlier call
        ' left in them.
        If PublicVariables.ifseis = False Then
            PublicVariables.F_seismic_V = 0
            PublicVariables.F_seismic_H = 0

            ' Indices 0 through 50 are the same 51 stations that both stem loops below fill.
            For i = 0 To 50
                PublicVariables.seismic_V(i) = 0
                PublicVariables.seismic_M(i) = 0
            Next

        Else

            ' Val reads the leading number in the text and returns 0 for blank or non-numeric
            ' input. phi_e is used only by the Mononobe-Okabe and Coulomb terms.
            phi_e = Val(MainForm.TextBox37.Text)

            ' Seismic output always starts on a new page, with the heading written first.
            Output.Addpage(doc, PublicVariables.page, PublicVariables.gfx)
            Output.bold(doc, PublicVariables.page, PublicVariables.gfx, "SEISMIC PRESSURE")

            ' The cursor is captured right after the heading, before any equation lines are
            ' written. It is later passed to Output.seismic_disp as the starting height for the
            ' diagram.
            dispYStart = PublicVariables.dispYLOC
            Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 15)

            ' The horizontal run is the batter of the stem over backH plus the heel width, and its
            ' rise follows the backfill slope alpha. For backH = 10, thetastem = 80°, heelW = 4
            ' and alpha = 26.57°: tan(10°) × 10 = 1.763, plus 4 gives 5.763, times 0.5 gives 2.88
            ' ft. A vertical stem (90°) adds no run, and a level backfill (alpha = 0) gives
            ' h_slope = 0.
            h_slope = (PublicVariables.backH * Math.Tan((Math.PI / 2) - PublicVariables.thetastem * Math.PI / 180) + PublicVariables.heelW) * Math.Tan((PublicVariables.alpha * Math.PI) / 180)
            ' Because = binds tighter than And, this reads ifkey And (ifadjustkeypress = False).
            ' The key depth therefore extends H_seismic only when a key exists and the adjust-key
            ' option is off.
            If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
                H_seismic = h_slope + PublicVariables.backH + PublicVariables.footT + PublicVariables.keyD
            Else
                H_seismic = h_slope + PublicVariables.backH + PublicVariables.footT
            End If

            ' The comparison is exact. Any other combo text, including an empty one, selects the
            ' geotechnical-report branch.
            If MainForm.ComboBox3.Text <> "Mononobe-Okabe Equation" Then

                Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Geotechnical Report Values:")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                PublicVariables.F_seismic_V = 0
                ' In this branch the entered value is the whole horizontal resultant. There is no
                ' vertical component, and no angle is applied to the stem loads below.
                PublicVariables.F_seismic_H = Val(MainForm.TextBox65.Text)
                ' TextBox44 is the height of the resultant above the footing top, so adding footT
                ' refers it to the footing bottom.
                PublicVariables.dF_seismic_H = PublicVariables.footT + Val(MainForm.TextBox44.Text)

                Dim dsum As Single
                dsum = PublicVariables.dF_seismic_H

                ' dsum is measured from the same base as H_seismic, which includes keyD under the
                ' same condition. dF_seismic_H itself stays referred to the footing bottom.
                If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
                    dsum = dsum + PublicVariables.keyD
                End If

                Dim r_top As Single
                ' Ratio of top to bottom pressure that puts the centroid of a trapezoid of height
                ' H_seismic at dsum above its base, from H_seismic(1 + 2r_top) / (3(1 + r_top)) = dsum.
                ' For H_seismic = 12 and dsum = 6, r_top = 6 / 6 = 1, which is uniform. For dsum = 4
                ' (H_seismic/3), r_top = 0. Both pressures stay non-negative only for dsum between
                ' H_seismic/3 and 2·H_seismic/3. At 2·H_seismic/3 the denominator is zero, and Single
                ' division gives infinity instead of throwing.
                r_top = (3 * dsum - H_seismic) / (2 * H_seismic - 3 * dsum)
                ' Comes from the resultant F = H_seismic(top + bottom)/2 with top = r_top·bottom. For
                ' F = 1200 plf, H_seismic = 12 and r_top = 1, both pressures are 100 psf.
                seismicLBH = 2 * PublicVariables.F_seismic_H / (H_seismic * (1 + r_top))
                seismicLTH = r_top * seismicLBH

                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "Strength-level F", "seismic")
                ' The TextBox44 height is printed as entered, above the footing top, and not the
                ' footT-adjusted dF_seismic_H.
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " + Format(PublicVariables.F_seismic_H, "##0.00") + " plf applied at " + Format(Val(MainForm.TextBox44.Text), "##0.0") + " ft from the top of the footing.")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "Based on the above, a trapezoidal distribution of seismic force is constructed:")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                ' The top and bottom pressures printed here are the same values that are drawn by
                ' seismic_disp and integrated in the stem loop.
                Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "top")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " + Format(seismicLTH, "##0.00") + " psf")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "bottom")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " + Format(seismicLBH, "##0.00") + " psf")
                ' The angle argument is 0 here, while the Mononobe-Okabe branch passes
                ' theta_seismic, because this resultant is taken as purely horizontal.
                Output.seismic_disp(doc, PublicVariables.page, PublicVariables.gfx, dispYStart, H_seismic, seismicLTH, seismicLBH, 0)

                'Loop through stem and find V and M based on trapezoidal loading
                For i = 0 To 50
                    ' Depth below the backfill surface at the stem is z_stem − (stemH − backH).
                    ' Stations at or above that surface carry no seismic load.
                    If PublicVariables.z_stem(i) <= (PublicVariables.stemH - PublicVariables.backH) Then
                        PublicVariables.seismic_V(i) = 0
                        PublicVariables.seismic_M(i) = 0
                    Else
                        ' Linear pressure at the station, equal to top at zero depth and to bottom
                        ' at depth H_seismic.
                        seismicLLOC = seismicLBH + (seismicLTH - seismicLBH) * (H_seismic - PublicVariables.z_stem(i) + PublicVariables.stemH - PublicVariables.backH) / H_seismic
                        ' Trapezoid area from the backfill surface down to the station. For top =
                        ' 100 psf, local pressure = 110 psf and depth = 6 ft, V = 0.5 × 6 × 210 =
                        ' 630 plf.
                        PublicVariables.seismic_V(i) = 0.5 * (PublicVariables.z_stem(i) - PublicVariables.stemH + PublicVariables.backH) * (seismicLTH + seismicLLOC)
                        ' Moment about the station: V times the distance of the trapezoid's
                        ' centroid from the station, d(2·top + local)/(3(top + local)). For a
                        ' uniform 100 psf over 6 ft, V = 600 and M = 600 × 6 × 300/600 = 1800,
                        ' which is 600 × 3.
                        PublicVariables.seismic_M(i) = PublicVariables.seismic_V(i) * (PublicVariables.z_stem(i) - PublicVariables.stemH + PublicVariables.backH) * (2 * seismicLTH + seismicLLOC) / (3 * (seismicLTH + seismicLLOC))
                    End If
                Next

            Else

                ' Seismic inertia angle, in degrees, from the horizontal and vertical
                ' coefficients. For kh = 0.2 and kv = 0, it is atan(0.2) = 11.31°.
                wedge = Math.Atan(PublicVariables.seisKh / (1 - PublicVariables.seisKv)) * (180 / Math.PI)

                Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Mononobe-Okabe Equation:")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                ' The printed expression mirrors the one computed below, built up one symbol or
                ' fragment at a time. No computed value depends on these Output calls.
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "' = tan", "-1")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "(K", "h")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "/ 1-K", "v")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ") = tan", "-1")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[" + Format(PublicVariables.seisKh, "##0.0") + "/(1 - " + Format(PublicVariables.seisKv, "##0.0") + ")] = " + Format(wedge, "##0.0") + "°")

                ' K' ratio under the square root of K_ae. As a check, with thetasoil = 90°, delta
                ' = 0, alpha = 0 and wedge = 0, it reduces to sin²(phi_e), which is 0.25 for phi_e
                ' = 30°.
                y2 = Math.Sin((phi_e + PublicVariables.delta) * Math.PI / 180) * Math.Sin((phi_e - wedge - PublicVariables.alpha) * Math.PI / 180) / (Math.Sin((PublicVariables.thetasoil - PublicVariables.delta - wedge) * Math.PI / 180) * Math.Sin((PublicVariables.thetasoil + PublicVariables.alpha) * Math.PI / 180))

                ' Math.Max(0, y2) keeps the square root real when phi_e − wedge − alpha is
                ' negative. Continuing the check above with wedge = 0: sin²(120°) / (1 × 1 × 1 ×
                ' (1 + 0.5)²) = 0.75/2.25 = 0.333, the static value for phi_e = 30°.
                K_ae = (Math.Sin((PublicVariables.thetasoil + phi_e - wedge) * Math.PI / 180) ^ 2) / (Math.Cos(wedge * Math.PI / 180) * (Math.Sin(PublicVariables.thetasoil * Math.PI / 180) ^ 2) * Math.Sin((PublicVariables.thetasoil - PublicVariables.delta - wedge) * Math.PI / 180) * (1 + (Math.Max(0, y2)) ^ 0.5) ^ 2)

                ' Dynamic plus static thrust over the full height H_seismic. For K_ae = 0.5, gamma =
                ' 120 pcf, H_seismic = 12 ft and kv = 0, it is 0.5 × 0.5 × 120 × 144 = 4320 plf.
                seismicV = 0.5 * K_ae * PublicVariables.gamma * H_seismic ^ 2 * (1 - PublicVariables.seisKv)

                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "K", "ae")
                ' The same offset of 80 is passed before each K_ae and K_a line and their
                ' continuation lines.
                Output.shift_x(80)
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "= sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " + ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "') / ")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[cos(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "') sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") sin(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "d")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "')")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1 + ")
                Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "K'")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "]", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "]")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "where K'")
                Output.shift_x(105)
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= sin(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " + ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "d")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ") sin(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "a")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "') / sin(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "d")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "') sin(")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "a")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " + ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, ")")

                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
                Output.shift_x(105)
                ' Angles are joined in with default Single formatting, while wedge is formatted to
                ' one decimal. The clamped K' value that is shown is the one used in K_ae.
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= sin(" & phi_e & "+" & PublicVariables.delta & ") sin(" & phi_e & "-" & PublicVariables.alpha & "-" & Format(wedge, "##0.0") & ") / sin(" & PublicVariables.thetasoil & "-" & PublicVariables.delta & "-" & Format(wedge, "##0.0") & ") sin(" & PublicVariables.alpha & "+" & PublicVariables.thetasoil & ") = " & Format(Math.Max(0, y2), "##0.00"))
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)

                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "K", "ae")
                Output.shift_x(80)
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "= sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & PublicVariables.thetasoil & "+" & phi_e & "-" & Format(wedge, "##0.00") & ")")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " / [cos(" + Format(wedge, "##0.0") + ") sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & PublicVariables.thetasoil & ") sin(" & PublicVariables.thetasoil & "-" & PublicVariables.delta & "-" + Format(wedge, "##0.0") + ")")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " [1 +  ")
                ' The number under the radical is the clamped K' rounded to two decimals. The K_ae
                ' printed after it comes from the unrounded value.
                Output.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, Format(Math.Max(0, y2), "##0.00"))
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "]", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "] = " + Format(K_ae, "##0.00"))
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)

                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "Dynamic + static force: P", "ae")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.5K", "ae")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "g")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " H", "2")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "(1 - K", "v")
                ' H_seismic printed here includes the sloped-backfill rise and any key depth that
                ' was added above.
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ") = 0.5(" + Format(K_ae, "##0.00") & ") (" & PublicVariables.gamma & ") (" & Format(H_seismic, "##0.00") & ")", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(1 - " & PublicVariables.seisKv & ") = " + Format(seismicV, "##0.00") & " plf")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)

                ' Coulomb denominator term (1 + √ratio)², the Mononobe-Okabe K' term with wedge =
                ' 0. For thetasoil = 90°, delta = 0, alpha = 0 and phi_e = 30°, it is (1 + 0.5)² =
                ' 2.25. Unlike the K' term, this ratio is not passed through Math.Max.
                y1 = (1 + ((Math.Sin((phi_e + PublicVariables.delta) * Math.PI / 180) * Math.Sin((phi_e - PublicVariables.alpha) * Math.PI / 180)) / (Math.Sin((PublicVariables.thetasoil - PublicVariables.delta) * Math.PI / 180) * Math.Sin((PublicVariables.thetasoil + PublicVariables.alpha) * Math.PI / 180))) ^ 0.5) ^ 2
                ' Static K_a. With the values above, 0.75 / (2.25 × 1 × 1) = 0.333.
                y2 = ((Math.Sin((PublicVariables.thetasoil + phi_e) * Math.PI / 180)) ^ 2) / (y1 * (Math.Sin(PublicVariables.thetasoil * Math.PI / 180)) ^ 2 * Math.Sin((PublicVariables.thetasoil - PublicVariables.delta) * Math.PI / 180))
                ' For K_a = 0.333, gamma = 120 pcf and H_seismic = 12 ft, static thrust = 0.5 ×
                ' 0.333 × 120 × 144 = 2880 plf. The (1 − kv) factor is applied only to the seismic
                ' thrust.
                staticV = 0.5 * y2 * PublicVariables.gamma * H_seismic ^ 2

                Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Coulomb Equation:")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "K", "a")
                Output.shift_x(80)
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "= sin", "2")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "(q + f)")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " /")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "[sin", "2")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "(q)")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " sin")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "(q - d)")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " [1 +  ")
                ' This first call passes the symbol letters for the printed formula. The call on
                ' the next Coulomb line passes the numeric angles, in the same order.
                Output.coulomb_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "a", "f", "q", "d")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "]", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "]")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                Output.shift_x(80)
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "= sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & PublicVariables.thetasoil & "+" & phi_e & ")")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " / [sin", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & PublicVariables.thetasoil & ") sin(" & PublicVariables.thetasoil & "-" & PublicVariables.delta & ")")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " [1 +  ")
                Output.coulomb_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.alpha, phi_e, PublicVariables.thetasoil, PublicVariables.delta)
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, "]", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "]")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)

                Output.shift_x(100)
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " + Format(y2, "##0.00"))

                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "Static force: P", "a")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.5K", "a")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "g")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " H", "2")
                Output.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " = 0.5(" + Format(y2, "##0.00") & ") (" & PublicVariables.gamma & ") (" & Format(H_seismic, "##0.00") & ")", "2")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " + Format(staticV, "##0.00") & " plf")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)

                ' Only the dynamic increment is kept as the seismic load. With the examples above,
                ' 4320 − 2880 = 1440 plf.
                netV = seismicV - staticV
                ' Inclination of the resultant from horizontal. For thetasoil = 90° and delta =
                ' 20°, theta_seismic = 20°.
                theta_seismic = 90 - PublicVariables.thetasoil + PublicVariables.delta

                Output.under(doc, PublicVariables.page, PublicVariables.gfx, "Net Seismic Force:")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "D")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "P", "ae")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "= P", "ae")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "- P", "a")
                ' The 0.6H shown here is measured from the bottom of H_seismic. The footing-bottom
                ' value stored in dF_seismic_H subtracts keyD when a key was included.
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " + Format(seismicV, "##0.00") + " - " + Format(staticV, "##0.00") + " = " & Format(netV, "##0.00") & " plf @ 0.6H = 0.6(" & Format(H_seismic, "##0.00") & ") = " & Format(0.6 * H_seismic, "##0.00") & " ft")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
                Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "a", "result.")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 90° - ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "q")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " + ")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "d")

                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 90-" & PublicVariables.thetasoil & "+" & PublicVariables.delta & " = " & theta_seismic & "°")

                ' Inverted trapezoid whose area equals netV and whose centroid sits at 0.6·H_seismic
                ' above its base, matching dF_seismic_H below. For netV = 1000 plf and H_seismic =
                ' 12 ft, top = 133.33 psf and bottom = 33.33 psf, and 12 × (133.33 + 33.33) / 2 =
                ' 1000.
                seismicLTH = (8 * netV) / 5 / H_seismic
                ' 8/5 and 2/5 of netV/H_seismic add to 2·netV/H_seismic, so the trapezoid area
                ' H(top + bottom)/2 equals netV.
                seismicLBH = (2 * netV) / 5 / H_seismic

                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
                Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "top")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 8")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "D")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "P", "ae")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/5H")
                ' These printed figures come from the same netV and H_seismic that produced
                ' seismicLTH and seismicLBH.
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = ( 8 × " + Format(netV, "##0.00") + ") / ( 5 × " + Format(H_seismic, "##0.00") + ") = " + Format(seismicLTH, "##0.00") + " psf")
                Output.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
                Output.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "bottom")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 2")
                Output.symb(doc, PublicVariables.page, PublicVariables.gfx, "D")
                Output.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "P", "ae")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, "/5H")
                Output.reg(doc, PublicVariables.page, PublicVariables.gfx, " = ( 2 × " + Format(netV, "##0.00") + ") / ( 5 × " + Format(H_seismic, "##0.00") + ") = " + Format(seismicLBH, "##0.00") + " psf")

                ' Horizontal component of the net thrust. For netV = 1440 plf and theta_seismic =
                ' 20°, it is 1440 × 0.9397 = 1353.2 plf.
                PublicVariables.F_seismic_H = netV * Math.Cos((theta_seismic * Math.PI) / 180)
                ' The 0.6H centroid is measured from the bottom of H_seismic. Removing keyD when the
                ' key was included refers it to the footing bottom, the same datum as footT +
                ' TextBox44 in the other branch.
                PublicVariables.dF_seismic_H = 0.6 * H_seismic
                If PublicVariables.ifkey And PublicVariables.ifadjustkeypress = False Then
                    PublicVariables.dF_seismic_H = PublicVariables.dF_seismic_H - PublicVariables.keyD
                End If

                ' Vertical component carries a negative sign. With the same numbers, −1440 × 0.342
                ' = −492.5 plf.
                PublicVariables.F_seismic_V = -netV * Math.Sin((theta_seismic * Math.PI) / 180)
                ' Lever arm for the vertical component: the sum of the toe, stem and heel widths
                ' that make up the footing.
                PublicVariables.dF_seismic_V = PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel + PublicVariables.heelW

                ' Receives the same starting cursor, height and pressures as in the other branch,
                ' plus the resultant angle.
                Output.seismic_disp(doc, PublicVariables.page, PublicVariables.gfx, dispYStart, H_seismic, seismicLTH, seismicLBH, theta_seismic)

                'Loop through stem and find V and M based on trapezoidal loading
                For i = 0 To 50
                    ' Same stations and same surface test as the report branch, so stations above
                    ' the backfill again get zero.
                    If PublicVariables.z_stem(i) <= (PublicVariables.stemH - PublicVariables.backH) Then
                        PublicVariables.seismic_V(i) = 0
                        PublicVariables.seismic_M(i) = 0
                    Else
                        seismicLLOC = seismicLBH + (seismicLTH - seismicLBH) * (H_seismic - PublicVariables.z_stem(i) + PublicVariables.stemH - PublicVariables.backH) / H_seismic
                        ' Only the horizontal part of the inclined pressure acts on the stem, so
                        ' the trapezoid area is scaled by cos(theta_seismic).
                        PublicVariables.seismic_V(i) = 0.5 * (PublicVariables.z_stem(i) - PublicVariables.stemH + PublicVariables.backH) * (Math.Cos(theta_seismic * Math.PI / 180)) * (seismicLTH + seismicLLOC)
                        ' V is already scaled by the cosine, so the moment uses the same centroid
                        ' arm as in the report branch without applying the cosine again.
                        PublicVariables.seismic_M(i) = PublicVariables.seismic_V(i) * (PublicVariables.z_stem(i) - PublicVariables.stemH + PublicVariables.backH) * (2 * seismicLTH + seismicLLOC) / (3 * (seismicLTH + seismicLLOC))
                    End If
                Next

            End If

            ' Runs after either branch. It reuses H_seismic and the top and bottom pressures set
            ' there, and is skipped entirely when seismic is off.
            If PublicVariables.ifrestd = True Then
                Dim incre_restrd, j As Double
                ' Six strips per foot of stem, giving the last index. For stemH = 10, Ceiling(60)
                ' − 1 = 59, so strips 0 through 59 are filled.
                incre_restrd = Math.Ceiling(PublicVariables.stemH * 6) - 1
                ' j is a Double used as an array index and counter. Its values are whole numbers,
                ' because the bound comes from Ceiling.
                For j = 0 To incre_restrd
                    ' Column 0 holds the strip's depth on the same datum as z_stem. Strips at or
                    ' above the backfill surface get zero load.
                    If PublicVariables.two_in_incrmnt(j, 0) <= (PublicVariables.stemH - PublicVariables.backH) Then
                        PublicVariables.two_in_incrmnt(j, 1) = 0
                    Else
                        ' Height above the bottom of H_seismic, measured at the strip's upper
                        ' edge. Interpolating there gives seismicLTH at the backfill surface and
                        ' seismicLBH at depth H_seismic.
                        ySTH = H_seismic - PublicVariables.two_in_incrmnt(j, 0) + PublicVariables.stemH - PublicVariables.backH
                        xSTH = seismicLBH + (seismicLTH - seismicLBH) * ySTH / H_seismic
                        ' Lower edge of the same strip, 0.1667 ft deeper, so its pressure lies
                        ' closer to seismicLBH.
                        ySBH = H_seismic - PublicVariables.two_in_incrmnt(j, 0) + PublicVariables.stemH - PublicVariables.backH - 0.1667
                        xSBH = seismicLBH + (seismicLTH - seismicLBH) * ySBH / H_seismic
                        ' Trapezoid area of the strip, where 0.08335 is half of the 0.1667 ft
                        ' strip height. For edge pressures of 100 and 98 psf, load = 0.08335 × 198
                        ' = 16.50 plf. As on the stem above, only the horizontal component
                        ' cos(theta_seismic) loads it (theta_seismic is 0 outside Mononobe-Okabe).
                        PublicVariables.two_in_incrmnt(j, 1) = 0.08335 * (xSTH + xSBH) * Math.Cos(theta_seismic * Math.PI / 180)
                    End If
                Next
                ' Runs only after every strip load is written. The strip loads use seismicLTH,
                ' seismicLBH and H_seismic from whichever branch ran above.
                stiffness_method.FEM_calc("seismic")
            End If

        End If

    End Sub

End Module
