' Draws a retaining-wall stem's moment and shear diagrams onto a PDF page with PDFsharp's
' XGraphics. draw_graph_frame draws the frame, grid, peak labels and value axis, and stores the
' origin and scale factors in the shared fields XLOC0, YLOC0, SCALERX and SCALERY.
' draw_moment_graph then reuses those fields to plot the factored moment curve and four strength
' envelopes. Page y grows downward, so the stem top sits at the frame's top edge and a depth z
' maps to y + z * SCALERY. The value axis is symmetric about a zero line, with negative values to
' its left.
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing


Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ' declaration of module-level variables for stem wall drawing subroutine


    ''' <summary>
    ''' Draws the frame, height grid, peak labels and horizontal scale. Action 1 is moment, 2 is
    ''' shear, and 3 and 4 are moment and shear with fixed quarter-height gridlines. It sets XLOC0,
    ''' YLOC0, SCALERX and SCALERY, which draw_moment_graph reads, so it must run first.
    ''' </summary>
    Public Sub draw_graph_frame(ByVal action As Integer, ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics, ByVal x As Single, ByVal y As Single, ByVal XL0 As Single, ByVal YL0 As Single)

        ' Peaks are divided by 1000, the same factor draw_moment_graph applies to every plotted
        ' value, so frame and curves share units.
        Dim Mmax, Mmin As Single
        ' VB locals start at 0. Actions 3 and 4 never fill Mmaxtot or Mmintot, so the "> 0" tests
        ' below skip their peak labels.
        Dim Mmaxtot, Mmintot, maxz, maxz_neg, xgr, ySTR, xmid, ymid As Single
        Dim xtext, scalemax As Single
        Dim divid As Integer
        Dim sf As XStringFormat
        sf = New XStringFormat

        ' special line types
        DashedLine.DashPattern = New Double() {3, 3, 3, 3} '  dashed line

        If action = 1 Or action = 3 Then
            Mmax = max_M_pos / 1000
            Mmin = max_M_neg / 1000
        Else
            Mmax = max_V_pos / 1000
            Mmin = max_V_neg / 1000
        End If

        ' The larger magnitude sets both halves of the axis, so the zero line is centred and
        ' positive and negative values share one scale.
        scalemax = Math.Max(Mmax, Mmin)
        If action = 1 Then
            For i As Integer = 1 To 50
                ' The peak search covers indices 1 to 50 only. Because of ">=", a tie moves the
                ' peak to the later index.
                If factored_M(i) >= Mmaxtot Then
                    Mmaxtot = factored_M(i)
                    maxz = z_stem(i)
                End If
                If factored_M_Neg(i) >= Mmintot Then
                    Mmintot = factored_M_Neg(i)
                    maxz_neg = z_stem(i)
                End If
            Next
        End If
        If action = 2 Then
            Mmaxtot = 0 : Mmintot = 0
            For i As Integer = 1 To 50
                If factored_V(i) >= Mmaxtot Then
                    Mmaxtot = factored_V(i)
                    maxz = z_stem(i)
                End If
                If factored_V_Neg(i) >= Mmintot Then
                    Mmintot = factored_V_Neg(i)
                    maxz_neg = z_stem(i)
                End If
            Next
        End If

        'define horizontal scale
        If scalemax <> 0 Then
            ' The frame width minus 14 points of margin on each side spans -scalemax to +scalemax.
            ' For example, XL0 = 228 and scalemax = 10 give 10 points per unit. If scalemax is 0,
            ' SCALERX keeps whatever value it already had.
            SCALERX = (XL0 - 28) / (2 * scalemax)
        End If

        ' xtext is the zero line's page x. The peak value labels are offset from it.
        xtext = x + 14 + scalemax * SCALERX

        Dim Z As Integer
        ' The grid spacing grows with stem height. For example, stemH = 12.5 gives divid = 2 and Z
        ' = Int(6.25) = 6, so lines fall at 2 through 12 and the bottom edge is labelled 12.5.
        If stemH < 9 Then
            divid = 1
        End If
        If stemH >= 9 And stemH < 19 Then
            divid = 2
        End If
        If stemH >= 19 Then
            divid = 4
        End If

        Z = Int(stemH / divid)

        ' SCALERY is page points per foot of height, so the full stem height fills YL0.
        SCALERY = YL0 / stemH

        XLOC0 = x               ' XY coordinates of lower left corner of graph frame
        YLOC0 = y

        ' draw rectangle to serve as frame
        gfx.DrawRectangle(XPens.Black, XLOC0, YLOC0, XL0, YL0)

        xgr = x
        xmid = x + XL0
        ymid = y + 0.5 * YL0
        ySTR = ymid
        ' draw horrizontal grid lines and show Z height locations   
        Dim state As XGraphicsState = gfx.Save() : gfx.RotateAtTransform(90, New XPoint(xmid + 35, ymid - 50)) ' PDFsharp 1.50 has no vertical string format, so the title is turned a quarter turn

        gfx.DrawString("Stem Height (ft)", regFont, XBrushes.Black, xmid + 35, ymid - 50, sf) ' This section draws stem height vertically on the right hand side of the graph
        gfx.Restore(state)

        ' draw top of stem "0.0"
        ymid = y
        ySTR = ymid

        gfx.DrawString("0.0 (top)", regFont, XBrushes.Black, xmid + 5, ymid + 4)

        'write Z heights on right side and dashed grid lines across page
        For i As Integer = 1 To Z
            ' Each gridline sits i * divid feet below the top. The height is printed just right of
            ' the frame.
            ymid = y + i * divid * SCALERY
            ySTR = ymid
            gfx.DrawString(Format(i * divid, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)
        Next

        ymid = y + YL0
        ySTR = ymid

        gfx.DrawString(Format(stemH, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid + 4)

        ' Band i covers heights i * divid to (i + 1) * divid. A peak lying exactly on a band
        ' boundary fails the strict comparisons and gets no label.
        For i As Integer = 0 To Z
            If maxz > i * divid And maxz < (i + 1) * divid And Mmaxtot > 0 Then
                ymid = y + maxz * SCALERY
                ySTR = ymid
                ' The value label sits 3 points past the tip of the positive curve. Math.Min keeps
                ' it at least 3 points above the frame's bottom edge.
                gfx.DrawString(Format(Mmaxtot / 1000, "##0.00"), regFont, XBrushes.Red, xtext + Mmaxtot * SCALERX / 1000 + 3, Math.Min(ymid + 4, y + YL0 - 3))
                ' The extra dashed line and red height label appear only when the peak is at least
                ' 15% of divid from both neighbouring gridlines. For example, with divid = 2 and
                ' maxz = 4.2, the gap of 0.2 is below 0.3, so only the value is printed.
                If maxz - i * divid > 0.15 * divid And (i + 1) * divid - maxz > 0.15 * divid And maxz <> stemH Then 'avoid overlap dashed lines below
                    gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)
                    gfx.DrawString(Format(maxz, "##0.0"), regFont, XBrushes.Red, x - 20, ymid + 4)
                End If
            End If

            If maxz_neg > 1.0 * i * divid And maxz_neg < 1.0 * (i + 1) * divid And Mmintot > 0 Then
                ymid = y + maxz_neg * SCALERY
                ySTR = ymid

                ' The negative peak is printed left of its curve tip. The extra 25 points leave
                ' room for the text, which extends rightward from its anchor.
                gfx.DrawString(Format(Mmintot / 1000, "##0.00"), regFont, XBrushes.Red, xtext - (Mmintot) * SCALERX / 1000 - 25, Math.Min(ymid + 4, y + YL0 - 3))
                If maxz_neg - i * divid > 0.15 * divid And (i + 1) * divid - maxz_neg > 0.15 * divid And maxz_neg <> stemH Then       'avoid overlap dashed lines below
                    gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)
                    gfx.DrawString(Format(maxz_neg, "##0.0"), regFont, XBrushes.Red, x - 20, ymid + 4)
                End If
            End If

        Next i

        ' Axis titles are placed 30 points below the frame's bottom edge.
        ymid = y + YL0
        ySTR = ymid
        If action = 1 Then
            xgr = x + XL0 / 2 - 40
            gfx.DrawString("Moment (kip-ft/ft)", regFont, XBrushes.Black, xgr, ymid + 30)
        End If
        If action = 2 Then
            xgr = x + XL0 / 2 - 30
            gfx.DrawString("Shear (kip/ft)", regFont, XBrushes.Black, xgr, ymid + 30)
        End If

        ' Fixed quarter-height gridlines are drawn in addition to the divid grid above. The bottom
        ' label here omits the +4 baseline offset used elsewhere.
        If action = 3 Then               't = 0 for top of stem on graphs
            xgr = x : xmid = x + XL0
            ymid = y
            ySTR = ymid
            gfx.DrawString("(top) 0.0", regFont, XBrushes.Black, xmid + 5, ymid + 4)

            ymid = y + 0.25 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.25 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            ymid = y + 0.5 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.5 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid + 4)
            state = gfx.Save() : gfx.RotateAtTransform(90, New XPoint(xmid + 35, ymid - 50))

            gfx.DrawString("Stem Height (ft)", regFont, XBrushes.Black, xmid + 35, ymid - 50, sf)
            gfx.Restore(state)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            ymid = y + 0.75 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.75 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            ymid = y + YL0
            ySTR = ymid
            gfx.DrawString(Format(stemH, "##0.0"), regFont, XBrushes.Black, xmid + 5, ymid)

            xgr = x + XL0 / 2 - 40
            gfx.DrawString("Moment (kip-ft/ft)", regFont, XBrushes.Black, xgr, ymid + 30)
        End If

        If action = 4 Then               't = 0 for top of stem on graphs
            xgr = x : xmid = x + XL0
            ymid = y
            ySTR = ymid
            gfx.DrawString("0.0 (top)", regFont, XBrushes.Black, xmid + 7, ymid + 4)

            ymid = y + 0.25 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.25 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 7, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            ymid = y + 0.5 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.5 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 7, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            state = gfx.Save() : gfx.RotateAtTransform(90, New XPoint(xmid + 35, ymid - 50))
            gfx.DrawString("Stem Height (ft)", regFont, XBrushes.Black, xmid + 35, ymid - 50, sf)
            gfx.Restore(state)
            ymid = y + 0.75 * YL0
            ySTR = ymid
            gfx.DrawString(Format(0.75 * stemH, "##0.0"), regFont, XBrushes.Black, xmid + 7, ymid + 4)
            gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

            ymid = y + YL0
            ySTR = ymid
            gfx.DrawString(Format(stemH, "##0.0"), regFont, XBrushes.Black, xmid + 7, ymid)

            xgr = x + XL0 / 2 - 30
            gfx.DrawString("Shear (kip/ft)", regFont, XBrushes.Black, xgr, ymid + 30)
        End If

        'draws the legend
        If action = 2 Then
            ' These lines change the shared pens' dash style. BluePen is drawn solid first and
            ' made dashed only afterward, so moving that assignment would change both sample
            ' lines.
            RedPen.DashStyle = XDashStyle.Dash
            gfx.DrawLine(RedPen, dispLeftMarg + 15, ymid + 52, dispLeftMarg + 38, ymid + 52)
            gfx.DrawString("Factored Load", regFont, XBrushes.Black, dispLeftMarg + 43, ymid + 55)
            gfx.DrawLine(BluePen, dispLeftMarg + 125, ymid + 52, dispLeftMarg + 148, ymid + 52)
            gfx.DrawString("Design Strength (Straight Bars)", regFont, XBrushes.Black, dispLeftMarg + 153, ymid + 55)
            BluePen.DashStyle = XDashStyle.Dash
            gfx.DrawLine(BluePen, dispLeftMarg + 310, ymid + 52, dispLeftMarg + 333, ymid + 52)
            gfx.DrawString("Design Strength (Hooked Bars)", regFont, XBrushes.Black, dispLeftMarg + 338, ymid + 55)
        End If

        'draws the top scale in the graph
        xgr = x + 14 + scalemax * SCALERX       ' this defines the zero point on the axis in page coordinates
        ' Every tick label sits 12 points below the frame. Only the zero line is solid gray; the
        ' others are dashed.
        xmid = xgr
        ymid = y
        ySTR = y + YL0
        gfx.DrawString("0.0", regFont, XBrushes.Black, xgr - 10, ySTR + 12)
        gfx.DrawLine(XPens.DarkGray, xgr, ymid, xmid, ySTR)

        ' An offset of 2/3 scalemax from the left edge (which is -scalemax) marks -scalemax/3. For
        ' example, scalemax = 9, SCALERX = 10 and x = 50 put zero at 154 and this tick at 124.
        xgr = x + 14 + (2 / 3) * scalemax * SCALERX
        xmid = xgr
        gfx.DrawString("-" + Format(scalemax / 3, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

        ' The positive ticks mirror the negative ones about the zero line: zero plus scalemax/3,
        ' then 2/3, then the full scalemax at the right margin.
        xgr = x + 14 + (scalemax + (1 / 3) * scalemax) * SCALERX
        xmid = xgr
        gfx.DrawString(Format(scalemax / 3, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

        xgr = x + 14 + (1 / 3) * scalemax * SCALERX
        xmid = xgr
        gfx.DrawString("-" + Format(2 * scalemax / 3, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

        xgr = x + 14 + (scalemax + (2 / 3) * scalemax) * SCALERX
        xmid = xgr
        gfx.DrawString(Format(2 * scalemax / 3, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

        xgr = x + 14
        xmid = xgr

        gfx.DrawString("-" + Format(scalemax, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

        xgr = x + 14 + (scalemax + scalemax) * SCALERX
        xmid = xgr

        gfx.DrawString(Format(scalemax, "##0.0"), regFont, XBrushes.Black, xgr - 12, ySTR + 12)
        gfx.DrawLine(DashedLine, xgr, ymid, xmid, ySTR)

    End Sub


    ''' <summary>
    ''' No scale is computed here; every page coordinate comes from the origin and scales left by
    ''' the frame drawing.
    ''' </summary>
    Public Sub draw_moment_graph(ByRef doc As Object, ByRef page As Object, ByVal gfx As XGraphics)
        ' draws the moment interaction curves on the moment graph

        Dim ListCurve As New List(Of Point)
        Dim ListCurve2 As New List(Of Point)
        Dim ListStraight As New List(Of Point)
        Dim ListStraight_neg As New List(Of Point)
        Dim ListHooked_neg As New List(Of Point)
        Dim ListHooked As New List(Of Point)
        Dim y, x As Single
        Dim MAX As Single
        Dim M As Single
        Dim redpen2 As New XPen(XColors.Red, 1.5)
        DashBluePen.DashPattern = New Double() {3, 3, 3, 3} '  dashed line
        redpen2.DashPattern = New Double() {2.5, 1.5, 2.5, 1.5}


        ' MAX is in the same stored units as the arrays and is divided by 1000 when plotted. This
        ' puts the zero line where the frame's moment axis put it.
        MAX = Math.Max(max_M_pos, max_M_neg)
        ' All 51 samples, indices 0 to 50, are plotted, including index 0, which the frame's peak
        ' search skips.
        For i As Integer = 0 To 50
            y = YLOC0 + z_stem(i) * SCALERY
            ' get actual moment at "i"
            M = factored_M(i)
            ' This builds one signed curve: the larger of the two demands wins, with negative
            ' demand drawn left of zero. For example, 2000 positive and 5000 negative give M =
            ' -5000, plotted 5 units left of the zero line.
            If M < factored_M_Neg(i) Then
                M = -1 * factored_M_Neg(i)
            End If

            x = XLOC0 + 14 + (MAX + M) / 1000 * SCALERX
            ' CInt rounds each vertex to a whole page point before it is turned back into an
            ' XPoint.
            ListCurve.Add(New Point(CInt(x), CInt(y)))
        Next
        ' DrawCurve fits a smooth spline through the demand points, while the strength envelopes
        ' below use straight segments.
        gfx.DrawCurve(redpen2, ListCurve.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())     'red


        ' Each envelope starts with an extra point on the zero line at the frame top, so its line
        ' begins at zero regardless of the first sample.
        y = YLOC0
        x = XLOC0 + MAX / 1000 * SCALERX + 14
        ListHooked.Add(New Point(CInt(x), CInt(y)))
        For i As Integer = 0 To 50
            y = YLOC0 + z_stem(i) * SCALERY
            x = XLOC0 + (MAX + stem_Mh(i)) / 1000 * SCALERX + 14
            ListHooked.Add(New Point(CInt(x), CInt(y)))
        Next
        gfx.DrawLines(DashBluePen, ListHooked.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())                    ' short dashes

        y = YLOC0
        x = XLOC0 + MAX / 1000 * SCALERX + 14
        ListHooked_neg.Add(New Point(CInt(x), CInt(y)))
        For i As Integer = 0 To 50
            y = YLOC0 + z_stem(i) * SCALERY
            ' Negative strengths are subtracted from the zero position so this envelope plots on
            ' the left side.
            x = XLOC0 + (MAX - stem_Mh_neg(i)) / 1000 * SCALERX + 14
            ListHooked_neg.Add(New Point(CInt(x), CInt(y)))
        Next
        gfx.DrawLines(DashBluePen, ListHooked_neg.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())

        y = YLOC0
        x = XLOC0 + MAX / 1000 * SCALERX + 14
        ListStraight.Add(New Point(CInt(x), CInt(y)))
        For i As Integer = 0 To 50
            y = YLOC0 + z_stem(i) * SCALERY
            x = XLOC0 + (MAX + stem_M(i)) / 1000 * SCALERX + 14
            ListStraight.Add(New Point(CInt(x), CInt(y)))
        Next
        ' Straight-bar strengths use the solid BluePen, and hooked-bar strengths use the dashed
        ' pen, matching the legend.
        gfx.DrawLines(BluePen, ListStraight.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())

        y = YLOC0
        x = XLOC0 + MAX / 1000 * SCALERX + 14
        ListStraight_neg.Add(New Point(CInt(x), CInt(y)))
        For i As Integer = 0 To 50
            y = YLOC0 + z_stem(i) * SCALERY
            x = XLOC0 + (MAX - stem_M_neg(i)) / 1000 * SCALERX + 14
            ListStraight_neg.Add(New Point(CInt(x), CInt(y)))
        Next
        gfx.DrawLines(BluePen, ListStraight_neg.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())

    End Sub


End Class
