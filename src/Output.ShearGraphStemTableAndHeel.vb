' Draws three pieces of a PdfSharp report page for the Output form: a shear diagram along the
' stem, a ruled table frame, and a loaded heel sketch. Each routine draws straight onto the
' XGraphics passed in and reads sizes, scales, load arrays and pens from class fields.
' draw_shear_graph calls moving_average to soften one curve. draw_shear_graph also changes the
' dash styles of the shared RedPen, BluePen and DashBluePen, and those styles persist for any
' later drawing with them. draw_heel works with its own local red and blue pens instead.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Security
Imports Microsoft.Win32

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Partial Public Class Output
    Inherits System.Windows.Forms.Form

#Region "Declare Pens, Fonts"
#End Region

#Region "Declare arrays"
#End Region

#Region "Declare variables"
#End Region

    ''' <summary>
    ''' Plots factored shear against stem depth in red, then the Stem_Vn curve and the mirrored
    ''' Stem_Vn_neg curve in blue, over stations 0 to 50 taken from z_stem.
    ''' </summary>
    Sub draw_shear_graph(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics)

#Region "Declare pts lists"
        Dim Vpts As New List(Of Point)
        Dim Vpts_smoothened As New List(Of Point)
        Dim Vpts_neg As New List(Of Point)

        Dim Vptsx As Single

        Dim MR1pts As New List(Of Point)
        Dim MR2pts As New List(Of Point)
        Dim Mpts As New List(Of Point)
        Dim Mpts_neg As New List(Of Point)
        Dim y1pts As New List(Of Point)
        Dim y2pts As New List(Of Point)

        Dim y0 As Single
#End Region

#Region "Define flag variables"
        Dim flagV = False
        Dim flagVsmoothened = False
        Dim flagVneg = False
        Dim flagMneg = False
        Dim flagM = False
        Dim flagMR1neg = False
