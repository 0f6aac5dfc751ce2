''' <summary>
''' The main window (issue 2): it starts as the program joins it and draws the wall sketch.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Sub New()
        WriteLicense("TYPE Online")
    End Sub

    ''' <summary>
    ''' Counts the sketch's pixels that are not the white background.
    ''' </summary>
    Private Shared Function Inked(f As MainForm) As Integer
        Dim bmp = CType(f.PictureBox1.Image, Bitmap)
        Dim n = 0
        For x = 0 To bmp.Width - 1 Step 2
            For y = 0 To bmp.Height - 1 Step 2
                If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub MainWindow_StartsAndDrawsTheWallSketchFromItsInputs()
        RunProgram(
            Sub(f, said)
                Assert.True(f.Visible)
                Assert.Equal(5, f.TabControl1.TabCount)
                Assert.True(Inked(f) > 1000)
                Dim before = f.PictureBox1.Image
                f.TextBox27.Text = "15"
                Validate(f.TextBox27)
                Assert.NotSame(before, f.PictureBox1.Image)
                Assert.True(Inked(f) > 1000)
            End Sub)
    End Sub

    <Fact>
    Public Sub MainWindow_ZeroTransverseBarSpacing_DrawsTheSketchWithoutShortBars()
        RunProgram(
            Sub(f, said)
                f.CheckBox23.Checked = True
                f.CheckBox25.Checked = True
                ' Typed, and not yet left, so no check has corrected them.
                f.TextBox50.Text = "0"
                f.TextBox58.Text = "0"
                Dim before = f.PictureBox1.Image
                f.TabControl1.SelectedIndex = 4
                Assert.NotSame(before, f.PictureBox1.Image)
                Assert.True(Inked(f) > 1000)
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(ExeDir, "License.txt"))
    End Sub
End Class
