Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Module water_calcs
    Dim doc As New PdfDocument

    ''' <summary>
    ''' Writes the water pressure page and stores F_water_H, its arm dF_water_H (from the bottom of
    ''' the footing) and water_V / water_M at the 51 stem points. The whole hydrostatic pressure is
    ''' taken here; backfill already uses the buoyant soil weight below the water table. Without
    ''' water everything is zeroed and no page is written.
    ''' </summary>
    Public Sub water(ByRef doc As Object)
        Dim h_w, sigma_w, y, d As Single

        If ifwater = False Then
            F_water_H = 0
            dF_water_H = 0
            For i = 0 To 50
                water_V(i) = 0
                water_M(i) = 0
            Next
        Else
            ' The loaded height runs from the water table down to the footing bottom, or to the
            ' key bottom when the key is counted, as in backfill.
            h_w = waterD + footT
            If ifkey = True And ifadjustkeypress = False Then
                h_w = h_w + keyD
            End If

            ' For example 62.4 pcf * 5 ft = 312 psf, and 312 * 5 / 2 = 780 lb/ft acting at 5/3 ft.
            sigma_w = watergamma * h_w
            F_water_H = sigma_w * h_w / 2
            dF_water_H = h_w / 3
            If ifkey = True And ifadjustkeypress = False Then
                ' h_w included the key depth, so the arm is shifted back to the footing bottom.
                dF_water_H = dF_water_H - keyD
            End If

            Output.Addpage(doc, page, gfx)
            Output.bold(doc, page, gfx, "WATER PRESSURE")

            y = dispYLOC
            Output.NewLine(doc, page, gfx, 15)
            Output.symbsubreg(doc, page, gfx, "s", "w")
            Output.reg(doc, page, gfx, "= ")
            Output.symbsubreg(doc, page, gfx, "g", "w")
            Output.reg(doc, page, gfx, " H = (" & watergamma & " pcf)(" & Format(h_w, "##0.00") & " ft) = " & Format(sigma_w, "##0.0") & " psf")
            Output.NewLine(doc, page, gfx, 1)
            Output.regsubreg(doc, page, gfx, "F", "w")
            Output.reg(doc, page, gfx, "= ")
            Output.symbsubreg(doc, page, gfx, "s", "w")
            Output.reg(doc, page, gfx, " H / 2 = (" & Format(sigma_w, "##0.0") & " psf)(" & Format(h_w, "##0.00") & " ft) / 2 = " & Format(F_water_H, "##0.0") & " lb/ft")

            Output.water_disp(doc, page, gfx, y, h_w, sigma_w)

            ' z_stem is measured down from the stem top, so d is the depth below the water table.
            For i = 0 To 50
                d = z_stem(i) - stemH + waterD
                If d <= 0 Then
                    water_V(i) = 0
                    water_M(i) = 0
                Else
                    water_V(i) = watergamma * d ^ 2 / 2
                    water_M(i) = water_V(i) * d / 3
                End If
            Next

            If ifrestd = True Then 'load profile
                ' Each row is a 2 in strip; the pressure is taken 1 in below its top, as in backfill.
                For mu = 0 To Math.Ceiling(stemH * 6) - 1
                    If two_in_incrmnt(mu, 0) <= (stemH - waterD) Then
                        two_in_incrmnt(mu, 1) = 0
                    Else
                        two_in_incrmnt(mu, 1) = 0.08335 * watergamma * (0.1667 + 2 * (two_in_incrmnt(mu, 0) - stemH + waterD))
                    End If
                Next
                FEM_calc("water")
            End If
        End If

    End Sub
End Module
