Imports System.Windows.Forms

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Fonts
Module surcharge_calcs
    Dim doc As New PdfSharp.Pdf.PdfDocument
    ''' <summary>
    ''' The parameter named doc shadows the module-level doc field, so every Output call inside this
    ''' routine writes to the document the caller passes in.
    ''' </summary>
    Public Sub surcharge(ByRef doc)
        Dim h, h_foot, H_surcharge As Single

        ' Rise of the sloping backfill over the heel: the horizontal run is backH times tan(90° −
        ' thetastem) plus heelW, and the rise is that run times tan(alpha), with degrees converted
        ' to radians. With thetastem = 90, Tan(0) = 0, so only heelW counts; heelW = 4 and alpha =
        ' 10 give h ≈ 0.71.
        h = (backH * Math.Tan(Math.PI / 2 - thetastem * Math.PI / 180) + heelW) * Math.Tan(alpha * Math.PI / 180)

        ' Key depth counts toward the loaded height only when a key exists and ifadjustkeypress is
        ' off; the same test later lowers the horizontal force's lever arm.
        If ifkey = True And ifadjustkeypress = False Then
            h_foot = footT + keyD

        Else
            h_foot = footT

        End If

        ' Loaded height spans the backfill, the slope rise and the footing (plus any key), so the
        ' horizontal force covers more than the stem's retained height.
        H_surcharge = backH + h + h_foot

        Dim unisur_loc_y As Single


        ' With no uniform surcharge, both forces and all 51 stem shear and moment entries are
        ' zeroed, so later totals get no surcharge share; the dF lever arms keep whatever values
        ' they already had.
        If ifunisur = False Then

            F_surcharge_H = 0
            F_surcharge_V = 0

            For i = 0 To 50 '51 entries

                surcharge_V(i) = 0
                surcharge_M(i) = 0

            Next i

        Else

            Output.Addpage(doc, page, gfx)
            Output.bold(doc, page, gfx, "UNIFORM SURCHARGE PRESSURE")
            ' Vertical position of the section heading, kept so surcharge_disp can draw at the
            ' same place after the text below is written.
            unisur_loc_y = dispYLOC

            Output.NewLine(doc, page, gfx, 15)


            Dim str_sur As Single

            Output.reg(doc, page, gfx, "Analysis Method: ")
            If analysis = "EFP" Then
                Output.reg(doc, page, gfx, "Equivalent Fluid Pressure (EFP)")

                ' Under EFP the coefficient is unisurK, printed as the ratio EFPgamma/gamma; K =
                ' 0.35 and p = 250 psf give 87.5 psf.
                str_sur = unisurK * unisurP

                Output.NewLine(doc, page, gfx, 1)
                ' Picks only the printed subscript: o when ifrestd is set, a otherwise; the number
                ' used is unchanged.
                If ifrestd = True Then
                    Output.regsubreg(doc, page, gfx, "K", "o")

                Else
                    Output.regsubreg(doc, page, gfx, "K", "a")
                End If

                Output.reg(doc, page, gfx, "= ")
                Output.symbsubreg(doc, page, gfx, "g", "EFP")
                Output.reg(doc, page, gfx, "/ ")
                Output.symb(doc, page, gfx, "g")
                Output.reg(doc, page, gfx, " = " & EFPgamma & "/" & gamma & " = " & Format(unisurK, "##0.00"))

                Output.NewLine(doc, page, gfx, 1)

                Output.symbsubreg(doc, page, gfx, "s", "sur")
                If ifrestd = True Then
                    Output.regsubreg(doc, page, gfx, "K", "o")
                Else
                    Output.regsubreg(doc, page, gfx, "K", "a")
                End If

                Output.regsubreg(doc, page, gfx, "p", "sur")
                Output.reg(doc, page, gfx, " = (" & Format(unisurK, "##0.00") & ") (" & Format(unisurP, "##.0") & " psf) = " & Format(str_sur, "##.0") & " psf")

            Else


                ' The at-rest formula is only printed; the coefficient shown and used is k_active,
                ' which this routine reads but does not compute.
                If analysis = "At-Rest" Then

                    Output.reg(doc, page, gfx, " At-Rest Earth Pressure Theory")
                    Output.NewLine(doc, page, gfx, 2)

                    Output.regsubreg(doc, page, gfx, "K", "o")
                    Output.reg(doc, page, gfx, "= [1 - sin(")
                    Output.symb(doc, page, gfx, "f")
                    Output.reg(doc, page, gfx, ")] / [1 + sin(")
                    Output.symb(doc, page, gfx, "a")
                    Output.reg(doc, page, gfx, ")] = [1 - sin(" & phi & ")] / [1 + sin(" & alpha & ")] = " & Format(k_active, "##0.00"))


                Else

                    'there is rankine active or coulomb active

                    Output.reg(doc, page, gfx, analysis & " Active Earth Pressure Theory")
                    Output.NewLine(doc, page, gfx, 2)
                    Output.regsubreg(doc, page, gfx, "K", "a")


                    ' Indents the continuation lines so each "=" line of the formula starts at the
                    ' same x offset.
                    Output.shift_x(100)

                    If analysis = "Rankine" Then

                        Output.reg(doc, page, gfx, "= cos")
                        Output.symb(doc, page, gfx, "(a)")
                        Output.reg(doc, page, gfx, " [cos")
                        Output.symb(doc, page, gfx, "(a)")
                        Output.reg(doc, page, gfx, " - ")
                        ' The symbolic form passes the letters a and f; the numeric line below
                        ' passes alpha and phi to the same helper.
                        Output.rankine_sqrt(doc, page, gfx, "a", "f")
                        Output.reg(doc, page, gfx, "] / [cos")
                        Output.symb(doc, page, gfx, "(a) + ")
                        Output.rankine_sqrt(doc, page, gfx, "a", "f")
                        Output.reg(doc, page, gfx, "]")
                        Output.NewLine(doc, page, gfx, 1)
                        Output.shift_x(100)

                        Output.reg(doc, page, gfx, "= cos(" & alpha & ") [cos(" & alpha & ")")
                        Output.reg(doc, page, gfx, " - ")
                        Output.rankine_sqrt(doc, page, gfx, alpha, phi)
                        Output.reg(doc, page, gfx, "] / [cos(" & alpha & ") + [")
                        Output.rankine_sqrt(doc, page, gfx, alpha, phi)
                        Output.reg(doc, page, gfx, "]")
                        Output.NewLine(doc, page, gfx, 1)
                        Output.shift_x(100)

                        Output.reg(doc, page, gfx, "= " & Format(k_active, "##0.00"))


                    Else 'coulomb

                        Output.shift_x(100)

                        ' Coulomb is written twice, first with symbols and then with thetasoil,
                        ' phi, delta and alpha substituted, before the k_active result.
                        Output.regsupreg(doc, page, gfx, "= sin", "2")
                        Output.symb(doc, page, gfx, "(q + f)")
                        Output.reg(doc, page, gfx, " /")
                        Output.regsupreg(doc, page, gfx, "[sin", "2")
                        Output.symb(doc, page, gfx, "(q)")
                        Output.reg(doc, page, gfx, " sin")
                        Output.symb(doc, page, gfx, "(q - d)")
                        Output.reg(doc, page, gfx, " [1 + ")
                        Output.coulomb_sqrt(doc, page, gfx, "a", "f", "q", "d")
                        Output.regsupreg(doc, page, gfx, "]", "2")
                        Output.reg(doc, page, gfx, " ]")
                        Output.NewLine(doc, page, gfx, 1)

                        Output.shift_x(100)

                        Output.regsupreg(doc, page, gfx, "= sin", "2")
                        Output.reg(doc, page, gfx, "(" & thetasoil & "+" & phi & ")")
                        Output.regsupreg(doc, page, gfx, " / [sin", "2")
                        Output.reg(doc, page, gfx, "(" & thetasoil & ") sin(" & thetasoil & "-" & delta & ")")
                        Output.reg(doc, page, gfx, " [1 + ")
                        Output.coulomb_sqrt(doc, page, gfx, alpha, phi, thetasoil, delta)
                        Output.regsupreg(doc, page, gfx, "]", "2")
                        Output.reg(doc, page, gfx, " ]")
                        Output.NewLine(doc, page, gfx, 1)

                        Output.shift_x(100)

                        Output.reg(doc, page, gfx, "= " & Format(k_active, "##0.00"))

                    End If

                End If


                ' For every non-EFP theory the surcharge pressure uses k_active, whichever formula
                ' was printed.
                str_sur = k_active * unisurP
                Output.NewLine(doc, page, gfx, 2)

                Output.symbsubreg(doc, page, gfx, "s", "sur")
                If ifrestd = True Then
                    Output.regsubreg(doc, page, gfx, "K", "o")
                Else
                    Output.regsubreg(doc, page, gfx, "K", "a")

                End If

                Output.regsubreg(doc, page, gfx, "p", "sur")
                Output.reg(doc, page, gfx, " = (" & Format(k_active, "##0.00") & ")(" & Format(unisurP, "##.00") & " psf)")
                Output.reg(doc, page, gfx, " = " & Format(str_sur, "##.0") & " psf")

            End If


            ' Horizontal resultant is the constant pressure times the full loaded height: 87.5 psf
            ' over 12 ft gives 1050 per unit length.
            F_surcharge_H = str_sur * H_surcharge

            ' A rectangle's resultant acts at mid-height of the pressure diagram. With a key
            ' included, keyD is taken off, so H = 12 and keyD = 1.5 give 4.5.
            dF_surcharge_H = H_surcharge / 2

            If ifkey = True And ifadjustkeypress = False Then
                dF_surcharge_H = dF_surcharge_H - keyD
            End If

            ' Width loaded by the vertical surcharge is stemTheel + heelW less the part of the
            ' heel-side batter above the backfill, (stemTheel/stemH)(stemH − backH). With
            ' stemTheel = 1, heelW = 4, stemH = 10, backH = 8: 4.8 ft, so p = 250 gives −1200,
            ' negative by this code's sign convention.
            F_surcharge_V = -unisurP * (stemTheel + heelW - (stemTheel / stemH) * (stemH - backH))
            ' Lever arm is the full base width minus half the loaded width, the strip's centroid
            ' measured from the toe end. With toeW = 2, stemTtoe = 0, stemT = 1 and the values
            ' above: 8 − 2.4 = 5.6.
            dF_surcharge_V = toeW + stemTtoe + stemT + stemTheel + heelW - (0.5 * (stemTheel + heelW - ((stemTheel / stemH) * (stemH - backH))))

            Dim sigma_sur As Single

            'surcharged added to the stem

            Output.surcharge_disp(doc, page, gfx, unisur_loc_y, str_sur)

            ' Shear and moment at 51 stem points: only depths below stemH − backH carry load. With
            ' stemH = 10, backH = 8, z = 6 and pressure 87.5, the loaded depth is 4, so V = 350
            ' and M = 350 × 4 / 2 = 700.
            For i = 0 To 50

                If z_stem(i) <= stemH - backH Then 'NO surcharge

                    surcharge_V(i) = 0
                    surcharge_M(i) = 0

                Else

                    ' Recomputes the same pressure as str_sur, using the coefficient for the
                    ' chosen analysis.
                    If analysis = "EFP" Then

                        sigma_sur = unisurK * unisurP

                    Else
                        sigma_sur = k_active * unisurP

                    End If

                    surcharge_V(i) = sigma_sur * (z_stem(i) - stemH + backH)
                    surcharge_M(i) = surcharge_V(i) * (z_stem(i) - stemH + backH) / 2

                End If

            Next

            ' For a restrained stem, row loads are filled for FEM_calc, Ceiling(stemH × 6) rows,
            ' rows 0 to 59 when stemH = 10.
            If ifrestd = True Then

                For jk = 0 To Math.Ceiling(stemH * 6) - 1 'for all of the stems -- for restrained

                    ' Column 0 holds the row's depth, compared with the same no-surcharge band as
                    ' the cantilever loop; column 1 receives the load.
                    If two_in_incrmnt(jk, 0) <= stemH - backH Then

                        two_in_incrmnt(jk, 1) = 0
                    Else

                        If analysis = "EFP" Then
                            ' Pressure is scaled by 0.1667, close to 1/6, the same factor as the
                            ' six rows per unit of stemH; K = 0.35 and p = 250 give about 14.6 per
                            ' row.
                            two_in_incrmnt(jk, 1) = 0.1667 * unisurK * unisurP

                        Else

                            two_in_incrmnt(jk, 1) = 0.1667 * k_active * unisurP
                        End If
                    End If


                Next


                ' Runs only after every row load above is set, since the analysis reads
                ' two_in_incrmnt.
                FEM_calc("surcharge")

            End If


        End If

    End Sub


End Module
