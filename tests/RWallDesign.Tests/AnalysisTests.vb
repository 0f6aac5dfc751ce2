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
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(ExeDir, "License.txt"))
    End Sub
End Class
