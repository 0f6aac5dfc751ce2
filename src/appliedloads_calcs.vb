' Computes shear and moment along the stem for a lateral load and for loads at the top, fills the
' shared arrays indexed 0 to 50 by z_stem positions, and prints a section for each to the PDF
' through Output. lateral must run before axial, because axial reads F_lateral_H to choose between
' a new page and continuing on the same page. An absent load gets its arrays and resultants
' zeroed.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Module appliedloads_calcs
    Dim doc As PdfDocument = New PdfDocument
    Public Sub lateral(ByRef doc)
        Dim LastYLOC As Single

        If iflatrl = False Then
            F_lateral_H = 0.0F
            For zz As Integer = 0 To 50
                lateral_V(zz) = 0.0F
                lateral_M(zz) = 0.0F
            Next
        Else
            Output.Addpage(doc, page, gfx)
            Output.bold(doc, page, gfx, "Applied Lateral Load")

            LastYLOC = dispYLOC
            Output.NewLine(doc, page, gfx, 15)

            ' Resultant is magnitude times loaded length; e.g. latrlmag 100 over 2 to 5 gives 300.
            F_lateral_H = latrlmag * (latrlloc2 - latrlloc1)
            ' With footT 1, stemH 8 and the load from 2 to 5, this is 1 + 8 - 2 - 1.5 = 5.5.
            dF_lateral_H = footT + stemH - latrlloc1 - 0.5 * (latrlloc2 - latrlloc1)
            Output.lateral_disp(doc, page, gfx, LastYLOC)

            For zz As Integer = 0 To 50
                ' Above latrlloc1 nothing acts. Within the band, the partial load acts at half its
                ' length. Below the band, the full resultant acts about the band's midpoint.
                If z_stem(zz) <= latrlloc1 Then
                    lateral_V(zz) = 0.0F
                    lateral_M(zz) = 0.0F
                ElseIf latrlloc1 < z_stem(zz) And z_stem(zz) <= latrlloc2 Then
                    lateral_V(zz) = latrlmag * (z_stem(zz) - latrlloc1)
                    lateral_M(zz) = lateral_V(zz) * (z_stem(zz) - latrlloc1) / 2.0F
                Else
                    lateral_V(zz) = latrlmag * (latrlloc2 - latrlloc1)
                    ' E.g. 300 at z_stem 7 gives 300 * (7 - 2 - 1.5) = 1050.
                    lateral_M(zz) = lateral_V(zz) * (z_stem(zz) - latrlloc1 - 0.5 * (latrlloc2 - latrlloc1))
                End If
            Next

            If ifrestd = True Then
                For ee As Double = 0 To Math.Ceiling(stemH * 6) - 1
                    If two_in_incrmnt(ee, 0) <= latrlloc1 Or two_in_incrmnt(ee, 0) > latrlloc2 Then
                        two_in_incrmnt(ee, 1) = 0.0F
                    ElseIf latrlloc1 < two_in_incrmnt(ee, 0) And two_in_incrmnt(ee, 0) <= latrlloc2 Then
                        ' 0.1667 is about one sixth, matching the six rows per unit of stemH in
                        ' the loop bound.
                        two_in_incrmnt(ee, 1) = 0.1667 * latrlmag
                    End If
                Next
                stiffness_method.FEM_calc("lateral")
            End If
        End If
    End Sub
    Public Sub axial(ByRef doc)
        Dim LastYLOC As Single
        ' Only when all four top loads are zero is the section skipped.
        If axialDL = 0.0F And axialLL = 0.0F And topshear = 0.0F And topmoment = 0.0F Then
            F_axialDL_V = 0.0F
            F_axialLL_V = 0.0F
            For zz As Integer = 0 To 50
                axialDL_M(zz) = 0.0F
                axialLL_M(zz) = 0.0F
                topshear_V(zz) = 0.0F
                topshear_M(zz) = 0.0F
                topmoment_M(zz) = 0.0F
            Next
        Else
            If F_lateral_H = 0 Then
                Output.Addpage(doc, page, gfx)
            Else
                Output.NewLine(doc, page, gfx, 5)
            End If
            Output.bold(doc, page, gfx, "Concentrated Loads at the Top")

            LastYLOC = dispYLOC
            Output.NewLine(doc, page, gfx, 15)

            F_axialDL_V = -axialDL
            F_axialLL_V = -axialLL

            ' Horizontal position of the top load: toeW plus stemTtoe plus half the stem plus the
            ' eccentricity.
            dF_axial_V = toeW + stemTtoe + stemT / 2.0F + axialecc
            Output.axial_disp(doc, page, gfx, LastYLOC)

            For zz As Integer = 0 To 50
                If axialecc = 0.0F Then
                    axialDL_M(zz) = 0.0F
                    axialLL_M(zz) = 0.0F
                Else
                    axialDL_M(zz) = -axialDL * axialecc
                    axialLL_M(zz) = -axialLL * axialecc
                End If
                topshear_V(zz) = topshear
                ' Moment grows linearly with depth; e.g. topshear 50 at z_stem 4 gives 200.
                topshear_M(zz) = topshear * z_stem(zz)
                topmoment_M(zz) = topmoment
            Next

        End If

    End Sub
End Module