#End Region

        ' Vu_array holds one signed shear per station. maxV shifts every value so that a shear of
        ' -maxV lands at XLOC0 + 14. For example, with maxV 6000 and SCALERX 10, a shear of 2000
        ' is drawn 80 units right of that point.
        Dim Vu_array(50) As Single
        Dim maxV As Single = Math.Max(max_V_pos, max_V_neg)

        ' These pens are class fields, so the styles set here remain on them after the method
        ' returns.
        DashBluePen.DashPattern = {3, 3, 3, 3}
        RedPen.DashStyle = XDashStyle.Dot
        BluePen.DashStyle = XDashStyle.Solid

        Dim j As Integer
        ' Keeps the positive shear unless the negative magnitude is larger, in which case the
        ' negated value is stored. For example, 4000 and 5000 give -5000, while equal values keep
        ' the positive one.
        For j = 0 To 50
            Vu_array(j) = factored_V(j)
            If factored_V_Neg(j) > factored_V(j) Then
                Vu_array(j) = -factored_V_Neg(j)
            End If
        Next j

        ' When ifrestd is set, the red curve gets a step at each station listed in restdstart_2.
        ' Otherwise it is drawn as one plain polyline.
        If ifrestd Then
            Dim restdstart_2(4) As Integer
            Dim restdnumber(restd_num - 1) As Single
            Dim Mrestd(50 + restd_num, 2) As Single
            Dim slope As Single, deltaV As Single, deltaz As Single, deltaY As Single
            Dim renewnum As Integer
            Dim i As Integer

            For i = restd_num - 1 To 0 Step -1
                ' Turns each height into a station index counted from the top of the stem, with
                ' the entries stored in reverse order. For example, stemH 12 and restdH 3 give
                ' Floor(50 * 9 / 12) = 37. Slots past restd_num stay 0 and never match, because
                ' the loop below starts at 1.
                restdstart_2(restd_num - 1 - i) = Math.Floor(50 * (stemH - restdH(i)) / stemH)
                For j = 0 To 9
                    restdnumber(restd_num - 1 - i) += restdR(j, i)
                Next j
            Next i

            ' renewnum marks the station whose incoming segment a step case has already drawn, so
            ' that Case Else does not draw it a second time.
            renewnum = 0
            For i = 1 To 50
                Select Case i
                    ' Select Case runs only the first matching case, so duplicate station indices
                    ' produce a single step. Each step case reads Vu_array(i + 2) and z_stem(i +
                    ' 2), which means it relies on the station being at most 48.
                    Case restdstart_2(0)
                        deltaV = Vu_array(i + 1) - Vu_array(i + 2)
                        deltaz = z_stem(i + 2) - z_stem(i + 1)
                        deltaY = z_stem(i + 2) - z_stem(i)
                        ' For evenly spaced stations deltaY is twice deltaz, so Vu_array(i + 1) +
                        ' slope - deltaV equals 2 * Vu_array(i + 1) - Vu_array(i + 2). That is the
                        ' line through stations i + 1 and i + 2 carried back to station i; 5000
                        ' and 4000 give 6000. The jump runs from Vu_array(i) to that point.
                        slope = deltaV * deltaY / deltaz

                        ' The first of three segments: the ordinary line from station i - 1 down
                        ' to station i.
                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        ' The second segment is horizontal at depth z_stem(i). It runs from the
                        ' station's own shear to the value extrapolated back from stations i + 1
                        ' and i + 2.
                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                 XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        ' The third segment joins the extrapolated point to station i + 1. This
                        ' covers the span that the next iteration would otherwise draw.
                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i + 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i + 1) * SCALERY)

                        renewnum = i + 1
                    ' The same step drawing as the first case, applied to the second listed
                    ' station.
                    Case restdstart_2(1)
                        deltaV = Vu_array(i + 1) - Vu_array(i + 2)
                        deltaz = z_stem(i + 2) - z_stem(i + 1)
                        deltaY = z_stem(i + 2) - z_stem(i)
                        slope = deltaV * deltaY / deltaz

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                 XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i + 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i + 1) * SCALERY)
                        renewnum = i + 1
                    Case restdstart_2(2)
                        deltaV = Vu_array(i + 1) - Vu_array(i + 2)
                        deltaz = z_stem(i + 2) - z_stem(i + 1)
                        deltaY = z_stem(i + 2) - z_stem(i)
                        slope = deltaV * deltaY / deltaz

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                 XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i + 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i + 1) * SCALERY)
                        renewnum = i + 1
                    Case restdstart_2(3)
                        deltaV = Vu_array(i + 1) - Vu_array(i + 2)
                        deltaz = z_stem(i + 2) - z_stem(i + 1)
                        deltaY = z_stem(i + 2) - z_stem(i)
                        slope = deltaV * deltaY / deltaz

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                 XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i + 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i + 1) * SCALERY)
                        renewnum = i + 1
                    Case restdstart_2(4)
                        deltaV = Vu_array(i + 1) - Vu_array(i + 2)
                        deltaz = z_stem(i + 2) - z_stem(i + 1)
                        deltaY = z_stem(i + 2) - z_stem(i)
                        slope = deltaV * deltaY / deltaz

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                 XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)

                        gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i + 1) + (slope - deltaV)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY, _
                                     XLOC0 + (maxV + Vu_array(i + 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i + 1) * SCALERY)
                        renewnum = i + 1
                    Case Else
                        ' Skips the single segment that the previous step case already drew
                        ' through station i + 1.
                        If i <> renewnum Then
                            gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(i - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i - 1) * SCALERY, _
                        XLOC0 + (maxV + Vu_array(i)) / 1000 * SCALERX + 14, YLOC0 + z_stem(i) * SCALERY)
                        End If
                End Select
            Next i
        End If

        ' Without stepped stations, the curve is 50 straight segments joining all 51 stations.
        If Not ifrestd Then
            Dim Mj As Integer
            For Mj = 1 To 50 'calculate points for V
                gfx.DrawLine(RedPen, XLOC0 + (maxV + Vu_array(Mj - 1)) / 1000 * SCALERX + 14, YLOC0 + z_stem(Mj - 1) * SCALERY, _
                             XLOC0 + (maxV + Vu_array(Mj)) / 1000 * SCALERX + 14, YLOC0 + z_stem(Mj) * SCALERY)
            Next
        End If

        Dim Vj As Integer
        For Vj = 0 To 50
            ' V_array is a class field. Here it holds the screen x of Stem_Vn at each station,
            ' using the same offset and scale as the red curve.
            V_array(Vj) = XLOC0 + 14 + (maxV + Stem_Vn(Vj)) / 1000 * SCALERX

        Next Vj
        ' Fills V_array_smoothened with the averaged x positions. The arrays are passed by
        ' reference value, so the writes reach the field.
        moving_average(V_array, V_array_smoothened)
        For Vj = 0 To 50
            ' Even stations, which include 0 and 50, keep their raw x, while odd stations take the
            ' smoothed x. For example, raw 100, 130, 100 at stations 19 to 21 plot 130 at station
            ' 20 but 120 at station 21 if station 22 is 130.
            If Vj = 0 Or Vj = 50 Or (Vj Mod 2 = 0) Then
                y0 = YLOC0 + z_stem(Vj) * SCALERY
                Vpts_smoothened.Add(New Point(Math.Round(V_array(Vj)), Math.Round(y0)))
            End If
            If (Vj <> 0) And (Vj <> 50) And (Vj Mod 2 <> 0) Then
                y0 = YLOC0 + z_stem(Vj) * SCALERY
                Vpts_smoothened.Add(New Point(Math.Round(V_array_smoothened(Vj)), Math.Round(y0)))
            End If
        Next Vj
        ' Points are rounded to whole units through System.Drawing.Point before becoming XPoints.
        ' Both blue curves are drawn with BluePen, which is now set to a solid style.
        gfx.DrawLines(BluePen, Vpts_smoothened.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())

        For i As Integer = 0 To 50  'Calculate points for Vneg
            y0 = YLOC0 + z_stem(i) * SCALERY
            ' Subtracting from maxV mirrors this curve: a larger Stem_Vn_neg plots further left of
            ' the x position of zero shear.
            Vptsx = XLOC0 + 14 + (maxV - Stem_Vn_neg(i)) / 1000 * SCALERX
            Vpts_neg.Add(New Point(Math.Round(Vptsx), Math.Round(y0)))
        Next
        gfx.DrawLines(BluePen, Vpts_neg.Select(Function(p) New XPoint(p.X, p.Y)).ToArray())

    End Sub

    ''' <summary>
    ''' Writes a smoothed copy of stations 0 to 50 of array1 into array2. Both arrays need at least
    ''' 51 elements.
    ''' </summary>
    Sub moving_average(ByVal array1() As Single, ByVal array2() As Single)
        Dim A_i As Integer
        For A_i = 0 To 50
            If A_i = 0 Then
                ' The end stations have only one neighbour, so they take a two-point mean. For
                ' example, 10 and 20 give 15.
                array2(0) = 0.5 * (array1(0) + array1(1))
            End If
            If A_i = 50 Then
                array2(50) = 0.5 * (array1(49) + array1(50))
            End If
            If A_i <> 0 And A_i <> 50 Then
                ' Interior stations take a three-point mean. For example, 10, 20 and 60 give 30.
                array2(A_i) = (array1(A_i - 1) + array1(A_i) + array1(A_i + 1)) / 3
            End If
        Next A_i
    End Sub

    ''' <summary>
    ''' Draws the ruled frame of a table whose rows are dY high, starting at y: three horizontal
    ''' rules, a grey band and one column divider.
    ''' </summary>
    Sub draw_stem_table(ByRef doc As PdfDocument, ByRef page As PdfPage, ByVal gfx As XGraphics, ByVal y As Single)

        Dim rectStyle As Rectangle

        ' Each rule sits one unit higher per row (-1, -2, -3), so the row boundaries drift up
        ' slightly as they go down the table.
        gfx.DrawLine(XPens.Black, dispLeftMarg + 20, y + 1 * dY - 1, dispLeftMarg + dispallowedL - 20, y + 1 * dY - 1)
        ' The band is built as an integer Rectangle, so its position and size are rounded before
        ' drawing. It is painted before the rule at y + 2 * dY - 2, so that rule shows on top of
        ' it.
        rectStyle = New Rectangle(dispLeftMarg + 20, y + 2 * dY - 2, dispallowedL - 40, 2 * dY)
        gfx.DrawRectangle(New XSolidBrush(XColors.LightGray), rectStyle.X, rectStyle.Y, rectStyle.Width, rectStyle.Height)
        gfx.DrawLine(XPens.Black, dispLeftMarg + 20, y + 2 * dY - 2, dispLeftMarg + dispallowedL - 20, y + 2 * dY - 2)
        gfx.DrawLine(XPens.Black, dispLeftMarg + 20, y + 3 * dY - 3, dispLeftMarg + dispallowedL - 20, y + 3 * dY - 3)

        ' The vertical divider runs from just above y to four rows down, 143 units in from the
        ' left margin.
        gfx.DrawLine(XPens.Black, dispLeftMarg + 143, y + 0 * dY - 3, dispLeftMarg + 143, y + 4 * dY - 2)

        ' This outline uses fixed page coordinates and does not move with y.
        Dim rect2 As New XRect(62, 465, 465, 66)
        gfx.DrawRectangle(XPens.YellowGreen, rect2)



    End Sub

    ''' <summary>
    ''' Sketches the heel at (x, y): a silver slab with a stem block, stacked downward load arrows
    ''' over the heel span, and optionally the bearing pressure beneath it. The heel span runs from
    ''' x + 35 to x + 175, which is 140 drawing units.
    ''' </summary>
    Sub draw_heel(ByRef doc As PdfDocument,
                  ByRef page As PdfPage,
                  ByVal gfx As XGraphics,
                  ByVal x As Single,
                  ByVal y As Single)

#Region "Initialize variables"
        ' These locals hide the RedPen and BluePen fields, so the styles set in draw_shear_graph
        ' do not apply here.
        Dim RedPen As New XPen(XColors.Red, 0.5)
        Dim BluePen As New XPen(XColors.Blue, 1)

        Dim rectY As Single

        Dim trianglePoints() As Point
        Dim textH As Single

        BluePen.DashPattern = {3, 3, 3, 3}
#End Region

        ' textH is used to drop each label about one text line below the top of its load band.
        textH = gfx.MeasureString("100", regFont).Height

        ' rectY starts at the top of the slab. The stem block sits 35 units wide at x, rising 2 *
        ' dY above the slab and reaching down to its bottom.
        rectY = y + 5 * dY
        gfx.DrawRectangle(New XSolidBrush(XColors.Silver), x, rectY, 175, 35)
        gfx.DrawRectangle(New XSolidBrush(XColors.Silver), x, rectY - 2 * dY, 35, 2 * dY + 35)


        ' Each pair of triangles puts a silver tooth outside the shape and then a white tooth cut
        ' into it, giving a jagged edge. This pair works on the slab's left side.
        trianglePoints = { _
     New Point(Math.Round(x), Math.Round(rectY)), _
     New Point(Math.Round(x - 7), Math.Round(rectY + 3.5)), _
     New Point(Math.Round(x), Math.Round(rectY + 7))}
        gfx.DrawPolygon(New XSolidBrush(XColors.Silver), trianglePoints.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)


        trianglePoints = { _
             New Point(Math.Round(x), Math.Round(rectY + 7)), _
             New Point(Math.Round(x + 7), Math.Round(rectY + 10.5)), _
             New Point(Math.Round(x), Math.Round(rectY + 14))}
        gfx.DrawPolygon(New XSolidBrush(XColors.White), trianglePoints.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)


        ' The same jagged pattern is applied to the top of the stem block.
        trianglePoints = { _
             New Point(Math.Round(x + 10.5), Math.Round(rectY - 2 * dY)), _
             New Point(Math.Round(x + 14), Math.Round(rectY - 2 * dY - 7)), _
             New Point(Math.Round(x + 17.5), Math.Round(rectY - 2 * dY))}
        gfx.DrawPolygon(New XSolidBrush(XColors.Silver), trianglePoints.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)

        trianglePoints = { _
             New Point(Math.Round(x + 17.5), Math.Round(rectY - 2 * dY)), _
             New Point(Math.Round(x + 21), Math.Round(rectY - 2 * dY + 7)), _
             New Point(Math.Round(x + 24.5), Math.Round(rectY - 2 * dY))}
        gfx.DrawPolygon(New XSolidBrush(XColors.White), trianglePoints.Select(Function(p) New XPoint(p.X, p.Y)).ToArray, XFillMode.Alternate)

        ' The dashed line marks the stem face at x + 35, which is where every load row starts.
        gfx.DrawLine(BluePen, x + 35, rectY, x + 35, rectY + 80)
        gfx.DrawString("Critical Section for Moment and Shear", regFont, XBrushes.Blue, x + 40, rectY + 80)
        Dim arrowx As Single
        Dim arrowi As Integer

        ' Draws nine arrows 17.5 units apart, so arrow 8 lands at x + 175. The red line joins
        ' their tails. After the loop, arrowx keeps x + 175, and the label is placed just past it.
        For arrowi = 0 To 8
            arrowx = x + 35 + 17.5 * arrowi
            draw_arrow(gfx, Pen_sigma, arrowx, rectY - 14, arrowx, rectY, "filled", "small")
            If arrowi <> 8 Then
                gfx.DrawLine(RedPen, arrowx, rectY - 14, arrowx + 17.5, rectY - 14)
            End If
        Next arrowi
        ' Formats the value as "##0.0". For example, factors 1.2, 150 and 1.5 print "270.0 psf -
        ' concrete self-weight".
        gfx.DrawString(Format(gammaD(1, governing) * concgamma * footT, "##0.0") + " psf - concrete self-weight", regFont, XBrushes.Red, arrowx + 5, rectY - 14 + textH)

        ' Each band moves rectY up by its own height, so the next load stacks directly on top of
        ' it.
        rectY = rectY - 14
        For arrowi = 0 To 8
            arrowx = x + 35 + 17.5 * arrowi
            draw_arrow(gfx, Pen_sigma, arrowx, rectY - 20, arrowx, rectY, "filled", "small")
            If arrowi <> 8 Then
                gfx.DrawLine(RedPen, arrowx, rectY - 20, arrowx + 17.5, rectY - 20)
            End If
        Next arrowi
        gfx.DrawString(Format(gammaD(1, governing) * gamma * backH, "##0.0") + " psf - soil weight", regFont, XBrushes.Red, arrowx + 5, rectY - 20 + textH)


        rectY = rectY - 20

        ' The sloped band rises 2 units per arrow, from 0 to 16. Arrows 1 to 3 are too short for a
        ' head and are drawn as plain lines, and arrow 0 has zero height.
        If alpha > 0 Then
            For arrowi = 0 To 8
                arrowx = x + 35 + 17.5 * arrowi
                If arrowi >= 4 Then
                    draw_arrow(gfx, Pen_sigma, arrowx, rectY - 2 * arrowi, arrowx, rectY, "filled", "small")
                End If
                If arrowi <> 0 And arrowi <= 3 Then
                    gfx.DrawLine(Pen_sigma, arrowx, rectY - 2 * arrowi, arrowx, rectY)
                End If
                If arrowi <> 8 Then
                    gfx.DrawLine(RedPen, arrowx, rectY - 2 * arrowi, arrowx + 17.5, rectY - 2 * (arrowi + 1))
                End If
            Next arrowi
            ' The load uses heelW * tan(alpha) with alpha in degrees. For example, alpha 45 and
            ' heelW 8 give a height of 8 before gamma and the factor are applied.
            gfx.DrawString(Format(gammaD(1, governing) * gamma * (heelW * Math.Tan(alpha * Math.PI / 180)), "##0.0") + " psf - soil weight (sloped portion)", regFont, XBrushes.Red, arrowx + 5, rectY - 16 + textH)
            rectY = rectY - 16
        End If

        ' The surcharge band appears only when both the surcharge and its load factor are nonzero.
        If unisurP <> 0 And gammaL(1, governing) <> 0 Then

            For arrowi = 0 To 8
                arrowx = x + 35 + 17.5 * arrowi
                draw_arrow(gfx, Pen_sigma, arrowx, rectY - 14, arrowx, rectY, "filled", "small")
                If arrowi <> 8 Then
                    gfx.DrawLine(RedPen, arrowx, rectY - 14, arrowx + 17.5, rectY - 14)
                End If
            Next arrowi
            gfx.DrawString(Format(gammaL(1, governing) * unisurP, "##0.0") + " psf - uniform surcharge", regFont, XBrushes.Red, arrowx + 5, rectY - 14 + textH)

            rectY = rectY - 14

        End If

        If F_adjacent_V <> 0 And gammaL(1, governing) <> 0 Then

            For arrowi = 0 To 8
                arrowx = x + 35 + 17.5 * arrowi
                draw_arrow(gfx, Pen_sigma, arrowx, rectY - 14, arrowx, rectY, "filled", "small")
                If arrowi <> 8 Then
                    gfx.DrawLine(RedPen, arrowx, rectY - 14, arrowx + 17.5, rectY - 14)
                End If
            Next arrowi
            ' The force is spread over heelW and its sign is flipped. This is the topmost band, so
            ' rectY is not moved afterwards.
            gfx.DrawString(Format(gammaL(1, governing) * -F_adjacent_V / heelW, "##0.0") + " psf - adjacent footing", regFont, XBrushes.Red, arrowx + 5, rectY - 14 + textH)

        End If

        If ifnoBRinheeldsgn = False Then

            ' rectY is reset to the slab bottom, and the pressure arrows are drawn below the slab.
            rectY = y + 5 * dY + 35
            Dim y_appldBR As Single
            Dim y_gross_qa As Single
            Dim x_max As Single
            ' y_appldBR is the pressure at the stem end and y_gross_qa the pressure at the far
            ' end. The sign of each one picks which of the two shapes below is drawn. If y_appldBR
            ' is 0 or less, nothing is drawn.
            y_appldBR = appldBRpres - 12 * (toeW + stemTtoe + stemT + stemTheel) * P_BR * e_BR / B_foot ^ 3
            y_gross_qa = appldBRpres - 12 * P_BR * e_BR / B_foot ^ 2

            If y_appldBR > 0 And y_gross_qa >= 0 Then
                For arrowi = 0 To 8
                    arrowx = x + 35 + 17.5 * arrowi
                    ' The arrow lengths fall linearly from 21 at the stem to 21 * y_gross_qa /
                    ' y_appldBR at the far end. For example, 2000 and 1000 give 21 and 10.5. The
                    ' printed values are both multiplied by 1.4.
                    draw_arrow(gfx, Pen_sigma, arrowx, rectY + 21 / y_appldBR * (y_appldBR - (y_appldBR - y_gross_qa) * arrowi / 8), arrowx, rectY, "filled", "small")
                    If arrowi = 0 Then
                        gfx.DrawString(Format(1.4 * y_appldBR, "##0.0") + " psf", regFont, XBrushes.Red, arrowx + 3, rectY + 30)
                    End If
                    If arrowi = 8 Then
                        gfx.DrawString(Format(1.4 * y_gross_qa, "##0.0") + " psf - soil bearing pressure", regFont, XBrushes.Red, arrowx + 3, rectY + 15)
                    End If
                Next arrowi
                ' The red line joins the tails of the first and last arrows.
                gfx.DrawLine(RedPen, x + 35, rectY + 21, x + 175, rectY + 21 / y_appldBR * y_gross_qa)
            ElseIf y_appldBR > 0 And y_gross_qa < 0 Then
                ' When the far end is negative, the pressure reaches zero x_max from the stem.
                ' x_selected is that distance in drawing units. For example, heelW 10 with 3000
                ' and -1000 gives x_max 7.5 and x_selected 105.
                x_max = heelW * y_appldBR / (y_appldBR - y_gross_qa)
                Dim x_selected As Single
                x_selected = x_max * 140 / heelW
                For arrowi = 0 To 8
                    arrowx = x + 35 + 17.5 * arrowi
                    ' Arrows are skipped within 18 units of the zero point. With x_selected 105,
                    ' only arrows 0 to 4 qualify, since 4 * 17.5 = 70 is under 87 but 87.5 is not.
                    If arrowx < x + 35 + x_max * 140 / heelW - 18 Then draw_arrow(gfx, Pen_sigma, arrowx, rectY + 20 * (x_selected - 17.5 * arrowi) / x_selected, arrowx, rectY, "filled", "small")

                    If arrowi = 0 Then
                        gfx.DrawString(Format(1.4 * y_appldBR, "##0.0") + " psf - soil bearing pressure", regFont, XBrushes.Red, arrowx + 3, rectY + 30)
                    End If
                Next arrowi

                ' The line runs from a depth of 20 at the stem to the zero point, and it closes
                ' the triangle of the pressure shape.
                gfx.DrawLine(RedPen, x + 35, rectY + 20, x + 35 + x_selected, rectY)
            End If

        End If
    End Sub

End Class
