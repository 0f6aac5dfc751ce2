Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Module weights_calcs
    Dim doc As New PdfDocument

    ''' <summary>
    ''' Stores the wall and soil weights per foot of wall, negative because they act downward, and
    ''' their arms in ft from the toe edge of the footing. Then it draws the weights page. Only the
    ''' sketch is printed: the summary table that follows on the same page lists every weight and
    ''' arm, and it just fits below the sketch.
    ''' </summary>
    Public Sub weights(ByRef doc As Object)
        Dim y, B, x_b, gam_stem, s, L, H1, hw, hp, A1, A2, A3 As Single

        ' Full base width, and the heel-side face of the stem at the footing top.
        B = toeW + stemTtoe + stemT + stemTheel + heelW
        x_b = toeW + stemTtoe + stemT + stemTheel

        If WallType = "CMU_Cant" Then
            gam_stem = cmugamma
        Else
            gam_stem = concgamma
        End If

        ' Stem: the toe-side batter triangle, the stemT rectangle and the heel-side batter
        ' triangle, as draw_wall draws them.
        A1 = stemTtoe * stemH / 2
        A2 = stemT * stemH
        A3 = stemTheel * stemH / 2
        W_stem = -gam_stem * (A1 + A2 + A3)
        dW_stem = (A1 * (toeW + 2 * stemTtoe / 3) + A2 * (toeW + stemTtoe + stemT / 2) + A3 * (toeW + stemTtoe + stemT + stemTheel / 3)) / (A1 + A2 + A3)

        W_footing = -concgamma * footT * B
        dW_footing = B / 2

        If ifkey = True Then
            W_key = -concgamma * keyW * keyD
            dW_key = keyloc + keyW / 2
        Else
            W_key = 0
            dW_key = 0
        End If

        ' Backfill over the heel: the rectangle over heelW, the wedge against the battered stem
        ' face (s is its batter per ft of height) and the sloped-surface triangle from the stem
        ' face to the heel end (H1 as in draw_weights_soil). Soil below the water table weighs
        ' saturgamma.
        s = stemTheel / stemH
        H1 = stemTheel * (stemH - backH) / stemH
        L = stemTheel + heelW - H1
        A1 = heelW * backH
        A2 = s * backH ^ 2 / 2
        A3 = L ^ 2 * Math.Tan(alpha * Math.PI / 180) / 2
        W_backfill = gamma * (A1 + A2 + A3)
        dW_backfill = gamma * (A1 * (x_b + heelW / 2) + A2 * (x_b - s * backH / 3) + A3 * (B - L / 3))
        If ifwater = True Then
            hw = Math.Min(waterD, backH)
            A1 = heelW * hw
            A2 = s * hw ^ 2 / 2
            W_backfill = W_backfill + (saturgamma - gamma) * (A1 + A2)
            dW_backfill = dW_backfill + (saturgamma - gamma) * (A1 * (x_b + heelW / 2) + A2 * (x_b - s * hw / 3))
        End If
        If W_backfill <> 0 Then dW_backfill = dW_backfill / W_backfill
        W_backfill = -W_backfill

        ' Soil over the toe, passD - footT high, over toeW and against the toe-side batter.
        ' W_passive_1 is all of it and only sets the sketch; W_passive, used in the checks, leaves
        ' out the top passignrD that is ignored for design.
        s = stemTtoe / stemH
        hp = Math.Max(0, passD - footT)
        W_passive_1 = -passgamma * (toeW * hp + s * hp ^ 2 / 2)
        dW_passive_1 = 0
        If W_passive_1 <> 0 Then dW_passive_1 = -passgamma * (toeW * hp * toeW / 2 + s * hp ^ 2 / 2 * (toeW + s * hp / 3)) / W_passive_1
        hp = Math.Max(0, hp - passignrD)
        W_passive = -passgamma * (toeW * hp + s * hp ^ 2 / 2)
        dW_passive = 0
        If W_passive <> 0 Then dW_passive = -passgamma * (toeW * hp * toeW / 2 + s * hp ^ 2 / 2 * (toeW + s * hp / 3)) / W_passive

        Output.Addpage(doc, page, gfx)
        Output.bold(doc, page, gfx, "WALL AND SOIL WEIGHTS")
        y = dispYLOC
        Output.NewLine(doc, page, gfx, 15)
        Output.weights_disp(doc, page, gfx, y)

    End Sub
End Module
