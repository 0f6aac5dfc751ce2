' Computes the horizontal passive soil resistance on the wall and its footing key. It writes the
' derivation to the PDF report and fills the module-level result values. Sub passive first decides
' whether any passive soil counts at all; if none does, it zeroes F_passive_H, passive_V and
' passive_M and prints nothing. Otherwise it prints the pressure coefficient and finds the
' pressures at the top and bottom of the resisting block for one of three key layouts. It then
' sets the total force and its lever arm, draws the diagram, and builds shear and moment at each
' stem point. When ifrestd is set, it also fills column 1 of two_in_incrmnt before calling
' FEM_calc with "passive".
Imports System.Math
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Module passive_calcs
    Dim doc As New PdfDocument

    ''' <summary>
    ''' doc is taken ByRef untyped and handed to every Output call together with page and gfx from
    ''' the enclosing scope, so all drawing lands in the caller's document in call order.
    ''' </summary>
    Sub passive(ByRef doc)
        Dim D_passive1, D_passive2, P_passive1, P_passive2, top, sigma_z As Single

        ' "Neglect" skips the report section entirely; the results are zeroed so that later stages
        ' reading these arrays see no passive resistance on the stem.
        If passanalysis = "Neglect" Then

            F_passive_H = 0

            ' Indices 0 to 50 match the stem point loop further down, so every z_stem(i) point
            ' gets a defined value.
            For i = 0 To 50
                passive_V(i) = 0
                passive_M(i) = 0
            Next

        Else

            ' With a key the resisting block reaches passD + keyD, so soil counts only when the
            ' ignored top layer is not thicker than that. For example, passD 3, keyD 1 and
            ' passignrD 4 is not greater than 4, so the code goes on with D_passive1 of 0 and a
            ' zero force.
            If ifkey = True And passignrD > passD + keyD Then

                F_passive_H = 0

                For i = 0 To 50
                    passive_V(i) = 0
                    passive_M(i) = 0
                Next

            ElseIf ifkey = False And passignrD > passD Then

                ' Without a key the block ends at passD, so an ignored layer deeper than passD
                ' leaves no resisting soil.
                F_passive_H = 0

                For i = 0 To 50
                    passive_V(i) = 0
                    passive_M(i) = 0
                Next

            Else
                ' The passive section always starts on a fresh page.
                Output.Addpage(doc, page, gfx)
                Output.bold(doc, page, gfx, "PASSIVE PRESSURE")

                ' top holds the vertical position right after the heading and is passed to
                ' passive_disp later, so the diagram is placed relative to the start of this
                ' section.
                top = dispYLOC

                Output.NewLine(doc, page, gfx, 15)

                Output.reg(doc, page, gfx, "Analysis Method: ")
                ' Only the coefficient text differs between methods; EFP prints no coefficient
                ' because its pressure uses passEFPgamma directly.
                If passanalysis = "EFP" Then
                    Output.reg(doc, page, gfx, "Equivalent Fluid Pressure (EFP)")
                ElseIf passanalysis = "At-Rest" Then
                    Output.reg(doc, page, gfx, " At-Rest Earth Pressure Theory")
                    Output.NewLine(doc, page, gfx, 2)
                    Output.regsubreg(doc, page, gfx, "K", "o")
                    Output.shift_x(100)
                    Output.reg(doc, page, gfx, "= [1 - sin(")
                    Output.symb(doc, page, gfx, "f")
                    Output.reg(doc, page, gfx, ")] = [1 - sin(" & passphi & ")] = " & Format(k_passive, "##0.00"))
                Else
                    Output.reg(doc, page, gfx, passanalysis & " Active Earth Pressure Theory")
                    Output.NewLine(doc, page, gfx, 2)
                    Output.regsubreg(doc, page, gfx, "K", "p")
                    Output.shift_x(100)
                    Output.regsupreg(doc, page, gfx, "= tan", "2")
                    Output.reg(doc, page, gfx, "(45° + ")
                    Output.symb(doc, page, gfx, "f ")
                    Output.reg(doc, page, gfx, "/2)")
                    Output.regsupreg(doc, page, gfx, " = tan", "2")
                    Output.reg(doc, page, gfx, "(45 + " & passphi & "/2) = " & Format(k_passive, "##0.0"))

                End If

                ' Each of the three block layouts below sets D_passive1/2 and P_passive1/2 for
                ' passive_disp, then a negative F_passive_H and a dF_passive_H. In every branch,
                ' dF_passive_H is measured from depth passD - passignrD, positive upward.
                If ifkey And ifpassonlytokey Then
                    ' Only the key face resists here: the block runs from depth passD - passignrD
                    ' down a further keyD, so the pressure is a trapezoid from P_passive1 to
                    ' P_passive2.
                    D_passive1 = (passD - passignrD)
                    D_passive2 = (passD - passignrD + keyD)
                    If passanalysis = "EFP" Then
                        P_passive1 = D_passive1 * passEFPgamma
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= H ")
                        Output.symbsubreg(doc, page, gfx, "g", "EFP")
                        Output.reg(doc, page, gfx, " = (" & Format(D_passive1, "##.00") & " ft) (" & passEFPgamma & " psf/ft) = " & Format(P_passive1, "##.0") & " psf")

                        P_passive2 = D_passive2 * passEFPgamma
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "2")
                        Output.reg(doc, page, gfx, "= H ")
                        Output.symbsubreg(doc, page, gfx, "g", "EFP")
                        Output.reg(doc, page, gfx, " = (" & Format(D_passive2, "##.00") & " ft) (" & passEFPgamma & " psf/ft) = " & Format(P_passive2, "##.0") & " psf")

                    ElseIf passanalysis = "Rankine" Then
                        ' Rankine adds the cohesion term 2c√Kp to γHKp, so the pressure is nonzero
                        ' even at H = 0 when passc > 0.
                        P_passive1 = (k_passive * D_passive1 * passgamma + 2 * passc * k_passive ^ 0.5)
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "p")
                        Output.reg(doc, page, gfx, "+ 2 c  ")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "p")
                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, "- 2 (" & passc & ")")
                        Output.reg(doc, page, gfx, " ")
                        Output.reg_sqrt(doc, page, gfx, Format(k_passive, "##0.0"))
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                        P_passive2 = (k_passive * D_passive2 * passgamma + 2 * passc * k_passive ^ 0.5)
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "2")
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "p")
                        Output.reg(doc, page, gfx, "+ 2 c  ")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "p")
                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive2, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, "- 2 (" & passc & ")")
                        Output.reg(doc, page, gfx, " ")
                        Output.reg_sqrt(doc, page, gfx, Format(k_passive, "##0.0"))
                        Output.reg(doc, page, gfx, " = " & Format(P_passive2, "##.0") & " psf")

                    Else

                        ' At-Rest, Coulomb and any other method name share γHK using k_passive;
                        ' only the printed subscript, o or p, differs.
                        P_passive1 = k_passive * D_passive1 * passgamma
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "1")

                        If passanalysis = "At-Rest" Then
                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "o")
                        Else
                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "p")
                        End If

                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                        P_passive2 = k_passive * D_passive2 * passgamma
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "2")
                        If passanalysis = "At-Rest" Then
                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "o")
                        Else

                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "p")
                        End If
                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive2, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, " = " & Format(P_passive2, "##.0") & " psf")

                    End If

                    ' Trapezoid resultant over keyD; e.g. keyD 1, P1 100 and P2 200 give F =
                    ' -1·300/2 = -150.
                    F_passive_H = -keyD * (P_passive1 + P_passive2) / 2
                    ' keyD(2P1+P2)/(3(P1+P2)) is the centroid height above the key bottom, so keyD
                    ' minus it is the depth below the reference. With the numbers above, 1 -
                    ' 400/900 = 0.556, so dF = -0.556.
                    dF_passive_H = -(keyD - keyD * (2 * P_passive1 + P_passive2) / (3 * (P_passive1 + P_passive2)))

                ElseIf ifkey And Not ifpassonlytokey Then
                    ' The whole depth, key included, acts as one triangle; zero D_passive2 and
                    ' P_passive2 tell passive_disp there is no second level.
                    D_passive2 = 0
                    P_passive2 = 0
                    D_passive1 = passD - passignrD + keyD

                    If passanalysis = "EFP" Then
                        P_passive1 = D_passive1 * passEFPgamma
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= H ")
                        Output.symbsubreg(doc, page, gfx, "g", "EFP")
                        Output.reg(doc, page, gfx, " = (" & Format(D_passive1, "##.00") & " ft) (" & passEFPgamma & " psf/ft) = " & Format(P_passive1, "##.0") & " psf")

                    ElseIf passanalysis = "Rankine" Then
                        P_passive1 = (k_passive * D_passive1 * passgamma + 2 * passc * k_passive ^ 0.5)
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "p")
                        Output.reg(doc, page, gfx, "+ 2 c  ")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "p")
                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, "- 2 (" & passc & ")")
                        Output.reg(doc, page, gfx, " ")
                        Output.reg_sqrt(doc, page, gfx, Format(k_passive, "##0.0"))
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                    Else
                        P_passive1 = k_passive * D_passive1 * passgamma
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "1")

                        If passanalysis = "At-Rest" Then
                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "o")
                        Else

                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "p")
                        End If

                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                    End If

                    ' Triangle resultant: half the base pressure times the depth.
                    F_passive_H = -D_passive1 * P_passive1 / 2
                    ' The centroid sits D_passive1/3 above the block bottom, which lies keyD below
                    ' the reference depth; e.g. D1 4 and keyD 1 give 4/3 - 1 = 0.333.
                    dF_passive_H = D_passive1 / 3 - keyD


                ElseIf Not ifkey Then
                    D_passive2 = 0
                    P_passive2 = 0
                    ' With no key the block is just the counted soil, from passignrD down to
                    ' passD.
                    D_passive1 = passD - passignrD

                    If passanalysis = "EFP" Then
                        P_passive1 = D_passive1 * passEFPgamma
                        Output.NewLine(doc, page, gfx, 1)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= H ")
                        Output.symbsubreg(doc, page, gfx, "g", "EFP")
                        Output.reg(doc, page, gfx, " = (" & Format(D_passive1, "##.00") & " ft) (" & passEFPgamma & " psf/ft) = " & Format(P_passive1, "##.0") & " psf")

                    ElseIf passanalysis = "Rankine" Then
                        P_passive1 = (k_passive * D_passive1 * passgamma + 2 * passc * k_passive ^ 0.5)
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "1")
                        Output.reg(doc, page, gfx, "= ")
                        Output.symb(doc, page, gfx, "g")
                        Output.regsubreg(doc, page, gfx, " H K", "p")
                        Output.reg(doc, page, gfx, "+ 2 c  ")
                        Output.regsubreg_sqrt(doc, page, gfx, "K", "p")
                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, "- 2 (" & passc & ")")
                        Output.reg(doc, page, gfx, " ")
                        Output.reg_sqrt(doc, page, gfx, Format(k_passive, "##0.0"))
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                    Else
                        P_passive1 = k_passive * D_passive1 * passgamma
                        Output.NewLine(doc, page, gfx, 2)
                        Output.symbsubreg(doc, page, gfx, "s", "1")

                        If passanalysis = "At-Rest" Then
                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "o")
                        Else

                            Output.reg(doc, page, gfx, "= ")
                            Output.symb(doc, page, gfx, "g")
                            Output.regsubreg(doc, page, gfx, " H K", "p")
                        End If

                        Output.reg(doc, page, gfx, " = (" & passgamma & " pcf)(" & Format(D_passive1, "##.00") & " ft) (" & Format(k_passive, "##0.0") & ")")
                        Output.reg(doc, page, gfx, " = " & Format(P_passive1, "##.0") & " psf")

                    End If

                    ' Example: D1 3 with EFP 300 psf/ft gives P1 900 psf, F = -3·900/2 = -1350 and
                    ' dF = 1 above the block bottom.
                    F_passive_H = -D_passive1 * P_passive1 / 2
                    dF_passive_H = D_passive1 / 3
                End If

                ' Drawn after all branches so it receives whichever pressures were set; P_passive2
                ' is 0 for the single-triangle layouts.
                Output.passive_disp(doc, page, gfx, top, D_passive1, D_passive2, P_passive1, P_passive2)

                For i = 0 To 50
                    ' Passive soil against the stem has depth passD - passignrD - footT, since the
                    ' footing thickness is excluded. Points at or above the cutoff stemH minus
                    ' that depth get nothing, and points beyond it use d = z_stem(i) - stemH +
                    ' passD - passignrD - footT. For example, stemH 10, passD 4, passignrD 1 and
                    ' footT 1.5 give a cutoff of 8.5, and z 9.5 gives d 1.
                    If z_stem(i) <= stemH - (passD - passignrD - footT) Then
                        passive_V(i) = 0
                        passive_M(i) = 0
                    Else

                        If passanalysis = "EFP" Then
                            sigma_z = passEFPgamma * (z_stem(i) - stemH + passD - passignrD - footT)
                        ElseIf passanalysis = "At-Rest" Then
                            sigma_z = k_passive * (z_stem(i) - stemH + passD - passignrD - footT) * passgamma
                        Else
                            If passanalysis = "Coulomb" Then _
                                sigma_z = k_passive * (z_stem(i) - stemH + passD - passignrD - footT) * passgamma

                            ' Max keeps the Rankine pressure from going below zero.
                            If passanalysis = "Rankine" Then _
                                sigma_z = Max(0, k_passive * (z_stem(i) - stemH + passD - passignrD - footT) * passgamma + 2 * passc * k_passive ^ 0.5)
                        End If

                        ' Shear treats the load as a triangle with value sigma_z at depth d, and
                        ' moment uses a lever of d/3. Continuing with EFP 300: sigma_z 300, V
                        ' -150, M -50.
                        passive_V(i) = -sigma_z * (z_stem(i) - stemH + passD - passignrD - footT) / 2
                        passive_M(i) = passive_V(i) * (z_stem(i) - stemH + passD - passignrD - footT) / 3
                    End If
                Next

                ' The table has Math.Ceiling(stemH * 6) rows, e.g. stemH 10 gives 60 rows indexed
                ' 0 to 59. Column 0 positions are compared with the same cutoff as the stem loop,
                ' and column 1 is overwritten, with zero above the cutoff.
                If ifrestd Then
                    For ii = 0 To Math.Ceiling(stemH * 6) - 1

                        If two_in_incrmnt(ii, 0) <= stemH - (passD - passignrD - footT) Then
                            two_in_incrmnt(ii, 1) = 0
                        Else
                            If passanalysis = "EFP" Then
                                ' EFP uses passEFPgamma alone; every other method, Rankine
                                ' included, uses k_passive·passgamma with no cohesion term.
                                two_in_incrmnt(ii, 1) = -0.08335 * passEFPgamma * (0.1667 + 2 * (two_in_incrmnt(ii, 0) - stemH + passD - passignrD - footT))
                            Else
                                two_in_incrmnt(ii, 1) = -0.08335 * k_passive * (0.1667 + 2 * (two_in_incrmnt(ii, 0) - stemH + passD - passignrD - footT)) * passgamma
                            End If
                        End If
                    Next

                    ' FEM_calc runs only after column 1 of every row has been rewritten, with
                    ' "passive" as its argument.
                    FEM_calc("passive")
                End If
            End If
        End If

    End Sub


End Module
