''' <summary>
''' The analysis and report (issue 3), through the Check button as a user runs it. The licence is
''' refused at start (no server answers), so each test sets run_ok itself, behind the check.
''' </summary>
Public Class AnalysisTests
    Implements IDisposable

    Private ReadOnly pdf As String = Path.Combine(Environment.CurrentDirectory, "RTWall Output.pdf")

    Sub New()
        WriteLicense("TYPE Online")
        File.Delete(pdf)
    End Sub

    ''' <summary>
    ''' A 9 ft reinforced-concrete cantilever, 12 in. stem, 12 in. footing with 4 ft toe and heel,
    ''' level backfill of equivalent fluid density 35 psf/ft to the stem top, no soil over the toe,
    ''' no water and no other load.
    ''' </summary>
    Private Shared Sub SimpleWall(f As MainForm)
        f.TextBox27.Text = "9" : f.TextBox24.Text = "12" : f.TextBox33.Text = "12"
        f.TextBox31.Text = "4" : f.TextBox32.Text = "4" : f.TextBox23.Text = "9" : f.TextBox22.Text = "0"
        f.ComboBox4.Text = "EFP" : f.TextBox11.Text = "35" : f.TextBox9.Text = "100"
        f.TextBox26.Text = "0" : f.ComboBox5.Text = "Neglect"
    End Sub

    Private Shared Sub Check(f As MainForm)
        run_ok = True
        f.Check_Button.PerformClick()
        run_ok = False
    End Sub

    <Fact>
    Public Sub Analysis_SimpleCantilever_MatchesHandFiguresAndWritesTheReport()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                said.Seen.Clear()
                Check(f)
                Assert.Empty(said.Seen)
                ' Backfill 35 x 10^2 / 2 = 1750 lb at 10/3 ft; weights: stem 1350 and footing 1350
                ' at 4.5 ft, soil over the heel 3600 at 7 ft.
                Assert.Equal(2205.0 / 1750, CDbl(f.SL_Label.Text), 2)
                Assert.Equal(37350.0 / (1750 * 10 / 3), CDbl(f.OT_Label.Text), 2)
                ' e = 4.5 - (37350 - 5833.3) / 6300 = -0.503 ft; q = 700 (1 + 6 x 0.503 / 9) = 934.5 psf.
                Assert.Equal(3000 / 934.5, CDbl(f.BR_Label.Text), 2)
                ' Stem base: Mu = 1.6 x 35 x 9^3 / 6 = 6804 lb-ft/ft.
                Assert.Equal(6804, factored_M(50), 0)
                Assert.True(f.Panel2.Visible)
                Assert.True(f.Report_Button.Enabled)
            End Sub)
        Assert.True(File.Exists(pdf))
        Assert.True(PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount > 5)
        Dim text = PdfText(pdf)
        ' The heel sketch shows 1.4 x the heel-end pressure 700 (1 - 6 x 0.503 / 9) = 465.4 psf.
        Assert.Contains("651.6 psf - soil bearing pressure", text)
        ' #5 heel and toe bars hooked (2021): 60000 x 1.6 x 0.8 / (55 sqrt 3000) x 0.625^1.5 = 12.6 in.
        Assert.Equal(3, text.Split({String.Join(Environment.NewLine, {"dh", "=", "1.05", "ft"})}, StringSplitOptions.None).Length)
    End Sub

    ''' <summary>
    ''' The strings drawn on the pages of a PDF, one a line, read back through each font's
    ''' ToUnicode map (PDFsharp writes glyph numbers).
    ''' </summary>
    Private Shared Function PdfText(file As String) As String
        Dim found As New Text.StringBuilder
        For Each page In PdfSharp.Pdf.IO.PdfReader.Open(file, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).Pages
            Dim map As Dictionary(Of Integer, Char) = Nothing
            For Each op In PdfSharp.Pdf.Content.ContentReader.ReadContent(page).OfType(Of PdfSharp.Pdf.Content.Objects.COperator)()
                If op.OpCode.Name = "Tf" Then
                    Dim cmap = page.Resources.Elements.GetDictionary("/Font").Elements.GetDictionary(CType(op.Operands(0), PdfSharp.Pdf.Content.Objects.CName).Name).Elements.GetDictionary("/ToUnicode").Stream.UnfilteredValue
                    map = Text.RegularExpressions.Regex.Matches(Text.Encoding.ASCII.GetString(cmap), "<(\w{4})><\w{4}><(\w{4})>").Cast(Of Text.RegularExpressions.Match).ToDictionary(Function(m) Convert.ToInt32(m.Groups(1).Value, 16), Function(m) ChrW(Convert.ToInt32(m.Groups(2).Value, 16)))
                ElseIf op.OpCode.Name = "Tj" Then
                    Dim s = CType(op.Operands(0), PdfSharp.Pdf.Content.Objects.CString).Value
                    found.AppendLine(String.Concat(Enumerable.Range(0, s.Length \ 2).Select(Function(i) map(AscW(s(2 * i)) * 256 + AscW(s(2 * i + 1))))))
                End If
            Next
        Next
        Return found.ToString()
    End Function

    ' ---- The rules the job rests on, one branch each: SimpleWall plus the branch's inputs. ----

    <Fact>
    Public Sub Analysis_WaterInBackfill_AddsHydrostaticPressure()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.CheckBox16.Checked = True : f.TextBox21.Text = "4" : f.TextBox18.Text = "120"
                Check(f)
                ' Water 4 ft over the 1 ft footing: 62.4 x 5^2 / 2 = 780 lb at 5/3 ft; stem base 62.4 x 4^3 / 6 = 665.6.
                Assert.Equal(780, F_water_H, 1)
                Assert.Equal(5 / 3, dF_water_H, 3)
                Assert.Equal(665.6, water_M(50), 1)
                ' Soil 35 x 5^2/2 + 175 x 5 + 35 x 57.6/100 x 5^2/2 = 1564.5; heel soil 100 x 4 x 5 + 120 x 4 x 4 = 3920.
                Assert.Equal(0.35 * (2700 + 3920) / (1564.5 + 780), CDbl(f.SL_Label.Text), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_SurchargeAndAdjacentLineLoad_AddTheirThrusts()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.CheckBox19.Checked = True : f.TextBox38.Text = "200"
                f.CheckBox7.Checked = True : f.TextBox4.Text = "5" : f.TextBox3.Text = "0" : f.TextBox7.Text = "1000"
                Check(f)
                ' K = 35/100: 0.35 x 200 x 10 = 700 lb at 5 ft; stem base 0.35 x 200 x 9^2 / 2 = 2835 lb-ft.
                Assert.Equal(700, F_surcharge_H, 1)
                Assert.Equal(5, dF_surcharge_H, 3)
                Assert.Equal(2835, surcharge_M(50), 0)
                ' Line load, m = 5/10 > 0.4: integral of 4Q m^2 n / (pi H (m^2 + n^2)^2) = 2Q / (pi (1 + m^2)) = 509.3 lb.
                Assert.Equal(509.3, F_adjacent_H, 0)
                Assert.Equal(2205 / (1750 + 700 + 509.3), CDbl(f.SL_Label.Text), 2)
                ' The line load 2 ft from the stem bears on the heel; with its vertical component left
                ' out of the stability checks (CheckBox9 off), its moment is left out as well.
                f.CheckBox19.Checked = False : f.TextBox4.Text = "2"
                Check(f)
                Assert.NotEqual(0, F_adjacent_V)
                Assert.Equal(37350 / (1750 * 10 / 3 + F_adjacent_H * dF_adjacent_H), CDbl(f.OT_Label.Text), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_MononobeOkabe_GivesTheSeismicIncrement()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.TextBox8.Text = "0"
                f.CheckBox21.Checked = True : f.TextBox44.Text = "0.2" : f.TextBox43.Text = "0" : f.TextBox37.Text = "30"
                Check(f)
                ' psi = atan 0.2; KAE = cos^2(30 - psi) / (cos^2 psi [1 + sqrt(sin 30 sin(30 - psi) / cos psi)]^2) = 0.4733,
                ' KA = 1/3: 100 x 10^2 / 2 x (0.4733 - 0.3333) = 699.7 lb at 0.6 x 10 ft.
                Assert.Equal(699.7, F_seismic_H, 1)
                Assert.Equal(6, dF_seismic_H, 3)
                ' Sliding with 0.7E: 2205 / (1750 + 0.7 x 699.7).
                Assert.Equal(2205 / (1750 + 0.7 * 699.7), CDbl(f.SL_Label.Text), 2)
                ' Propped at the top, the seismic reaction follows the horizontal force alone: wall
                ' friction 20 degrees inclines the same-shaped pressure without changing its reach.
                f.CheckBox6.Checked = True
                Check(f)
                Dim ratio = restdR(6, 0) / F_seismic_H
                f.TextBox8.Text = "20"
                Check(f)
                Assert.Equal(ratio, restdR(6, 0) / F_seismic_H, 4)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_ShearKey_AddsKeyWeightAndPassiveToItsBottom()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.CheckBox18.Checked = True
                f.ComboBox5.Text = "EFP" : f.TextBox16.Text = "300"
                Check(f)
                ' 12 x 12 in. key under the stem: 150 lb at 4.5 ft; passive 300 x 2^2 / 2 = 600 lb at 2/3 - 1 ft.
                Assert.Equal(-150, W_key, 1)
                Assert.Equal(4.5, dW_key, 3)
                Assert.Equal(-600, F_passive_H, 1)
                Assert.Equal(-1 / 3, dF_passive_H, 3)
                ' Backfill to the key bottom 35 x 11^2 / 2 = 2117.5 lb at 11/3 - 1 ft; weights 6450 lb, 38025 lb-ft.
                Assert.Equal((600 + 0.35 * 6450) / 2117.5, CDbl(f.SL_Label.Text), 2)
                Assert.Equal(38025 / (2117.5 * 8 / 3 + 600 / 3), CDbl(f.OT_Label.Text), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_StemPropped_AtTheTop_SolvesThePropAndBaseMoment()
        RunProgram(
            Sub(f, said)
                ' The Restraints dialog opens and closes with its values: one restraint 0.0 ft below the top, fixed base.
                ' The stem bars keep their placement through the lists' change.
                f.CheckBox6.Checked = True
                Assert.Equal("Centered layer", f.ComboBox14.Text)
                SimpleWall(f)
                Check(f)
                Assert.Contains(said.Seen, Function(s) s.StartsWith("Restraints|"))
                ' Propped cantilever, triangle w = 35 x 9 = 315 psf at the fixed end: R = wL/10 = 283.5 lb, M = wL^2/15 = 1701.
                Assert.Equal(-283.5, restdR(0, 0), 3.0)
                Assert.Equal(1.6 * 1701, factored_M(50), 30.0)
                ' Water 4 ft over the base: strips below it carry the dry 175 psf plus 20.16 psf/ft, and
                ' R = integral of w x^2 (3L - x) / (2 L^3) = 278.2 lb.
                f.CheckBox16.Checked = True : f.TextBox21.Text = "4" : f.TextBox18.Text = "120"
                Check(f)
                Assert.Equal(-278.2, restdR(0, 0), 1.0)
                ' Passive not combined with friction: the larger of friction 0.35 x 7100 and passive
                ' 600 x 3^2 / 2 plus the restraint reaction resists sliding.
                f.CheckBox16.Checked = False
                f.CheckBox5.Checked = True : f.ComboBox5.Text = "EFP" : f.TextBox16.Text = "600" : f.TextBox26.Text = "2"
                Check(f)
                Assert.Equal((2700 + Math.Abs(restdR(0, 0) + restdR(2, 0))) / 1750, CDbl(f.SL_Label.Text), 2)
                ' Two restraints, at the top and 4 ft down: each reaction at its own height above the footing base.
                f.CheckBox5.Checked = False : f.TextBox26.Text = "0" : f.ComboBox5.Text = "Neglect"
                App.Forms.Restraints.ComboBox1.Text = "2" : App.Forms.Restraints.TextBox2.Text = "4"
                Check(f)
                Assert.Equal((37350 + Math.Abs(10 * restdR(0, 1) + 6 * restdR(0, 0))) / (1750 * 10 / 3), CDbl(f.OT_Label.Text), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_MasonryASD_ChecksServiceMomentAgainstAllowableStresses()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                ' 8 in. medium-weight block, #4 @ 16 in. centered, f'm 1500 psi, Grade 60; 2 in. bottom cover leaves 10 in. for the 9 in. hook.
                f.ComboBox1.Text = "Reinforced Masonry" : f.ComboBox16.Text = "ASD" : f.TextBox57.Text = "2"
                Check(f)
                ' D + H: M = 35 x 9^3 / 6 = 4252.5 lb-ft, V = 1417.5 lb.
                Assert.Equal(4252.5, factored_M(50), 1)
                ' d = 7.625/2 in., n = 29000/(0.9 x 1500) = 21.5, rho = 0.15/(12 d): k = 0.311, j = 0.896;
                ' Ms = 0.15 x 32000 x j d / 12 = 1366.7 lb-ft (Mm with Fb = 0.45 f'm: 1369).
                Assert.Equal(4252.5 / 1366.7, CDbl(f.S_M_Label.Text), 2)
                ' Fv = 1.125 sqrt(1500) x 7.625 x 12 = 3987 lb.
                Assert.Equal(1417.5 / 3986.8, CDbl(f.S_V_Label.Text), 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_SymmetricStem_ReportsTheGoverningNegativeMoment()
        RunProgram(
            Sub(f, said)
                ' Centered bars serve both faces: a 6000 plf push at the top toward the backfill
                ' governs, and its negative moment and shear are the ones reported, in concrete and
                ' in masonry.
                SimpleWall(f)
                f.TextBox70.Text = "-6000"
                Check(f)
                Assert.Equal(factored_M_Neg(M_ratio_i), factored_M(M_ratio_i))
                Assert.Equal(factored_V_Neg(V_ratio_i), factored_V(V_ratio_i))
                f.ComboBox1.Text = "Reinforced Masonry" : f.ComboBox16.Text = "ASD" : f.TextBox57.Text = "2"
                Check(f)
                Assert.Equal(factored_M_Neg(M_ratio_i), factored_M(M_ratio_i))
                Assert.Equal(factored_V_Neg(V_ratio_i), factored_V(V_ratio_i))
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_MasonryStrength_ChecksFactoredMomentAgainstNominalStrength()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.ComboBox1.Text = "Reinforced Masonry" : f.ComboBox16.Text = "Strength" : f.TextBox57.Text = "2"
                Check(f)
                ' a = 0.15 x 60000 / (0.8 x 1500 x 12) = 0.625 in.; phi Mn = 0.9 x 0.15 x 60000 x (3.8125 - 0.3125) / 12 = 2362.5.
                Assert.Equal(6804 / 2362.5, CDbl(f.S_M_Label.Text), 2)
                ' phi Vn = 0.8 x 2.25 sqrt(1500) x 7.625 x 12 = 6379 lb, Vu = 1.6 x 1417.5.
                Assert.Equal(2268 / 6378.7, CDbl(f.S_V_Label.Text), 2)
                ' rho = 0.0033 < 0.64 x 1500 x 0.0025 / (0.0025 + 1.5 x 60000 / 29e6) / 60000 = 0.0071.
                Assert.Equal("OK", f.S_O_Label.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_CoulombActiveRankinePassive_UseTheirCoefficients()
        RunProgram(
            Sub(f, said)
                SimpleWall(f)
                f.ComboBox4.Text = "Coulomb" : f.TextBox11.Text = "30" : f.TextBox8.Text = "20"
                f.ComboBox5.Text = "Rankine" : f.TextBox16.Text = "30" : f.TextBox26.Text = "2"
                Check(f)
                ' Ka = cos^2 30 / (cos 20 [1 + sqrt(sin 50 sin 30 / cos 20)]^2) = 0.2973; Kp = tan^2 60 = 3.
                Assert.Equal(0.2973, k_active, 4)
                Assert.Equal(3, k_passive, 3)
                ' 0.2973 x 100 x 10^2 / 2 x cos 20 = 1396.9 lb; passive 3 x 100 x 3^2 / 2 = 1350 lb.
                Assert.Equal(1396.9, F_backfill_H, 0)
                Assert.Equal(-1350, F_passive_H, 0)
                ' Rankine with cohesion: c = 500 psf cracks the backfill through the 5 ft under water, so
                ' nothing loads it; passive c = 100 psf adds 2c sqrt(Kp): 3 x 100 x 2 + 346.4 psf at the stem base.
                f.ComboBox4.Text = "Rankine" : f.TextBox15.Text = "500" : f.TextBox8.Text = "0"
                f.CheckBox16.Checked = True : f.TextBox21.Text = "4" : f.TextBox18.Text = "120"
                f.TextBox10.Text = "100"
                Check(f)
                Assert.Equal(0, F_backfill_H)
                Assert.Equal(0, dF_backfill_H)
                Assert.Equal(-946.4, passive_V(50), 1)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_FootingTransverseBars_MeetTheMinimumRatioAtAnySpacing()
        RunProgram(
            Sub(f, said)
                ' #3 @ 6 in. top and bottom in the 12 in. footing: 2 x 0.11 / (6 x 12) = 0.0031 > 0.0018.
                SimpleWall(f)
                f.CheckBox25.Checked = True : f.ComboBox12.Text = "#3" : f.TextBox58.Text = "6"
                Check(f)
                Assert.Equal("OK", f.H_O_Label.Text)
                Assert.Equal("OK", f.T_O_Label.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analysis_LicenceRefused_CheckWritesNoReport()
        Dim said = RunProgram(
            Sub(f, c)
                SimpleWall(f)
                f.Check_Button.PerformClick()
                Assert.False(f.Panel2.Visible)
                Assert.False(f.Report_Button.Enabled)
            End Sub)
        Assert.True(said.Said("Program cannot run due to a license error."), String.Join(vbLf, said.Seen))
        Assert.False(File.Exists(pdf))
    End Sub

    <Fact>
    Public Sub Analysis_QuickButton_HidesAndShowsTheResults()
        RunProgram(
            Sub(f, said)
                Check(f)
                Assert.True(f.Panel2.Visible)
                f.QuickButton.PerformClick()
                Assert.False(f.Panel2.Visible)
                f.QuickButton.PerformClick()
                Assert.True(f.Panel2.Visible)
            End Sub)
    End Sub

    ' ---- The report's drawing routines, on a fresh document after a run has set the page. ----

    <Fact>
    Public Sub Report_DrawingOnAFreshDocument_WrapsTermsDrawsOneFrameTitleAndReleasesPages()
        RunProgram(
            Sub(f, said)
                Check(f)
                Dim doc As New PdfSharp.Pdf.PdfDocument, page As Object = Nothing, gfx As PdfSharp.Drawing.XGraphics = Nothing
                Dim o = App.Forms.Output
                o.Addpage(doc, page, gfx)
                For Each term As Action In {Sub() o.regsubreg(doc, page, gfx, "M", "u"), Sub() o.boldsubbold(doc, page, gfx, "M", "u"), Sub() o.boldsupbold(doc, page, gfx, "in.", "2")}
                    dispYLOC = dispTopMarg + 100 : dispXLOC = dispLeftMarg + dispallowedL - 5
                    term()
                    ' A term past the line end goes one line (dY = 15) down, drawn from the left margin.
                    Assert.Equal(dispTopMarg + 115, dispYLOC)
                    Assert.InRange(dispXLOC, dispLeftMarg + 0.062 * inch + 5, dispLeftMarg + 0.062 * inch + 40)
                Next
                o.draw_graph_frame(3, doc, page, gfx, 110, 200, 324, 200)
                o.Addpage(doc, page, gfx)
                o.writePageNo(doc, page, gfx)
                ' Each page's graphics is disposed, so a page can be drawn on again.
                For Each p In doc.Pages
                    PdfSharp.Drawing.XGraphics.FromPdfPage(p).Dispose()
                Next
                doc.Save(pdf)
            End Sub)
        Dim text = PdfText(pdf)
        Assert.Contains("Moment (kip-ft/ft)", text)
        Assert.DoesNotContain("Shear (kip/ft)", text)
        Assert.Contains("Page 2 of 2", text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(ExeDir, "License.txt"))
    End Sub
End Class
