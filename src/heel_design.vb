''' <summary>
''' Designs the heel of a retaining-wall footing and writes the calculation to the PDF report, while
''' setting pass/fail labels on the main form. The single routine first factors the heel's downward
''' loads, its bearing pressure and the stem's base moment for each of eight load combinations. It
''' then picks the governing moment and shear and runs the flexure, development-length,
''' reinforcement-limit, shear and transverse-steel checks in a fixed order. Every step reads its
''' inputs from PublicVariables and draws through the OUTPUT helpers, which share the page and gfx
''' state. The text moves down the page as each section is written. Loads are in pounds and feet,
''' bar data in inches, and fy and f'c in psf, which is why values are divided by 144.
''' </summary>
Module heel_design
    ''' <summary>
    ''' Module-level document; inside heel the parameter of the same name shadows it, so every
    ''' drawing call there uses the caller's document.
    ''' </summary>
    Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument


    ''' <summary>
    ''' Writes the full heel check into doc, starting a new page. The checks depend on earlier
    ''' results: i, q and P come from the combination loop, d and A from the flexure block, and
    ''' As_min from the minimum flexural block. Each form label shows a demand/capacity ratio or
    ''' OK/NG.
    ''' </summary>
    Public Sub heel(ByRef doc)

        Dim i As Single
        ' Index 0 of each array is never used; the loop fills entries 1 to 8, one per load
        ' combination. E is the heel moment at the stem face, MB the stem base moment and VuD the
        ' heel shear.
        Dim E(8), MB(8), VuD(8) As Single
        Dim n, q, P, B, G, t As Single
        Dim m As Integer
        Dim j As Integer
        Dim d, A, phiMn, phiVn, Vue, Vc_max, beta1 As Single
        Dim psi_S, psi_E, psi_T, psi_R, psi_C, Omega_A, psi_V, Rho_w As Single
        Dim c_min, As_min, e_t_min, cover_spacing As Single
        Dim L_d, L_dh As Single
        Dim rho_t, rho_t_min As Single
        Dim regio As String

        OUTPUT.addpage(doc, PublicVariables.page, PublicVariables.gfx)

        OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "HEEL STRUCTURAL DESIGN")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        ' Running results of the loop: i is the chosen heel moment, q the matching stem moment, n
        ' the largest min(E, MB) so far, and P the largest shear. All start at 0, so a combination
        ' only wins if its value is positive.
        i = 0
        n = 0
        q = 0
        P = 0

        For j = 1 To 8

            ' Self-weight of the footing plus soil above the heel, as a uniform load w =
            ' concgamma·footT + gamma·backH over the cantilever length heelW. This gives moment
            ' w·L²/2 and shear w·L. Example: w = 1500 and L = 6 give 27000 and 9000 before the
            ' dead-load factor.
            E(j) += PublicVariables.gammaD(1, j) * (PublicVariables.concgamma * PublicVariables.footT + PublicVariables.gamma * PublicVariables.backH) * PublicVariables.heelW ^ 2 / 2
            VuD(j) += PublicVariables.gammaD(1, j) * (PublicVariables.concgamma * PublicVariables.footT + PublicVariables.gamma * PublicVariables.backH) * PublicVariables.heelW

            If Not PublicVariables.alpha = 0 Then
                ' Sloped backfill adds a triangle of soil whose height at the free end is
                ' heelW·tan(alpha). Its resultant γ·L·tanα·L/2 acts 2L/3 from the stem face,
                ' giving the L²/3 term. Alpha is converted from degrees to radians.
                E(j) += PublicVariables.gammaD(1, j) * PublicVariables.gamma * PublicVariables.heelW * Math.Tan(PublicVariables.alpha * Math.PI / 180) * PublicVariables.heelW ^ 2 / 3
                VuD(j) += PublicVariables.gammaD(1, j) * PublicVariables.gamma * PublicVariables.heelW * Math.Tan(PublicVariables.alpha * Math.PI / 180) * PublicVariables.heelW / 2
            End If

            If Not PublicVariables.unisurP = 0 Then
                ' Uniform surcharge across the heel, factored as live load; moment q·L²/2 and
                ' shear q·L.
                E(j) += PublicVariables.gammaL(1, j) * PublicVariables.unisurP * PublicVariables.heelW ^ 2 / 2
                VuD(j) += PublicVariables.gammaL(1, j) * PublicVariables.unisurP * PublicVariables.heelW
            End If

            If Not PublicVariables.F_adjacent_V = 0 Then
                ' The adjacent vertical force is spread evenly over the heel as an upward
                ' (negative) pressure. The moment therefore reduces by F·L/2 and the shear by F.
                E(j) += PublicVariables.gammaL(1, j) * (-PublicVariables.F_adjacent_V / PublicVariables.heelW) * PublicVariables.heelW ^ 2 / 2
                VuD(j) += PublicVariables.gammaL(1, j) * (-PublicVariables.F_adjacent_V / PublicVariables.heelW) * PublicVariables.heelW
            End If

            If PublicVariables.ifnoBRinheeldsgn = False Then
                ' B and G are the bearing pressures at the stem face and at the heel tip. Both
                ' come from the applied pressure minus the eccentricity term, and the pressure
                ' varies linearly between them. They are the same for every j, and after the loop
                ' B still holds this value for the note at the bearing-pressure check.
                B = PublicVariables.appldBRpres - 12 * (PublicVariables.toeW + PublicVariables.stemTtoe + PublicVariables.stemT + PublicVariables.stemTheel) * PublicVariables.P_BR * PublicVariables.e_BR / PublicVariables.B_foot ^ 3
                G = PublicVariables.appldBRpres - 12 * PublicVariables.P_BR * PublicVariables.e_BR / PublicVariables.B_foot ^ 2
                ' Full trapezoid under the heel: its resultant (B+G)·L/2 acts at L(B+2G)/(3(B+G))
                ' from the stem face. The sign is negative because bearing pushes up against the
                ' downward loads. The 1.4 factor is applied whatever the combination.
                If B > 0 And G >= 0 Then
                    E(j) += -1.4 * (B + G) * PublicVariables.heelW / 2 * (PublicVariables.heelW * (B + 2 * G) / 3 / (B + G))
                    VuD(j) += -1.4 * (B + G) * PublicVariables.heelW / 2
                ElseIf B > 0 And G < 0 Then
                    ' Pressure reaches zero inside the heel at t = L·B/(B−G). Example: B = 2000, G
                    ' = −1000 and L = 6 give t = 4, moment −1.4·2000·16/6 ≈ −7467 and shear −5600.
                    ' When B ≤ 0, no bearing is counted.
                    t = PublicVariables.heelW * B / (B - G)
                    E(j) += -1.4 * B * t ^ 2 / 6
                    VuD(j) += -1.4 * B * t / 2
                End If
            End If

            ' Factored stem moment built from entry 50 of each stem moment array. Each load type
            ' gets its own factor for combination j, and the restraint terms on the next line add
            ' to it. The report labels this value M_u,stem.
            MB(j) = PublicVariables.gammaH(1, j) * (PublicVariables.backfill_M(50) + PublicVariables.passive_M(50)) + PublicVariables.gammaF(1, j) * PublicVariables.water_M(50) + PublicVariables.gammaL(1, j) * (PublicVariables.surcharge_M(50) + PublicVariables.adjacent_M(50) + PublicVariables.axialLL_M(50)) + PublicVariables.gammaD(1, j) * PublicVariables.axialDL_M(50) + PublicVariables.gamma_temp2(1, j) * (PublicVariables.topshear_M(50) + PublicVariables.topmoment_M(50)) + PublicVariables.gamma_temp(1, j) * PublicVariables.lateral_M(50) + PublicVariables.gammaE(1, j) * PublicVariables.seismic_M(50)
            MB(j) += PublicVariables.gammaH(1, j) * (PublicVariables.restraint_M(50, 0) + PublicVariables.restraint_M(50, 2)) + PublicVariables.gammaF(1, j) * (PublicVariables.restraint_M(50, 1)) + PublicVariables.gammaL(1, j) * (PublicVariables.restraint_M(50, 3) + PublicVariables.restraint_M(50, 4) + PublicVariables.restraint_M(50, 8)) + PublicVariables.gammaD(1, j) * (PublicVariables.restraint_M(50, 7)) + PublicVariables.gamma_temp2(1, j) * (PublicVariables.restraint_M(50, 9)) + PublicVariables.gamma_temp(1, j) * (PublicVariables.restraint_M(50, 5)) + PublicVariables.gammaE(1, j) * (PublicVariables.restraint_M(50, 6))

            ' The governing combination is the one with the largest lesser value of heel and stem
            ' moment. If no combination gives a positive value, governing keeps its previous value
            ' and i and q stay 0.
            If Math.Min(E(j), MB(j)) > n Then
                n = Math.Min(E(j), MB(j))
                PublicVariables.governing = j
                i = E(j)
                q = MB(j)
            End If

            ' The shear combination is chosen on its own, so m can differ from governing. If every
            ' VuD(j) is 0 or less, m stays 0 and P stays 0.
            If VuD(j) > P Then
                m = j
                P = VuD(j)
            End If
        Next j

        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "Based on the governing load combination for moment ")

        ' Only values 1 to 8 print a combination label; these match the eight indices of the
        ' load-factor arrays used above.
        If PublicVariables.governing = 1 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.4(D + F)]:")
        ElseIf PublicVariables.governing = 2 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6(L + H)]:")
        ElseIf PublicVariables.governing = 3 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6H + 0.5L]:")
        ElseIf PublicVariables.governing = 4 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6H + 0.5W]:")
        ElseIf PublicVariables.governing = 5 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.0W + 0.5L + 1.6H]:")
        ElseIf PublicVariables.governing = 6 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.0E + 0.5L + 1.6H]:")
        ElseIf PublicVariables.governing = 7 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9D+ 1.0W+ 1.6H]:")
        ElseIf PublicVariables.governing = 8 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[0.9(D + F) + 1.0E+ 1.6H]:")
        End If

        ' B here is the stem-face pressure left from the last loop pass, so the note appears only
        ' when bearing was counted.
        If Not PublicVariables.ifnoBRinheeldsgn And B > 0 Then
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(Bearing pressure is simply factored by an average value of 1.4.)")
        End If

        Dim y As Single

        ' The display position is read before the 14-line advance, so heel_disp draws its figure
        ' in the space that was just skipped.
        y = PublicVariables.dispYLOC
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 14)

        OUTPUT.heel_disp(doc, PublicVariables.page, PublicVariables.gfx, y)
        OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "Check for Flexure")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Flexural Strength:")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "At the critical section for moment:")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "u")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(i / 1000, ("##0.00")) & " kip-ft/ft")

        ' The heel moment is capped at the stem moment. Because n used min(E, MB), this happens
        ' exactly when E exceeds MB, and i then takes the stem value for every later check.
        If i > q Then
            i = q
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> M", "u,stem")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(q / 1000, ("##0.00")) & " kip-ft/ft); therefore ")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "u")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(q / 1000, ("##0.00")) & " kip-ft/ft")
        Else
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " M", "u,stem")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(q / 1000, ("##0.00")) & " kip-ft/ft); no reduction is required.")
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        ' Depth a of the compression block in feet for a 1 ft strip. The steel area per foot (in²
        ' /144 × 12/spacing) times fy in psf is divided by 0.85·f'c in psf. Example: 0.44 in²/ft,
        ' 60000 psi and 4000 psi give a ≈ 0.0539 ft ≈ 0.647 in.
        A = PublicVariables.heellong_As / 144 * (12 / PublicVariables.heellongspcg) * PublicVariables.rebarfy / 0.85 / PublicVariables.concfc

        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "a = A", "s")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "/ 0.85f'", "c")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & Format(PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg), ("##0.0")))
        OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) (" & PublicVariables.rebarfy / 144 & " psi) / (0.85)(" & PublicVariables.concfc / 144 & " psi) = " & Format(A, "##0.00") * 12 & " in.")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)


        ' Effective depth in feet: footing thickness minus cover plus half a bar diameter, both
        ' given in inches. Example: footT 1.5 ft, cover 3 in. and a 0.75 in. bar give d = 1.21875
        ' ft.
        d = PublicVariables.footT - (PublicVariables.heellongcvr + PublicVariables.heellong_db / 2) / 12
        ' Design moment per foot in lb-ft: φ·As·fy·(d − a/2). With the numbers above and φ = 0.9,
        ' this is 0.9·26400·1.1918 ≈ 28320 lb-ft, printed as 28.32 kip-ft/ft.
        phiMn = PublicVariables.Phi_M * (PublicVariables.heellong_As / 144) * (12 / PublicVariables.heellongspcg) * PublicVariables.rebarfy * (d - 0.5 * A)

        OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "M", "n")
        OUTPUT.shift_x(90)
        OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " A", "s")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(d - a/2)")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.shift_x(90)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & PublicVariables.Phi_M & ") (" & Format(PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg), ("##0.0")))
        OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) (" & PublicVariables.rebarfy / 144 & " psi) [(" & Format(d, "##0.00") * 12 & " in.) - (" & Format(A, "##0.00") * 12 / 2 & " in.)] = " & Format(phiMn / 1000, "##0.00") & " kip-ft/ft")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.shift_x(90)

        ' The form shows the demand/capacity ratio Mu/φMn, so values above 1 go with the red NG
        ' branch.
        MainForm.H_M_Label.Text = Format((i / phiMn), ("##0.00"))
        If i > phiMn Then
            MainForm.H_M_Label.ForeColor = Color.Red
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "< M", "u")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(i / 1000, ("##0.00")) & " kip-ft/ft) ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        Else
            MainForm.H_M_Label.ForeColor = Color.Green
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " M", "u")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(i / 1000, ("##0.00")) & " kip-ft/ft) ...OK")
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)

        Dim lod As Single
        ' regio holds the ACI section numbers cited in the headings. For a code string not listed,
        ' it keeps its previous value.
        If PublicVariables.code = "2012 IBC" Or PublicVariables.code = ("2009 IBC") Then
            regio = "12.2 and 12.5"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "25.4.2 and 25.4.3"
        End If

        psi_S = 1
        psi_E = 1
        ' Bars up to 0.75 in. diameter get the 0.8 size factor. The other modification factors
        ' stay at 1.
        If PublicVariables.heellong_db <= 0.75 Then
            psi_T = 0.8
        Else : psi_T = (1)
        End If

        ' cover_spacing is the lesser of half the bar spacing and the cover plus half a bar
        ' diameter, in inches. c_min is added to it and kept at 0.
        cover_spacing = System.Math.Min(PublicVariables.heellongspcg / 2, PublicVariables.heellongcvr + 0.5 * PublicVariables.heellong_db)
        c_min = 0
        If Not PublicVariables.code = "2021 IBC" Then
            lod = 1
            ' For codes other than 2021, bars up to 1.375 in. at spacing of 5 in. or more get the
            ' 0.7 factor on hooked length.
            If PublicVariables.heellong_db <= 1.375 And PublicVariables.heellongspcg >= 5 Then
                psi_C = 0.7
            Else : psi_C = 1
            End If

            ' Straight length in feet. The inner term is in inches, with (cover_spacing+c_min)/db
            ' capped at 2.5 and psi_S·psi_E capped at 1.7. It is floored at 12 in. before dividing by
            ' 12. Dividing by 144 converts fy and f'c to psi.
            L_d = System.Math.Max(12, PublicVariables.heellong_db * (3 * PublicVariables.rebarfy / 144 / 40 / PublicVariables.lambda / System.Math.Sqrt(PublicVariables.concfc / 144)) * (psi_T * System.Math.Min(1.7, psi_S * psi_E) / System.Math.Min(2.5, (cover_spacing + c_min) / PublicVariables.heellong_db))) / 12
            ' Hooked length in feet: the largest of 8·db, 6 in. and 0.02·ψe·ψc·fy·db/(λ√f'c), with
            ' fy and f'c in psi.
            L_dh = System.Math.Max(System.Math.Max(8 * PublicVariables.heellong_db, 6), PublicVariables.heellong_db * 0.02 * psi_E * psi_C * lod * PublicVariables.rebarfy / 144 / PublicVariables.lambda / System.Math.Sqrt(PublicVariables.concfc / 144)) / 12
        End If

        If PublicVariables.code = "2021 IBC" Then
            ' The 2021 path scales hooked length by lod = 1.6. It also sets psi_R by fy in psi:
            ' above 60000 it is 1.15, and above 80000 it is 1.3, because the second test overrides
            ' the first.
            lod = 1.6
            psi_R = 1
            If PublicVariables.rebarfy / 144 > 60000 Then
                psi_R = 1.15
            End If

            If PublicVariables.rebarfy / 144 > 80000 Then
                psi_R = 1.3
            End If

            ' Here psi_C is 1 only when bars are no larger than 1.375 in. and spaced at least 12
            ' bar diameters apart; otherwise it is 1.25.
            If PublicVariables.heellong_db <= 1.375 And PublicVariables.heellongspcg >= 12 * PublicVariables.heellong_db Then
                psi_C = 1
            Else : psi_C = 1.25
            End If

            ' Omega_A rises linearly with f'c below 6000 psi and meets 1 there. Example: 4000 psi
            ' gives 4000/15000 + 0.6 ≈ 0.867.
            If PublicVariables.concfc / 144 < 6000 Then
                Omega_A = PublicVariables.concfc / 144 / 15000 + 0.6
            Else : Omega_A = 1
            End If


            ' Same straight-length expression as the older path, with psi_R added to the
            ' multiplier.
            L_d = System.Math.Max(12, PublicVariables.heellong_db * (3 * PublicVariables.rebarfy / 144 / 40 / PublicVariables.lambda / System.Math.Sqrt(PublicVariables.concfc / 144)) * (psi_T * psi_R * System.Math.Min(1.7, psi_S * psi_E) / System.Math.Min(2.5, (cover_spacing + c_min) / PublicVariables.heellong_db))) / 12
            ' The 2021 hooked length uses db^1.5 with the 0.0182 coefficient, and it has the same
            ' 8·db and 6 in. floors.
            L_dh = System.Math.Max(System.Math.Max(8 * PublicVariables.heellong_db, 6), PublicVariables.heellong_db ^ 1.5 * 0.0182 * psi_E * lod * psi_C * Omega_A * (PublicVariables.rebarfy / 144) / PublicVariables.lambda / System.Math.Sqrt(PublicVariables.concfc / 144)) / 12
        End If

        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Required development length for " & MainForm.ComboBox8.Text & " bars (ACI 318 Sections " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "Straight embedment: ")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "L", "d")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(L_d, "##0.00") & " ft          Hooked embedment: ")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "L", "dh")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(L_dh, "##0.00") & " ft")

        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = ("2012 IBC") Then
            regio = "10.3.5"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "7.3.3.1"
        End If

        ' Stress-block factor β1: 0.85 up to 4000 psi, then 0.05 less per 1000 psi, floored at
        ' 0.65. Example: 5000 psi gives 0.80, and 8000 psi or more gives 0.65.
        If PublicVariables.concfc / 144 <= 4000 Then
            beta1 = 0.85
        Else : beta1 = System.Math.Max(0.65, 0.85 - (PublicVariables.concfc / 144 - 4000) / 1000 * 0.05)
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Flexural Reinforcement (ACI 318 Section " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "ε", "t")
        OUTPUT.shift_x(80)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.003[d/(a/")
        OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "b", "1")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, ") - 1]")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
        OUTPUT.shift_x(80)
        ' Net tensile strain is 0.003·(d/c − 1) with c = a/β1; d and a are both in feet, so the
        ' units cancel. Example: d 1.21875, a 0.0539 and β1 0.85 give c ≈ 0.0634 and ε ≈ 0.0546.
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.003[(" & Format(d, "##0.00") * 12 & " in.)/(" & Format(A, "##0.00") * 12 & " in./" & Format(beta1, "##0.00") & ") - 1] = " & Format(0.003 * (d / (A / beta1) - 1), "##0.000"))

        If PublicVariables.code = "2021 IBC" Then
            ' For 2021 the limit is the yield strain plus 0.003: fy is converted from psf to ksi
            ' and divided by 29000 ksi. Example: 60 ksi gives 0.00207 + 0.003 ≈ 0.00507.
            e_t_min = PublicVariables.rebarfy / 144000 / 29000 + 0.003
        Else : e_t_min = 0.004
        End If

        ' This is the only place H_O_Label is set to OK. The later checks only ever set NG, so
        ' this check must run first, or an earlier NG would be overwritten.
        If 0.003 * (d / (A / beta1) - 1) >= e_t_min Then
            MainForm.H_O_Label.Text = "OK"
            MainForm.H_O_Label.ForeColor = Color.Green
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " " & Format(e_t_min, "##0.0000") & " ...OK")
        Else
            MainForm.H_O_Label.Text = "NG"
            MainForm.H_O_Label.ForeColor = Color.Red
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " < " & Format(e_t_min, "##0.0000") & " ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If

        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = ("2012 IBC") Then
            regio = "10.5.4"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "7.6.1.1"
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Minimum Flexural Reinforcement (ACI 318 Section " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)

        ' As_min is in in² per foot: 0.0018 × 12 in. × h in inches. h = 12 in. gives 0.259.
        If PublicVariables.code = "2021 IBC" Then
            As_min = 0.0216 * PublicVariables.footT * 12
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            OUTPUT.shift_x(95)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.0018")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1)
            OUTPUT.shift_x(95)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (0.0018) (12 in.) (" & Format(PublicVariables.footT * 12, ("##0.00")) & " in.)")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If

        ' For older codes with fy of 60 ksi or more, As_min is the larger of 0.0018·60000/fy and
        ' 0.0014 times the gross area. 108 is 0.0018·60000 and 0.0168 is 0.0014·12. Exactly one of
        ' the two fy branches runs when the code is not 2021.
        If Not PublicVariables.code = "2021 IBC" And PublicVariables.rebarfy / 144000 >= 60 Then
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            OUTPUT.shift_x(95)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= Greater of (0.0018×60,000 /")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "f", "y")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, ") A", "g")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "  and  0.0014")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            As_min = 108 / (PublicVariables.rebarfy / 144) * 12 * PublicVariables.footT * 12
            As_min = System.Math.Max(As_min, 0.0168 * PublicVariables.footT * 12)
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            OUTPUT.shift_x(95)
            ' The displayed formula is chosen by testing which of the two candidates survived the
            ' Max.
            If As_min = 108 / (PublicVariables.rebarfy / 144) * 12 * PublicVariables.footT * 12 Then
                OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & Format(108 / (PublicVariables.rebarfy / 144), "##0.0000") & ") (12 in.) (" & Format(PublicVariables.footT * 12, ("##0.00")) & " in.)")
            Else : OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (" & 0.0014 & ") (12 in.) (" & Format(PublicVariables.footT * 12, ("##0.00")) & " in.)")
            End If
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If

        If Not PublicVariables.code = "2021 IBC" And PublicVariables.rebarfy / 144000 < 60 Then
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "s,min")
            OUTPUT.shift_x(95)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 0.0020")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "A", "g")
            ' Below 60 ksi the ratio is 0.0020; 0.024 is 0.0020 × 12 in. of strip width, times h
            ' in inches.
            As_min = 0.024 * PublicVariables.footT * 12
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            OUTPUT.shift_x(95)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= (0.0020 ) (12 in.) (" & Format(PublicVariables.footT * 12, ("##0.00")) & " in.)")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & Format(As_min, "##0.000"))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft")
        End If

        ' Both sides are in in² per foot: provided area is bar area × 12/spacing.
        If As_min <= PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg) Then
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " A", "s,provided")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg), ("##0.000")))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft)")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " ...OK")
        Else
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> A", "s,provided")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg), ("##0.000")))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft)")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, " ...NG")
            MainForm.H_O_Label.Text = "NG"
            MainForm.H_O_Label.ForeColor = Color.Red
        End If

        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = ("2012 IBC") Then
            regio = "10.5.4"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "7.7.2.3"
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Spacing of Flexural Reinforcement (ACI 318 Section " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "s = " & PublicVariables.heellongspcg & " in.")

        ' Spacing limit is the lesser of 18 in. and three times the footing thickness in inches.
        ' Example: a 1 ft footing gives min(18, 36) = 18 in.
        If PublicVariables.heellongspcg <= System.Math.Min(18, 3 * PublicVariables.footT * 12) Then
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " s", "max")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 3h and 18 in. = " & Format(System.Math.Min(18, 3 * PublicVariables.footT * 12), ("##0.0")) & " in.) ...OK")
        Else
            MainForm.H_O_Label.Text = "NG"
            MainForm.H_O_Label.ForeColor = Color.Red
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> s", "max")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 3h and 18 in. = " & Format(System.Math.Min(18, 3 * PublicVariables.footT * 12), ("##0.0")) & " in.) ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
        OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "Check for Shear")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "At the critical section for shear:")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "Based on the governing load combination for shear ")

        ' Only combinations 1 and 2 print a label for shear; any other m leaves the sentence
        ' without a combination.
        If m = 1 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.4(D + F)]:")
        ElseIf m = 2 Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "[1.2(D + F) + 1.6(L + H)]:")
        End If

        If Not PublicVariables.code = "2021 IBC" Then
            ' Concrete shear strength per foot in pounds. concfc is in psf, so √concfc equals
            ' 12·√f'c(psi). That factor of 12 turns d from feet into inches, while the explicit 12
            ' is the strip width in inches.
            phiVn = PublicVariables.Phi_V * 2 * PublicVariables.lambda * System.Math.Sqrt(PublicVariables.concfc) * 12 * d
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "n")
            OUTPUT.shift_x(90)
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " 2")
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            OUTPUT.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            OUTPUT.shift_x(90)
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = (" & PublicVariables.Phi_V & ") (2) (" & PublicVariables.lambda & ") (")
            OUTPUT.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(d, "##0.00") * 12 & " in.) = " & Format(phiVn / 1000, "##0.00") & " kip/ft")
            MainForm.H_V_Label.Text = Format(P / phiVn, ("##0.00"))
        End If

        If PublicVariables.code = "2021 IBC" Then
            ' Size-effect factor with d converted to inches, capped at 1. Example: d = 1.21875 ft
            ' is 14.625 in., which gives √(2/2.4625) ≈ 0.901.
            psi_V = System.Math.Sqrt(2 / (1 + 12 * d / 10))
            psi_V = System.Math.Min(psi_V, 1)
            ' Longitudinal steel ratio from bar area over spacing times d, all in inches. It is
            ' raised to 0.33 in the shear strength below.
            Rho_w = PublicVariables.heellong_As / (PublicVariables.heellongspcg * (12 * d))
            Vue = 8 * psi_V * PublicVariables.lambda * Rho_w ^ 0.33 * System.Math.Sqrt(PublicVariables.concfc) * 12 * d
            phiVn = PublicVariables.Phi_V * Vue
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "l", "s")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = ")
            OUTPUT.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "2 / (1 + d/10)")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " ")
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " 1  = ")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, Format(psi_V, "##0.000"))
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "          ACI 318 Section 22.5.5.1.3")
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "w")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " = A", "s")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " / (12 in. x d)")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = (" & Format(PublicVariables.heellong_As * (12 / PublicVariables.heellongspcg), ("##0.0")))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "/ft) / (12 in. x " & Format(d, "##0.00") * 12 & " in.) = " & Format(Rho_w, "##0.0000"))
            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.15)
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 8")
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "l", "s")
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(")
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "w")
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ")", "0.33")
            OUTPUT.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 8 (" & Format(psi_V, "##0.000") & ") (" & PublicVariables.lambda & ") (" & Format(Rho_w, "##0.0000"))
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, ")", "0.33")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " (")
            OUTPUT.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(d, "##0.00") * 12 & " in.) = " & Format(Vue / 1000, "##0.00") & " kip/ft")

            ' Upper bound of 5λ√f'c·b·d in pounds per foot, using the same psf-to-psi square-root
            ' conversion as the older formula.
            Vc_max = 5 * PublicVariables.lambda * System.Math.Sqrt(PublicVariables.concfc) * 12 * d
            If Vc_max < Vue Then
                Vue = Vc_max
            End If

            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "c,max")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 5")
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "l")
            OUTPUT.regsubreg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, "f'", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "d")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= 5 (" & PublicVariables.lambda & ") (")
            OUTPUT.reg_sqrt(doc, PublicVariables.page, PublicVariables.gfx, PublicVariables.concfc / 144 & " psi")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, ") (" & Format(d, "##0.00") * 12 & " in.) = " & Format(Vc_max / 1000, "##0.00") & " kip/ft")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " => V", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = " & Format(Vue / 1000, "##0.00") & " kip/ft")

            OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "f")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "n")
            OUTPUT.symb(doc, PublicVariables.page, PublicVariables.gfx, "= f")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "V", "c")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, " = 0.75 (" & Format(Vue / 1000, "##0.00") & ") = ")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, Format(phiVn / 1000, "##0.00") & " kip/ft ")

            MainForm.H_V_Label.Text = Format(P / phiVn, ("##0.00"))
        End If

        ' P is the largest factored heel shear from the loop; it is compared with φVn from
        ' whichever code path ran above.
        If P > phiVn Then
            MainForm.H_V_Label.ForeColor = Color.Red
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "< V", "u")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(P / 1000, ("##0.00")) & " kip/ft) ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        Else
            MainForm.H_V_Label.ForeColor = Color.Green
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " V", "u")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(P / 1000, "##0.00") & " kip/ft) ...OK")
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 2)
        OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "Other Structural Checks:")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)

        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = ("2012 IBC") Then
            regio = "7.12.2.1"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "7.6.4.1"
        End If

        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Minimum Transverse Reinforcement (ACI 318 Section " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, "r", "t")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "= A", "s,t")
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "/ s", "t")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "t =")

        ' Without transverse bars the ratio is 0, so the check fails whenever rho_t_min is positive.
        If PublicVariables.iffoottrns Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(" & Format(2 * PublicVariables.foottrns_As, ("##0.00")))
            ' The transverse ratio takes twice the bar area per spacing over the footing thickness
            ' in inches. Example: 0.2 in² at 12 in. in an 18 in. footing gives 0.4/12/18 ≈
            ' 0.00185.
            rho_t = 2 * PublicVariables.foottrns_As / PublicVariables.foottrnsspcg / (PublicVariables.footT * 12)
            OUTPUT.regsupreg(doc, PublicVariables.page, PublicVariables.gfx, " in.", "2")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, ") / (" & PublicVariables.foottrnsspcg & " in.)(" & Format(PublicVariables.footT * 12, ("##0.00")) & " in.) = " & Format(rho_t, ("##0.0000")))
        Else
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "0.0")
            rho_t = 0
        End If

        ' The transverse minimum reuses As_min from the minimum flexural reinforcement block, so that
        ' block must run first on every code path. As_min is per foot, so rho_t_min divides it by the
        ' 12 in. strip and footT, which must be nonzero.
        rho_t_min = As_min / (12 * PublicVariables.footT * 12)
        If rho_t >= rho_t_min Then
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "  ")
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, ">")
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, " r", "t,min")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(rho_t_min, "##0.0000") & ") ...OK")
        Else
            MainForm.H_O_Label.Text = "NG"
            MainForm.H_O_Label.ForeColor = Color.Red
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "  <")
            OUTPUT.symbsubreg(doc, PublicVariables.page, PublicVariables.gfx, " r", "t,min")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= " & Format(rho_t_min, "##0.0000") & ") ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If

        If PublicVariables.code = "2009 IBC" Or PublicVariables.code = ("2012 IBC") Then
            regio = "7.12.2.2"
        ElseIf PublicVariables.code = ("2015 IBC") Or PublicVariables.code = ("2018 IBC") Or PublicVariables.code = ("2021 IBC") Then
            regio = "7.6.4.1"
        End If

        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "Maximum Spacing of Transverse Reinforcement (ACI 318 Section " & regio & "):")
        OUTPUT.NewLine(doc, PublicVariables.page, PublicVariables.gfx, 1.25)
        OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "s", "t")
        OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "= " & PublicVariables.foottrnsspcg & " in.")

        ' Transverse spacing limit is the lesser of 18 in. and five times the footing thickness in
        ' inches.
        If PublicVariables.foottrnsspcg <= System.Math.Min(18, 5 * PublicVariables.footT * 12) Then
            OUTPUT.under(doc, PublicVariables.page, PublicVariables.gfx, "<")
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, " s", "t,max")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 5h and 18 in. = " & Format(System.Math.Min(18, 5 * PublicVariables.footT * 12), ("##0.0")) & " in.) ...OK")
        Else
            MainForm.H_O_Label.Text = "NG"
            MainForm.H_O_Label.ForeColor = Color.Red
            OUTPUT.regsubreg(doc, PublicVariables.page, PublicVariables.gfx, "> s", "t,max")
            OUTPUT.reg(doc, PublicVariables.page, PublicVariables.gfx, "(= Lesser of 5h and 18 in. = " & Format(System.Math.Min(18, 5 * PublicVariables.footT * 12), ("##0.0")) & " in.) ...")
            OUTPUT.bold(doc, PublicVariables.page, PublicVariables.gfx, "NG")
        End If


    End Sub

End Module
