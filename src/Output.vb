' Lays out and draws a multi-page PDF report with PdfSharp from inside a Windows form. NewPage,
' NewLine and CheckLine move a shared pen position (dispXLOC, dispYLOC) down the page and call
' Addpage when the next line would pass the bottom limit. The arrow, arc and square-root helpers
' draw onto whatever XGraphics the caller passes in. Each _disp method first copies its heights,
' stresses or angle into the form's draw arrays, appends a tag to forprint at forprintcounter, and
' then draws wall outlines with stress and force diagrams beside them. Pens, fonts and brushes are
' shared fields, so every drawing made through this form uses the same styles.
Imports System.Drawing.Printing
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Force arrows use a 1.5-point red line; the thinner pens below are for stress diagrams,
    ''' dimensions, water and fill outlines.
    ''' </summary>
    Dim Pen_force As New XPen(XColors.Red, 1.5)
    Dim Pen_sigma As New XPen(XColors.Red, 0.5)
    Dim Pen_dimension As New XPen(XColors.Green, 0.5)
    Dim Pen_water As New XPen(XColors.Blue, 0.5)
    Dim Pen_backfill As New XPen(XColors.Silver, 0.5)
    Dim Pen_conc_outline As New XPen(XColors.Silver, 0.5)
    Dim Pen_masn_outline As New XPen(XColors.Peru, 0.5)
    Dim arrowPen_dash1 As New XPen(XColors.DeepPink, 0.5)
    Dim arrowPen_dash2 As New XPen(XColors.DeepPink, 0.5)
    Dim measarrow As New XPen(XColors.DeepPink, 0.5)
    Dim DashedLine As New XPen(XColors.Gray, 0.5)
    Dim RedPen As New XPen(XColors.Red, 1.5)
    Dim BluePen As New XPen(XColors.Blue, 1.5)
    Dim BlackPen As New XPen(XColors.Black, 0.5)
    Dim DashBluePen As New XPen(XColors.Blue, 1.5)
    Dim conc_brush As New XSolidBrush(XColors.Silver)
    Dim masn_brush As New XSolidBrush(XColors.Peru)
    ''' <summary>
    ''' Dash pattern of equal 3-unit dashes and gaps.
    ''' </summary>
    Dim dashValues2() As Single = {3, 3, 3, 3}
    Dim regTBFont As New XFont("Times New Roman", 10, XFontStyle.Regular)
    Dim regTB2Font As New XFont("Times New Roman", 11, XFontStyle.Regular)
    Dim grayPen As New XPen(XColors.DimGray, 2.5)
    Dim TablePen As New XPen(XColors.SlateGray, 1)
    Dim TablePen2 As New XPen(XColors.Black, 0.75)
    Dim regFont As New XFont("Times New Roman", 11, XFontStyle.Regular)
    Dim regSPFont As New XFont("Times New Roman", 9, XFontStyle.Regular)
    Dim regSPFont_sqrt As New XFont("Times New Roman", 7, XFontStyle.Regular)
    ''' <summary>
    ''' Symbol-font faces are used to print Greek letters, which the Times New Roman faces cannot.
    ''' </summary>
    Dim regSLFont As New XFont("Symbol", 11, XFontStyle.Regular)
    Dim Litalics As New XFont("Times New Roman", 12, XFontStyle.Italic)
    Dim regFont_BL As New XFont("Times New Roman", 12, XFontStyle.Bold)
    Dim regSPFont_BL As New XFont("Times New Roman", 9, XFontStyle.Bold)
    Dim regFont_UL As New XFont("Times New Roman", 11, XFontStyle.Underline)
    Dim regSLFont_BL As New XFont("Symbol", 13, XFontStyle.Bold)
    Dim HFFont As New XFont("Times New Roman", 11, XFontStyle.Bold)
    Dim HFItalicFont As New XFont("Times New Roman", 11, XFontStyle.Italic)
    Dim blackBrush As New XSolidBrush(XColors.Black)
    Dim SqrtPen As New XPen(XColors.Black, 0.5)
    'Don't use: Small Superscripts/Subscripts 
    Dim prntDialog As New PrintDialog
    ''' <summary>
    ''' GDI+ brush and font, unlike the XBrush and XFont fields above, which draw only through
    ''' PdfSharp.
    ''' </summary>
    Dim lightgrayBrush As Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
    Dim lightgrayFont As Drawing.Font = New System.Drawing.Font("Times New Roman", 48, FontStyle.Bold)
    Dim LeftMarg As Integer
    Dim RightMarg As Integer
    Dim allowedL As Integer
    Dim TopMarg As Integer
    Dim BotMarg As Integer
    ''' <summary>
    ''' Vertical spacing of one text line in points; NewLine advances by a multiple of this value.
    ''' </summary>
    Dim dY As Integer = 15
    Dim allowedH As Integer
    Dim XLOC As Integer
    Dim dX As Integer = 5
    Dim YLOC As Integer
    ''' <summary>
    ''' Small vertical offsets for subscripts, superscripts and Greek glyphs relative to the
    ''' baseline.
    ''' </summary>
    Dim dYincSub As Integer = 5
    Dim dYincSup As Integer = 1
    Dim dYincgrk As Integer = 2
    Dim prnttext As String
    Dim stringsize As XSize
    Dim stringSPsize As XSize
    Dim currentpage As Integer
    Dim firstprntpage As Integer
    Dim lastprntpage As Integer
    ''' <summary>
    ''' Arrays sized 0..100, so they hold 101 entries each.
    ''' </summary>
    Dim linetag1(100) As Integer
    Dim linetag2(100) As Integer
    Dim doc As New PdfDocument
    Dim gfx As XGraphics
    Dim g(100) As Drawing.Graphics
    Dim pics(100) As Bitmap
    Dim firsttimecheck(100) As Integer
    ''' <summary>
    ''' Indices 0..51, so each array holds 52 values.
    ''' </summary>
    Dim V_array(51) As Single    'These arrays are used for plotting the drawing
    Dim V_array_smoothened(51) As Single    'These arrays are used for plotting the drawing
    Dim VersionInfo As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
    ''' <summary>
    ''' Builds "Major.Minor.Build" from the running assembly, e.g. 1.8.11, leaving out the revision
    ''' part.
    ''' </summary>
    Dim PrVersion As String = VersionInfo.Major & "." & VersionInfo.Minor & "." & VersionInfo.Build
    '---------------------------------------------------------------
    'added on May 18, 2018 -- Version 1.7.013 to transfer the updates
    'from Forms to Output form as Forms are to be eliminated.
    Dim drawbackfill(1, 6) As Single
    ''' <summary>
    ''' Like drawbackfill, only row 1 is written here; column 0 is never set by these methods.
    ''' </summary>
    Dim drawwater(1, 2) As Single
    Dim drawpassive(1, 4) As Single
    ''' <summary>
    ''' Surcharge needs just one stress value, so it is a scalar rather than an array.
    ''' </summary>
    Dim drawsurcharge As Single
    Dim drawseismic(1, 4) As Single
    Dim drawsummary(1, 3) As Single
    '-----------------------
    'New variables to adjust for DPI change -- Version 1.8.011
    Dim XLOC0, YLOC0 As Single
    ''' <summary>
    ''' Scale factors for adjusting positions when the display DPI changes.
    ''' </summary>
    Dim SCALER, SCALERX, SCALERY As Single

    ''' <summary>
    ''' Builds the designer controls; the drawing fields above are already initialised by their
    ''' declarations.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Output))
        Me.Next_Button = New System.Windows.Forms.Button()
        Me.Last_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Next_Button
        '
        Me.Next_Button.Location = New System.Drawing.Point(635, 12)
        Me.Next_Button.Name = "Next_Button"
        Me.Next_Button.Size = New System.Drawing.Size(95, 30)
        Me.Next_Button.TabIndex = 1
        Me.Next_Button.Text = "Next Page"
        Me.Next_Button.UseVisualStyleBackColor = True
        '
        'Last_Button
        '
        Me.Last_Button.Location = New System.Drawing.Point(736, 12)
        Me.Last_Button.Name = "Last_Button"
        Me.Last_Button.Size = New System.Drawing.Size(95, 30)
        Me.Last_Button.TabIndex = 4
        Me.Last_Button.Text = "Last Page"
        Me.Last_Button.UseVisualStyleBackColor = True
        '
        'Output
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(120, 61)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(890, 1300)
        Me.Name = "Output"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Output"
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Declared WithEvents so their Click handlers can be bound with Handles clauses.
    ''' </summary>
    Friend WithEvents Next_Button As System.Windows.Forms.Button
    Friend WithEvents Last_Button As System.Windows.Forms.Button

    ''' <summary>
    ''' Starts dY above the intended first line, so the first NewLine lands at dispTopMarg + 5: with
    ''' dispTopMarg 72 and dY 15 it sets 62, and the next NewLine moves to 77. X is indented 0.062
    ''' inch from the left margin.
    ''' </summary>
    Public Sub NewPage()
        dispYLOC = dispTopMarg + 5 - dY
        dispXLOC = dispLeftMarg + 0.062 * inch
    End Sub
    ''' <summary>
    ''' Resets X to the indented left margin, then moves down n line heights; n can be fractional
    ''' (1.5 moves 22.5 points). If the new position would go below dispallowedH + dispTopMarg - 15,
    ''' it calls Addpage instead of advancing, so positioning on the new page depends on Addpage.
    ''' </summary>
    Public Sub NewLine(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, Optional ByVal n As Single = 1)
        dispXLOC = dispLeftMarg + 0.062 * inch
        If dispYLOC + n * dY > dispallowedH + dispTopMarg - 15 Then
            Addpage(doc, page, gfx)
        Else
            dispYLOC = dispYLOC + n * dY
        End If
    End Sub
    ''' <summary>
    ''' Reserves room for n lines ahead of a block that must not be split. When they will not fit,
    ''' it resets the position with NewPage before calling Addpage; when they fit, nothing moves.
    ''' </summary>
    Public Sub CheckLine(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal n As Integer)
        If dispYLOC + n * dY > dispallowedH + dispTopMarg - 15 Then
            NewPage()
            Addpage(doc, page, gfx)
        End If
    End Sub
    ''' <summary>
    ''' Sets an absolute X, taking off the same 0.062-inch indent that NewPage and NewLine add, so n
    ''' is measured as if there were no indent.
    ''' </summary>
    Public Sub shift_x(ByVal n As Integer)
        dispXLOC = n - 0.062 * inch
    End Sub
    ''' <summary>
    ''' Moves X relative to its current value; Y is left unchanged.
    ''' </summary>
    Public Sub move_x(ByVal n As Integer)
        dispXLOC = dispXLOC + n
    End Sub
    ''' <summary>
    ''' Draws a line from point1 to point2 with an arrowhead at point2. Unknown arrowsize strings
    ''' give the default 5 x 2.75 head, and an arrowtype other than "filled" or "open" draws the
    ''' bare line.
    ''' </summary>
    Public Sub draw_arrow(ByRef gfx As XGraphics, ByVal Pen1 As XPen, ByVal point1_x As Single, ByVal point1_y As Single,
        ByVal point2_x As Single, ByVal point2_y As Single, ByVal arrowtype As String, ByVal arrowsize As String)
        Dim dispPoint1 As New XPoint(point1_x, point1_y)    'This point is where the line is meant to end
        Dim dispPoint2 As New XPoint(point2_x, point2_y)    'This point is where the arrowhead is to be drawn
        Dim theta As Single
        Dim arrowx, arrowy As Single
        Dim Larrowx, Larrowy As Single
        Dim larrowPoint As XPoint
        Dim rarrowPoint As XPoint
        Dim hypotenuse As Single
        Dim theta_bar As Double
        Dim arrowhead_xsize, arrowhead_ysize As Single
        arrowhead_xsize = 5
        arrowhead_ysize = 2.75
        If arrowsize = "large" Then
            arrowhead_xsize = 7
            arrowhead_ysize = 4.4
        End If
        If arrowsize = "small" Then
            arrowhead_xsize = 3
            arrowhead_ysize = 1.65
        End If
        ' Barb length and half-angle of the head: for the default size this gives a length of
        ' about 5.706 and an angle of atan(0.55), about 0.503 rad.
        hypotenuse = Math.Sqrt((arrowhead_xsize) ^ 2 + (arrowhead_ysize) ^ 2)
        theta_bar = Math.Atan2(arrowhead_ysize, arrowhead_xsize)

        'The calculation of "theta" below is the key to draw the arrows in all directions
        theta = Math.Atan2(point2_y - point1_y, point2_x - point1_x)
        'arrow base
        arrowx = point2_x - hypotenuse * Math.Sin(Math.PI / 2 - theta - theta_bar)
        ' Rotates the upper barb by the line direction theta. For a rightward arrow (theta 0) it
        ' lands at (x2 - 5, y2 - 2.75) with the default size.
        arrowy = point2_y - hypotenuse * Math.Cos(Math.PI / 2 - theta - theta_bar)

        Larrowx = (point2_x - hypotenuse * Math.Cos(theta_bar - theta))
        ' Mirror barb on the other side of the line. With theta 0 it lands at (x2 - 5, y2 + 2.75),
        ' so both barbs sit 5 units behind the tip.
        Larrowy = (point2_y + hypotenuse * Math.Sin(theta_bar - theta))

        larrowPoint = New XPoint(arrowx, arrowy)
        rarrowPoint = New XPoint(Larrowx, Larrowy)

        ' The tip sits between the barbs, so the filled polygon is a triangle and the open form is
        ' a V.
        Dim curvePoints() As XPoint = {larrowPoint, dispPoint2, rarrowPoint}
        gfx.DrawLine(Pen1, point1_x, point1_y, point2_x, point2_y)  'Main line
        Dim line_color As XColor = Pen1.Color

        If arrowtype = "filled" Then
            Dim fillBrush As XBrush = New XSolidBrush(line_color)
            ' The head outline uses a fixed 0.5 width in the line's colour, whatever the width of
            ' Pen1.
            gfx.DrawPolygon(New XPen(line_color, 0.5), fillBrush, curvePoints, XFillMode.Alternate)
        End If
        If arrowtype = "open" Then gfx.DrawLines(New XPen(line_color, 0.5), curvePoints)
    End Sub
    ''' <summary>
    ''' Draws a 30 x 30 arc with its box corner at point1 and adds an arrowhead whose barbs always
    ''' sit above the tip, whatever the sweep.
    ''' </summary>
    Public Sub draw_arrowarc(ByRef gfx As XGraphics, ByVal Pen1 As XPen, ByVal point1_x As Single, ByVal point1_y As Single,
        ByVal startAngle As Single, ByVal sweepAngle As Single, ByVal arrowtype As String, ByVal arrowsize As String)
        Dim X As Single = point1_x
        ' The tip is at the box's left edge unless startAngle is exactly 180, in which case it
        ' moves 30 right to the box's right edge. Y is the box's vertical middle.
        If startAngle = 180.0 Then X = point1_x + 30
        Dim Y As Single = point1_y + 15.0
        Dim dispPoint2 As New XPoint(X, Y)    'This point is where the arrowhead is to be drawn
        Dim Larrowx, Larrowy As Single
        Dim Rarrowx, Rarrowy As Single
        Dim larrowPoint As XPoint
        Dim rarrowPoint As XPoint
        Dim arrowhead_xsize, arrowhead_ysize As Single
        arrowhead_xsize = 5
        arrowhead_ysize = 2.75
        If arrowsize = "large" Then
            arrowhead_xsize = 7
            arrowhead_ysize = 4.4
        End If
        If arrowsize = "small" Then
            arrowhead_xsize = 3
            arrowhead_ysize = 1.65
        End If
        ' System.Drawing.Rectangle stores Integers, so the arc's position is rounded while the
        ' arrowhead uses the unrounded point1.
        Dim rect As Rectangle = New Rectangle(point1_x, point1_y, 30, 30)
        gfx.DrawArc(Pen1, rect.X, rect.Y, rect.Width, rect.Height, startAngle, sweepAngle)

        'arrow base
        Larrowx = X - arrowhead_ysize
        ' Barbs are placed xsize above and ysize to each side of the tip; for the default size
        ' they are at (X ∓ 2.75, Y - 5).
        Larrowy = Y - arrowhead_xsize

        Rarrowx = X + arrowhead_ysize
        Rarrowy = Y - arrowhead_xsize

        larrowPoint = New XPoint(Larrowx, Larrowy)
        rarrowPoint = New XPoint(Rarrowx, Rarrowy)

        Dim curvePoints() As XPoint = {larrowPoint, dispPoint2, rarrowPoint}

        Dim line_color As XColor = Pen1.Color
        If arrowtype = "filled" Then
            Dim fillBrush As XBrush = New XSolidBrush(line_color)
            gfx.DrawPolygon(New XPen(line_color, 0.5), fillBrush, curvePoints, XFillMode.Alternate)
        End If
        If arrowtype = "open" Then gfx.DrawLines(New XPen(line_color, 0.5), curvePoints)
    End Sub
    ''' <summary>
    ''' Draws a dimension line with a head and a perpendicular end tick at both ends. The main line
    ''' uses the caller's pen width before the width is changed below.
    ''' </summary>
    Public Sub draw_dblarrow(ByRef gfx As XGraphics, ByVal Pen1 As XPen, ByVal point1_x As Single, ByVal point1_y As Single,
                       ByVal point2_x As Single, ByVal point2_y As Single, ByVal arrowtype As String, ByVal arrowsize As String)
        gfx.DrawLine(Pen1, point1_x, point1_y, point2_x, point2_y)  'Main line
        Dim theta As Single
        Dim arrowx, arrowy As Single
        Dim Larrowx, Larrowy As Single
        Dim rslopeside_x, rslopeside_y As Single
        Dim lslopeside_x, lslopeside_y As Single
        Dim rarrowPoint As XPoint
        Dim larrowPoint As XPoint
        Dim curvePoints() As XPoint
        Dim arrowhead_xsize, arrowhead_ysize As Single
        arrowhead_xsize = 5
        arrowhead_ysize = 2.75
        If arrowsize = "large" Then
            arrowhead_xsize = 7
            arrowhead_ysize = 4.4
        End If
        If arrowsize = "small" Then
            arrowhead_xsize = 3
            arrowhead_ysize = 1.65
        End If
        Dim hypotenuse As Single
        Dim theta_bar As Double
        hypotenuse = Math.Sqrt((arrowhead_xsize) ^ 2 + (arrowhead_ysize) ^ 2)
        theta_bar = Math.Atan2(arrowhead_ysize, arrowhead_xsize)
        ' First pass puts the head at point2; the second pass swaps the endpoints so the same code
        ' puts a head at point1.
        Dim loopcounter As Integer = 1
        Dim dispPoint1 As New XPoint(point1_x, point1_y)    'This point is where the line is meant to end
        Dim dispPoint2 As New XPoint(point2_x, point2_y)    'This point is where the arrowhead is to be drawn
        Do
            If loopcounter = 2 Then
                dispPoint2.X = point1_x
                dispPoint2.Y = point1_y
                dispPoint1.X = point2_x
                dispPoint1.Y = point2_y
            End If

            theta = Math.Atan2(dispPoint2.Y - dispPoint1.Y, dispPoint2.X - dispPoint1.X)

            arrowx = dispPoint2.X - hypotenuse * Math.Sin(Math.PI / 2 - theta - theta_bar)
            arrowy = dispPoint2.Y - hypotenuse * Math.Cos(Math.PI / 2 - theta - theta_bar)

            Larrowx = (dispPoint2.X - hypotenuse * Math.Cos(theta_bar - theta))
            Larrowy = (dispPoint2.Y + hypotenuse * Math.Sin(theta_bar - theta))

            larrowPoint = New XPoint(arrowx, arrowy)
            rarrowPoint = New XPoint(Larrowx, Larrowy)

            curvePoints = {larrowPoint, dispPoint2, rarrowPoint}
            ' Changes the width of the caller's pen object itself, so the pen stays at 0.5 after
            ' this method returns.
            Pen1.Width = 0.5
            If arrowtype = "filled" Then
                Dim line_color As XColor = Pen1.Color
                Dim NewBrush As XBrush = New XSolidBrush(line_color)
                gfx.DrawPolygon(Pen1, NewBrush, curvePoints, XFillMode.Alternate)
            End If
            If arrowtype = "open" Then
                gfx.DrawLines(Pen1, curvePoints)
            End If

            'Normal Slope Line for arrow - 1
            rslopeside_x = dispPoint2.X + 5 * Math.Sin(theta)
            rslopeside_y = dispPoint2.Y - 5 * Math.Cos(theta)
            'Normal Slope Line for arrow - 2
            lslopeside_x = dispPoint2.X - 5 * Math.Sin(theta)
            lslopeside_y = dispPoint2.Y + 5 * Math.Cos(theta)

            gfx.DrawLine(Pen1, rslopeside_x, rslopeside_y, lslopeside_x, lslopeside_y)
            If loopcounter = 1 Then
                loopcounter = 2
            Else
                Exit Do
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Draws a radical sign whose baseline is dispYLOC rather than the YLOC argument. sHeight is
    ''' ByRef, so the caller's value is also reduced to 80%.
    ''' </summary>
    Public Sub draw_sqrt(ByRef gfx As XGraphics, ByVal XLOC As Single, ByRef YLOC As Single, ByVal sWidth As Single, ByRef sHeight As Single)
        sHeight = 0.8 * sHeight
        Dim stringSize2 As XSize = gfx.MeasureString(".", regFont)
        Dim point1_x As Single = XLOC
        ' The hook starts half the reduced height above the baseline: with sHeight 10, it becomes
        ' 8 and the stroke starts 4 above.
        Dim point1_y As Double = dispYLOC - 0.5 * sHeight
        Dim point2_x As Double = XLOC + 0.5 * sq_offset
        ' Held as an Integer, so the bottom of the check mark is rounded to a whole point.
        Dim point2_y As Integer = dispYLOC
        Dim point3_x As Single = XLOC + sq_offset
        Dim point3_y As Single = dispYLOC - sHeight
        ' The overbar spans the radicand width plus two widths of "." in regFont as padding.
        Dim point4_x As Double = point3_x + sWidth + 2 * stringSize2.Width
        Dim point4_y As Single = point3_y
        gfx.DrawLine(TablePen2, point1_x, point1_y, point2_x, point2_y)
        gfx.DrawLine(TablePen2, point2_x, point2_y, point3_x, point3_y)
        gfx.DrawLine(TablePen2, point3_x, point3_y, point4_x, point4_y)
    End Sub
    ''' <summary>
    ''' The draw_backfill routines called below receive no heights or stresses, so the values are
    ''' written to drawbackfill first; column 5 is left as it was.
    ''' </summary>
    Public Sub backfill_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics,
    ByVal y As Single, ByVal h1 As Single, ByVal h2 As Single, ByVal sigma1 As Single, ByVal sigma2 As Single, ByVal alpha As Single)
        'drawing backfill
        drawbackfill(1, 1) = h1
        drawbackfill(1, 2) = h2
        drawbackfill(1, 3) = sigma1
        drawbackfill(1, 4) = sigma2
        ' Converts degrees to radians, e.g. 30 becomes about 0.5236.
        drawbackfill(1, 6) = alpha * Math.PI / 180
        ' Records which diagram was drawn, in call order, by writing into forprint and advancing
        ' the shared counter.
        forprint(forprintcounter, 0) = "draw_backfill"
        forprintcounter = forprintcounter + 1

        ' Two 1.75 x 2.5 inch wall outlines sit 0.45 inch below y and 3.5 inches apart; the stress
        ' diagram follows the first and the force diagram follows the second.
        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_backfill_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_backfill_force(doc, page, gfx)

    End Sub
    ''' <summary>
    ''' Three-height version: the stresses shift to columns 4 and 5 so that h3 can take column 3.
    ''' </summary>
    Public Sub backfill_disp2(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics,
    ByVal y As Single, ByVal h1 As Single, ByVal h2 As Single, ByVal h3 As Single, ByVal sigma1 As Single, ByVal sigma2 As Single, ByVal alpha As Single)
        drawbackfill(1, 1) = h1
        drawbackfill(1, 2) = h2
        drawbackfill(1, 3) = h3
        drawbackfill(1, 4) = sigma1
        drawbackfill(1, 5) = sigma2
        drawbackfill(1, 6) = alpha * Math.PI / 180
        forprint(forprintcounter, 0) = "draw_backfill2"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_backfill_sigma2(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        ' The force diagram is drawn only when F_backfill_H is nonzero; the second wall outline is
        ' drawn either way.
        If F_backfill_H <> 0 Then draw_backfill_force(doc, page, gfx)
    End Sub
    ''' <summary>
    ''' Same two-wall layout for water pressure, with one height and one stress stored in drawwater.
    ''' </summary>
    Public Sub water_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics,
    ByVal y As Single, ByVal h1 As Single, ByVal sigma1 As Single)
        drawwater(1, 1) = h1
        drawwater(1, 2) = sigma1
        forprint(forprintcounter, 0) = "draw_water"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_water_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_water_force(doc, page, gfx)
    End Sub
    ''' <summary>
    ''' The passive diagrams are shifted one inch further right than the backfill and water ones, at
    ''' 1.25 and 4.75 inches.
    ''' </summary>
    Public Sub passive_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics,
    ByVal y As Single, ByVal h1 As Single, ByVal h2 As Single, ByVal sigma1 As Single, ByVal sigma2 As Single)
        'drawing passive
        drawpassive(1, 1) = h1
        drawpassive(1, 2) = h2
        drawpassive(1, 3) = sigma1
        drawpassive(1, 4) = sigma2

        forprint(forprintcounter, 0) = "draw_passive"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 1.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_passive_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 4.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_passive_force(doc, page, gfx)

    End Sub
    ''' <summary>
    ''' Surcharge stores its single stress value in the scalar drawsurcharge before the two diagrams
    ''' are drawn.
    ''' </summary>
    Public Sub surcharge_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics,
    ByVal y As Single, ByVal sigma1 As Single)
        'draw surcharge load
        drawsurcharge = sigma1
        forprint(forprintcounter, 0) = "draw_surcharge"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 0.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_surcharge_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 3.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_surcharge_force(doc, page, gfx)

    End Sub
    ''' <summary>
    ''' Takes no load values; only the tag and the wall outlines are set here before the lateral
    ''' diagrams are drawn.
    ''' </summary>
    Public Sub lateral_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        'draw lateral forces 
        forprint(forprintcounter, 0) = "draw_lateral"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 1.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_lateral_sigma(doc, page, gfx)
        draw_wall(doc, page, gfx, dispLeftMarg + 4.75 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_lateral_force(doc, page, gfx)
    End Sub
    ''' <summary>
    ''' Draws a single wall outline at 3.25 inches with a force diagram and no stress diagram.
    ''' </summary>
    Public Sub axial_disp(ByRef doc As Object, ByRef page As Object, ByRef gfx As XGraphics, ByVal y As Single)
        'draw axial forces 
        forprint(forprintcounter, 0) = "draw_axial"
        forprintcounter = forprintcounter + 1

        draw_wall(doc, page, gfx, dispLeftMarg + 3.25 * inch, y + 0.45 * inch, 1.75 * inch, 2.5 * inch)
        draw_axial_force(doc, page, gfx)
    End Sub
End Class
