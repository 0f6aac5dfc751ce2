Imports System.Math

Partial Module Stem_design
    Dim poscover As Single 'clear cover from the face of concrete/masonry to the center of the first layer of rebar in the positive direction (inches)
    Dim negcover As Single 'clear cover from the face of concrete/masonry to the center of the first layer of rebar in the negative direction (inches)
    Dim d_value As Single 'Distance from extreme compression fiber to tension reinforcement (in inches)
    Dim a_value As Single 'Depth of the equivalent rectangular stress block divided by neutral axis depth (in inches) for the positive direction
    Dim d_value_neg As Single 'Distance from extreme compression fiber to tension reinforcement (in inches) in negative direction
    Dim a_value_neg As Single 'Depth of the equivalent rectangular stress block divided by neutral axis depth (in inches) for the negative direction
    Dim beta_1 As Single 'Ratio of depth of rectangular equivalent stress block to depth of the neutral axis
    Dim Rho_w As Single 'Ratio of As to bd for a wall section
    Dim Lambda_s As Single 'size effect modification factor
    Dim As_value As Single 'Area of rebar (in square inches) used in CMU analysis
    Dim As_value_neg As Single 'Area of rebar (in square inches) used in CMU analysis in negative direction
    Dim n_value As Single 'Modular ratio
    Dim Rho_max As Single 'Maximum percentage of rebar area for the section to CMU strain compatibility criteria according to TMS 402
    Dim M_max_base As Single 'Max stem moment at base for the embedded length calculation

    Private Sub RC_stem()
        'This stem design is consistent with the design approach in the PCA Notes 11.5.2
        'The stem is assumed to be cantilever supported on the foundation and is designed as a beam loaded laterally and section is designed for positive and negative moments

        'Maximum moment at the stem section
        'Sections are taken every 1/50 of the stem height (in feet)

        'stressblock factor for RC design (Whitney)
        'Assumed that the concrete is up to 4,000 psi
        If stemconcfc / 144 <= 4000 Then
            beta_1 = 0.85
        Else
            ' Drops 0.05 per 1000 psi above 4000 psi, floored at 0.65. Example: 6000 psi gives
            ' 0.75 and 8000 psi or more gives 0.65. Dividing stemconcfc by 144 turns psf into psi.
            beta_1 = Max(0.65, 0.85 - (stemconcfc / 144 - 4000) / 1000 * 0.05)
        End If

        'The depth of the equivalent circular stress block (Cc=0.85*f'c*ab) divided by neutral axis depth
        'f'c is unfactored here
        a_value = stemlong_As / 144 * (12 / stemlongspcg) * rebarfy / 0.85 / stemconcfc

        'This is the a value in the negative direction
        'Remember that the rebars can be in the positive or negative side based on the rebar placement, which is defined in the Basic Input Table
        If stemlongpos = "Centered layer" Or stemlongpos = "One curtain" Then
            a_value_neg = a_value
        Else
            a_value_neg = stem2long_As / 144 * (12 / stem2longspcg) * rebarfy / 0.85 / stemconcfc
        End If

        'Initial value
        max_M_pos = 0
        max_V_pos = 0
        max_M_neg = 0
        max_V_neg = 0
        M_max_base = 0

        ' h runs 0 to 50, giving 51 sections. Index 50 is the base and is read for M_max_base.
        For h = 0 To 50
            'Consider both rebar layers (one on positive side and one on negative side), so positive value if for the case positive moment
            If stemlongpos <> "Centered layer" Then
                ' d grows linearly from stemT at the top to stemT + stemTtoe + stemTheel at z_stem
                ' = stemH. Cover and bar diameter are in inches and divided by 12, so d is in
                ' feet.
                d_value = stemT + (stemTtoe + stemTheel) * z_stem(h) / stemH - (stemlongcvr + stemlong_db / 2) / 12
                d_value_neg = stemT + (stemTtoe + stemTheel) * z_stem(h) / stemH - (stem2longcvr + stem2long_db / 2) / 12
                'For single rebar fall into one curtain
                If stemlongpos = "One curtain" Then
                    ' With one curtain the negative-direction lever arm is only the cover plus
                    ' half a bar, which is far smaller than d_value.
                    d_value_neg = (stemlongcvr + stemlong_db / 2) / 12
                End If
            Else
                ' With a centered layer the bars sit at mid-thickness, and each direction gains
                ' only its own side's taper.
                d_value = 0.5 * stemT + stemTtoe * z_stem(h) / stemH
                d_value_neg = 0.5 * stemT + stemTheel * z_stem(h) / stemH
            End If

            stem_M(h) = M_RC_SD("P", "S", d_value, h)
            stem_Mh(h) = M_RC_SD("P", "H", d_value, h)

            stem_M_neg(h) = M_RC_SD("N", "S", d_value_neg, h)
            stem_Mh_neg(h) = M_RC_SD("N", "H", d_value_neg, h)

            'max moments
            If stem_M(h) > max_M_pos Then max_M_pos = stem_M(h)
            ' max_M_pos and max_M_neg are also raised by the factored demands in the next loop, so
            ' they end as the largest of all these values.
            If stem_Mh(h) > max_M_pos Then max_M_pos = stem_Mh(h)

            If stem_M_neg(h) > max_M_neg Then max_M_neg = stem_M_neg(h)
            If stem_Mh_neg(h) > max_M_neg Then max_M_neg = stem_Mh_neg(h)
        Next

        For h = 0 To 50
            ' Envelopes reset for each section before the ten combinations are scanned.
            factored_M(h) = 0
            factored_V(h) = 0
            factored_M_Neg(h) = 0
            factored_V_Neg(h) = 0
            Dim M_demand As Single
            Dim V_demand As Single

            ' Ten load combinations from row 1 of the gamma tables.
            For i = 1 To 10
                'Consider pos case
                M_demand = gammaH(1, i) * (backfill_M(h) + passive_M(h)) + gammaF(1, i) * water_M(h) + gammaL(1, i) * (surcharge_M(h) + adjacent_M(h) + axialLL_M(h)) + gammaD(1, i) * axialDL_M(h) + gamma_temp2(1, i) * (topshear_M(h) + topmoment_M(h)) + gamma_temp(1, i) * lateral_M(h) + gammaE(1, i) * seismic_M(h)
                ' Axial and top-moment loads add moment only, so they have no shear term here.
                V_demand = gammaH(1, i) * (backfill_V(h) + passive_V(h)) + gammaF(1, i) * water_V(h) + gammaL(1, i) * (surcharge_V(h) + adjacent_V(h)) + gamma_temp2(1, i) * topshear_V(h) + gamma_temp(1, i) * lateral_V(h) + gammaE(1, i) * seismic_V(h)

                ' Restraint columns map to factors as 0 and 2 to H, 1 to F, 3, 4 and 8 to L, 7 to
                ' D, 9 to gamma_temp2, 5 to gamma_temp and 6 to E. Keep this in step with the
                ' order in which restraint_M and restraint_V are filled.
                M_demand = M_demand + gammaH(1, i) * (restraint_M(h, 0) + restraint_M(h, 2)) + gammaF(1, i) * restraint_M(h, 1) + gammaL(1, i) * (restraint_M(h, 3) + restraint_M(h, 4) + restraint_M(h, 8)) + gammaD(1, i) * restraint_M(h, 7) + gamma_temp2(1, i) * restraint_M(h, 9) + gamma_temp(1, i) * restraint_M(h, 5) + gammaE(1, i) * restraint_M(h, 6)
                V_demand = V_demand + gammaH(1, i) * (restraint_V(h, 0) + restraint_V(h, 2)) + gammaF(1, i) * restraint_V(h, 1) + gammaL(1, i) * (restraint_V(h, 3) + restraint_V(h, 4) + restraint_V(h, 8)) + gammaD(1, i) * restraint_V(h, 7) + gamma_temp2(1, i) * restraint_V(h, 9) + gamma_temp(1, i) * restraint_V(h, 5) + gammaE(1, i) * restraint_V(h, 6)

                ' Envelopes start at 0, so when every combination is negative at a section,
                ' factored_M stays 0 and no positive steel is computed there.
                If M_demand > factored_M(h) Then factored_M(h) = M_demand
                If V_demand > factored_V(h) Then factored_V(h) = V_demand

                ' The negative envelope stores magnitudes, so it compares and sizes like the
                ' positive one.
                If M_demand < 0 And Abs(M_demand) > factored_M_Neg(h) Then factored_M_Neg(h) = Abs(M_demand)
                If V_demand < 0 And Abs(V_demand) > factored_V_Neg(h) Then factored_V_Neg(h) = Abs(V_demand)
            Next

            If factored_M(h) > max_M_pos Then max_M_pos = factored_M(h)
            If factored_V(h) > max_V_pos Then max_V_pos = factored_V(h)
            If factored_M_Neg(h) > max_M_neg Then max_M_neg = factored_M_Neg(h)
            If factored_V_Neg(h) > max_V_neg Then max_V_neg = factored_V_Neg(h)

            'Section 7.3.2.1.in PCA Notes, six assumpations

            'Calculation of area of reinforcing
            'Consider both rebar layers (one on positive side and one on negative side), so positive value if for the case positive moment
            If stemlongpos <> "Centered layer" Then
                ' Recomputed because d_value and d_value_neg still hold the h = 50 values from the
                ' first loop.
                d_value = stemT + z_stem(h) / stemH * (stemTtoe + stemTheel) - (stemlongcvr + stemlong_db / 2) / 12
                d_value_neg = stemT + z_stem(h) / stemH * (stemTtoe + stemTheel) - (stem2longcvr + stem2long_db / 2) / 12
                'For single rebar fall into one curtain
                If stemlongpos = "One curtain" Then
                    d_value_neg = (stemlongcvr + stemlong_db / 2) / 12
                End If
            Else
                d_value = 0.5 * stemT + stemTtoe * z_stem(h) / stemH
                d_value_neg = 0.5 * stemT + stemTheel * z_stem(h) / stemH
            End If

            If factored_M(h) > 0 Then
                ' Smaller root of Mu/phi = As*fy*(d - As*fy/(1.7*f'c*b)) with b = 1 ft, so the
                ' result is steel area per foot of wall in the units of d squared. If the moment
                ' exceeds what the section can reach, the radicand goes negative and Math.Sqrt
                ' gives NaN.
                req_As(h) = 1.7 * stemconcfc * d_value / 2 / rebarfy - 0.5 * Sqrt(2.89 * ((stemconcfc * d_value / rebarfy) ^ 2) - 6.8 * stemconcfc * factored_M(h) / Phi_M / (rebarfy ^ 2))

                'Consider embedded length if it is in footing
                If stemembed = "Hooked" Then
                    ' Dividing by the development factor raises the required area proportionally
                    ' when the factor is below 1.
                    req_As(h) = req_As(h) / Ldh_factor(h)
                Else
                    req_As(h) = req_As(h) / Ld_factor(h)
                End If
            End If
            'For negative moment
            If factored_M_Neg(h) > 0 Then
                req_As_neg(h) = 1.7 * stemconcfc * d_value_neg / 2 / rebarfy - 0.5 * Sqrt(2.89 * ((stemconcfc * d_value_neg / rebarfy) ^ 2) - 6.8 * stemconcfc * factored_M_Neg(h) / Phi_M / (rebarfy ^ 2))
                'Consider embedded length if it is in footing
                If stemembed = "Hooked" Then
                    req_As_neg(h) = req_As_neg(h) / Ldh_neg_factor(h)
                Else
                    req_As_neg(h) = req_As_neg(h) / Ld_neg_factor(h)
                End If
            End If


            'Section 7.3  Shear in reinforced concrete
            'Shear strength of regular concrete
            If code <> "2021 IBC" Then
                'The shear strength for reinforced regular concrete
                Stem_Vn(h) = Phi_V * 2 * lambda * Sqrt(stemconcfc) * 12 * d_value
                ' With stemconcfc in psf, Sqrt(stemconcfc) is 12 times sqrt(f'c in psi), so this
                ' equals phi*2*lambda*sqrt(f'c psi)*(12 in)*(12d in) per foot.
                Stem_Vn_neg(h) = Phi_V * 2 * lambda * Sqrt(stemconcfc) * 12 * d_value_neg
            End If

            'Cl. 22.5.5.1(c)
            If code = "2021 IBC" Then
                'Size effect factor
                'The depth in feet is converted to inches for ACI 22.5.5.1.3
                Lambda_s = Math.Sqrt(2 / (1 + 12 * d_value / 10))
                ' Capped at 1 so a section shallower than 10 in gets no increase. Example: d = 1.5
                ' ft = 18 in gives Sqrt(2/2.8) = 0.845.
                Lambda_s = Min(Lambda_s, 1.0F)
                'Reinforcement ratio
                Rho_w = stemlong_As / (stemlongspcg * (12 * d_value))
                ' The 0.33 exponent stands in for the cube root of Rho_w.
                Stem_Vn(h) = Phi_V * 8 * Lambda_s * lambda * Rho_w ^ 0.33 * Sqrt(stemconcfc) * 12 * d_value

                'Negative Vn
                'Size effect factor
                'The depth in feet is converted to inches for ACI 22.5.5.1.3
                Lambda_s = Math.Sqrt(2 / (1 + 12 * d_value_neg / 10))
                Lambda_s = Min(Lambda_s, 1.0F)
                'Reinforcement ratio
                Rho_w = stem2long_As / (stem2longspcg * (12 * d_value_neg))
                Stem_Vn_neg(h) = Phi_V * 8 * Lambda_s * lambda * Rho_w ^ 0.33 * Sqrt(stemconcfc) * 12 * d_value_neg
            End If

            ' max_V_pos and max_V_neg also take the shear capacities, not only the factored
            ' demands.
            If Stem_Vn(h) > max_V_pos Then max_V_pos = Stem_Vn(h)

            If Stem_Vn_neg(h) > max_V_neg Then max_V_neg = Stem_Vn_neg(h)
        Next

        'moment at the base (stem and footing connection)
        'Each segment is Stem_Height/50
        M_max_base = factored_M(50)

    End Sub

    'CMU stem design procedure
    'This stem design consistent with the stem design in the PCA Notes (stress superposition procedure) 
    Private Sub CMU_stem()
        'For 2012 IBC, OK
        d_value = stemT - (0.375 + poscover + stemlong_db / 2) / 12
        'area of reinflocing bar for one section;1 stem section=1 block cell
        As_value = stemlong_As / 144 * (12 / stemlongspcg) 'This value is consistent with PCA notes
        'The depth of the equivalent circular stress block (Cc=0.8*f'm*ab) divided by neutral axis depth
        'This is consistent with 2007 OSSC published paper
        a_value = As_value * rebarfy / 0.8 / cmufm

        'This is the a value in the negative direction
        'Remember that the rebars can be in the positive or negative side based on the rebar placement, which is defined in the Basic Input Table
        If stemlongpos = "Centered" Then
            ' Only the exact string "Centered" makes the negative direction reuse the positive
            ' depth, area and stress block.
            d_value_neg = d_value
            As_value_neg = As_value
            a_value_neg = a_value
        Else
            ' Inch dimensions are converted to feet, matching d_value.
            d_value_neg = stemT - (0.375 + negcover + stem2long_db / 2) / 12
            As_value_neg = stem2long_As / 144 * (12 / stem2longspcg)
            a_value_neg = As_value_neg * rebarfy / 0.8 / cmufm
        End If

        '900 f'm should be multiplied by lightweight concrete factor (concrete weight/150 pcf)
        n_value = 29000000.0F / (900 * cmufm / 144)
        ' Phi_M and Phi_V are module-wide and stay at these masonry values after this sub returns.
        Phi_M = 0.9

        'Max reinforcing area
        'The max resitance factor, phi_V=0.8
        Phi_V = 0.8
        'Max reinforcing, pcf
        'Density (unit weight) of concrete masonry = 100 pcf
        'lambda_Delta is deformation capacity factor
        'strain_rebar=the smaller of strain at PL= 0.0025 or 1.5 fy/2.9*10^7 toward the referenced masonry strength fm
        Rho_max = 0.64 * cmufm * 0.0025 / rebarfy / (0.0025 + 1.5 * rebarfy / 144 / 29000000.0#)

        'Initial value
        max_M_pos = 0
        max_V_pos = 0
        max_M_neg = 0
        max_V_neg = 0
        M_max_base = 0
        'Flag for M and Vcol calculate
        If (CMUAnalysis = "ASD") Then
            'Maximum moment at the stem section
            'Sections are taken every 1/50 of the stem height (in feet)
            'For rigorous analysis
            'Cantilever
            For h = 0 To 50
                'Consider M+
                stem_M(h) = M_CMU_ASD("P", "S", d_value, h)
                stem_Mh(h) = M_CMU_ASD("P", "H", d_value, h)

                'Consider M-
                stem_M_neg(h) = M_CMU_ASD("N", "S", d_value_neg, h)
                stem_Mh_neg(h) = M_CMU_ASD("N", "H", d_value_neg, h)

                'max moments
                If stem_M(h) > max_M_pos Then max_M_pos = stem_M(h)
                If stem_Mh(h) > max_M_pos Then max_M_pos = stem_Mh(h)

                If stem_M_neg(h) > max_M_neg Then max_M_neg = stem_M_neg(h)
                If stem_Mh_neg(h) > max_M_neg Then max_M_neg = stem_Mh_neg(h)
            Next
        End If
        If (CMUAnalysis = "Strength") Then
            'Reference ACI 530.1-02 page33
            'Factor used to transform the area of reinforcement to units of equivalent masonry area
            'Cantilever
            For h = 0 To 50
                'Consider  M+
                stem_M(h) = Phi_M * M_CMU_SD("P", "S", d_value, h)
                ' Phi_M is applied to the strength results before they enter the maxima.
                stem_Mh(h) = Phi_M * M_CMU_SD("P", "H", d_value, h)

                'Consider M-
                stem_M_neg(h) = Phi_M * M_CMU_SD("N", "S", d_value_neg, h)
                stem_Mh_neg(h) = Phi_M * M_CMU_SD("N", "H", d_value_neg, h)

                'max moments
                If stem_M(h) > max_M_pos Then max_M_pos = stem_M(h)
                If stem_Mh(h) > max_M_pos Then max_M_pos = stem_Mh(h)

                If stem_M_neg(h) > max_M_neg Then max_M_neg = stem_M_neg(h)
                If stem_Mh_neg(h) > max_M_neg Then max_M_neg = stem_Mh_neg(h)
            Next
        End If
        For h = 0 To 50
            factored_M(h) = 0
            factored_V(h) = 0
            factored_M_Neg(h) = 0
            factored_V_Neg(h) = 0
            Dim M_demand As Single 'Demand moment
            Dim V_demand As Single 'Demand shear

            ' Row 1 of the gamma tables holds the strength factors and row 2 the ASD factors.
            Dim Analysis_Index As Integer = 1 ' default to load factor on LSD

            If (CMUAnalysis = "ASD") Then
                Analysis_Index = 2
            End If

            For i = 1 To 10
                'Consider pos case which is going to generate tension
                M_demand = gammaH(Analysis_Index, i) * (backfill_M(h) + passive_M(h)) + gammaF(Analysis_Index, i) * water_M(h) + gammaL(Analysis_Index, i) * (surcharge_M(h) + adjacent_M(h) + axialLL_M(h)) + gammaD(Analysis_Index, i) * axialDL_M(h) + gamma_temp2(Analysis_Index, i) * (topshear_M(h) + topmoment_M(h)) + gamma_temp(Analysis_Index, i) * lateral_M(h) + gammaE(Analysis_Index, i) * seismic_M(h)
                V_demand = gammaH(Analysis_Index, i) * (backfill_V(h) + passive_V(h)) + gammaF(Analysis_Index, i) * water_V(h) + gammaL(Analysis_Index, i) * (surcharge_V(h) + adjacent_V(h)) + gamma_temp2(Analysis_Index, i) * topshear_V(h) + gamma_temp(Analysis_Index, i) * lateral_V(h) + gammaE(Analysis_Index, i) * seismic_V(h)

                'Includes restraint effects
                M_demand = M_demand + gammaH(Analysis_Index, i) * (restraint_M(h, 0) + restraint_M(h, 2)) + gammaF(Analysis_Index, i) * restraint_M(h, 1) + gammaL(Analysis_Index, i) * (restraint_M(h, 3) + restraint_M(h, 4) + restraint_M(h, 8)) + gammaD(Analysis_Index, i) * restraint_M(h, 7) + gamma_temp2(Analysis_Index, i) * restraint_M(h, 9) + gamma_temp(Analysis_Index, i) * restraint_M(h, 5) + gammaE(Analysis_Index, i) * restraint_M(h, 6)
                V_demand = V_demand + gammaH(Analysis_Index, i) * (restraint_V(h, 0) + restraint_V(h, 2)) + gammaF(Analysis_Index, i) * restraint_V(h, 1) + gammaL(Analysis_Index, i) * (restraint_V(h, 3) + restraint_V(h, 4) + restraint_V(h, 8)) + gammaD(Analysis_Index, i) * restraint_V(h, 7) + gamma_temp2(Analysis_Index, i) * restraint_V(h, 9) + gamma_temp(Analysis_Index, i) * restraint_V(h, 5) + gammaE(Analysis_Index, i) * restraint_V(h, 6)

                If M_demand > factored_M(h) Then factored_M(h) = M_demand
                If V_demand > factored_V(h) Then factored_V(h) = V_demand

                'Consider neg case
                If M_demand < 0 And Abs(M_demand) > factored_M_Neg(h) Then factored_M_Neg(h) = Abs(M_demand)
                If V_demand < 0 And Abs(V_demand) > factored_V_Neg(h) Then factored_V_Neg(h) = Abs(V_demand)
            Next

            'Select max value
            If factored_M(h) > max_M_pos Then max_M_pos = factored_M(h)
            If factored_V(h) > max_V_pos Then max_V_pos = factored_V(h)

            If factored_M_Neg(h) > max_M_neg Then max_M_neg = factored_M_Neg(h)
            If factored_V_Neg(h) > max_V_neg Then max_V_neg = factored_V_Neg(h)

            'PCA notes Example 12.3

            If CMUAnalysis = "Strength" Then
                ' req_As and req_As_neg are not cleared in this sub, so when A_s_possible is False
                ' they keep whatever they held before.
                If A_s_possible Then
                    'Calculation of area of reinforcing
                    If factored_M(h) > 0 Then
                        ' Mu/Phi_M is passed, so A_s_SD receives the nominal moment required.
                        req_As(h) = A_s_SD(factored_M(h) / Phi_M, d_value)
                        'Consider embedded length if it is in footing
                        If stemembed = "Hooked" Then
                            req_As(h) = req_As(h) / Ldh_factor(h)
                        Else
                            req_As(h) = req_As(h) / Ld_factor(h)
                        End If
                    End If
                    'For negative moment
                    If factored_M_Neg(h) > 0 Then
                        req_As_neg(h) = A_s_SD(factored_M_Neg(h) / Phi_M, d_value_neg)
                        'Consider embedded length if it is in footing
                        If stemembed = "Hooked" Then
                            req_As_neg(h) = req_As_neg(h) / Ldh_neg_factor(h)
                        Else
                            req_As_neg(h) = req_As_neg(h) / Ld_neg_factor(h)
                        End If
                    End If
                End If
                'Shear strength of the masonry section
                Stem_Vn(h) = Phi_V * 2.25 * Sqrt(cmufm / 144) * (stemT * 12 - 0.375) * 12
                ' The masonry shear capacity does not depend on bar position, so both directions
                ' use the same value.
                Stem_Vn_neg(h) = Stem_Vn(h)
            End If

            If CMUAnalysis = "ASD" Then
                'Cl. 2.3.1 and 2.3.8 Working stress design
                'fb=0.33fm (Sec.2.3.1)
                'fv=1.125*sqrt(fm') (sec.2.3.8)
                If A_s_possible Then
                    If factored_M(h) > 0 Then
                        ' ASD demand uses row 2 factors and is passed without Phi_M.
                        req_As(h) = A_s_ASD(factored_M(h), d_value)
                        'Consider embedded length if it is in footing
                        If stemembed = "Hooked" Then
                            req_As(h) = req_As(h) / Ldh_factor(h)
                        Else
                            req_As(h) = req_As(h) / Ld_factor(h)
                        End If
                    End If
                    'For negative moment
                    If factored_M_Neg(h) > 0 Then
                        req_As_neg(h) = A_s_ASD(factored_M_Neg(h), d_value_neg)
                        'Consider embedded length if it is in footing
                        If stemembed = "Hooked" Then
                            req_As_neg(h) = req_As_neg(h) / Ldh_neg_factor(h)
                        Else
                            req_As_neg(h) = req_As_neg(h) / Ld_neg_factor(h)
                        End If
                    End If
                End If
                If code = "2009 IBC" Then
                    ' For 2009 IBC the coefficient is 1.0 on sqrt(f'm); later code years use
                    ' 1.125. Any other code string leaves Stem_Vn as it was.
                    Stem_Vn(h) = 1 * Sqrt(cmufm / 144) * (stemT * 12 - 0.375) * 12
                    'CMU stem no need to consider the seismic demand, and the single rebar falls in one curtain
                    Stem_Vn_neg(h) = Stem_Vn(h)
                ElseIf code = "2012 IBC" Or code = "2015 IBC" Or code = "2018 IBC" Or code = "2021 IBC" Then
                    ' (stemT*12 - 0.375) is the wall thickness in inches less the same 0.375 in
                    ' deducted from d, times 12 in of width.
                    Stem_Vn(h) = 1.125 * Sqrt(cmufm / 144) * (stemT * 12 - 0.375) * 12
                    Stem_Vn_neg(h) = Stem_Vn(h)
                End If
            End If

            If Stem_Vn(h) > max_V_pos Then max_V_pos = Stem_Vn(h)

            If Stem_Vn_neg(h) > max_V_neg Then max_V_neg = Stem_Vn_neg(h)
        Next

        'moment at the base (stem and footing connection)
        'Each segment is Stem_H/50
        M_max_base = factored_M(50)
    End Sub
End Module
