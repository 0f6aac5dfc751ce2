
''' <summary>
''' Input files and the small dialogs (issue 4), through the program's own menu items and handlers.
''' The program starts as a user starts it, with an Online licence that nothing confirms (no server
''' listens), so the licence stays refused and the start goes on to DefaultInput.txt.
''' </summary>
Public Class FilesAndDialogsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test class instance gets its own folder under the temp path, named with a 32-hex-digit
    ''' Guid, so files from one test never meet another's; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "rtwall_files_" & Guid.NewGuid().ToString("N"))

    Sub New()
        ' xUnit builds a new instance for every test, so each test starts with a fresh folder and
        ' a License.txt reading "TYPE Online".
        Directory.CreateDirectory(work)
        WriteLicense("TYPE Online")
    End Sub

    ''' <summary>
    ''' Every input of the window and of the Restraints and Stepped dialogs, one "Name=Value" each.
    ''' </summary>
    Private Shared Function Inputs(f As MainForm) As List(Of String)
        Dim l As New List(Of String)
        ' Both dialogs are included, so a round trip also proves that the Restraints and Stepped
        ' values go into the file and come back.
        For Each form As Form In {f, App.Forms.Restraints, App.Forms.Stepped}
            ' The walk recurses into every control's children, so boxes inside panels and tab
            ' pages are found. The list keeps tree order, so two lists are equal only if every
            ' value matches at the same place.
            Dim walk As Action(Of Control) = Sub(c)
                                                 For Each k As Control In c.Controls
                                                     ' Check boxes are recorded by Checked, and text and
                                                     ' combo boxes by Text; other control types are only
                                                     ' descended into.
                                                     If TypeOf k Is CheckBox Then l.Add(form.Name & "." & k.Name & "=" & CType(k, CheckBox).Checked)
                                                     If TypeOf k Is TextBox Or TypeOf k Is ComboBox Then l.Add(form.Name & "." & k.Name & "=" & k.Text)
                                                     walk(k)
                                                 Next
                                             End Sub
            walk(form)
        Next
        Return l
    End Function

    <Fact>
    Public Sub Files_SaveAsThenOpen_BringsEveryInputBack()
        ' Inputs are set on all three forms, captured, saved with Save As, partly changed, then
        ' read back with Open, and must equal the capture.
        Dim file = Path.Combine(work, "wall.txt")
        RunProgram(
            Sub(f, said)
                f.ComboBox1.Text = "Reinforced Masonry"
                f.ComboBox16.Text = "Strength"
                f.CheckBox6.Checked = True
                App.Forms.Restraints.ComboBox1.Text = "2"
                App.Forms.Restraints.TextBox2.Text = "5.5"
                App.Forms.Restraints.CheckBox1.Checked = True
                f.CheckBox13.Checked = True
                App.Forms.Stepped.ComboBox1.Text = "4"
                f.CheckBox21.Checked = True
                f.ComboBox3.SelectedIndex = 1
                f.ComboBox4.Text = "At-Rest"
                f.TextBox27.Text = "14"
                f.TextBox11.Text = "33"
                f.Text1.Text = "Round trip = 1"
                Dim saved = Inputs(f)
                ' The target is given both through the program's dirpath and filename and through
                ' said.FilePath, all pointing at the same file.
                dirpath = work : filename = "wall.txt" : said.FilePath = file
                f.SaveAsToolStripMenuItem.PerformClick()
                Assert.Contains("TextBox27=14", IO.File.ReadAllLines(file))
                ' indexchange, which one edit raises to 1 (see the exit tests), is back to 0 once
                ' the file is saved.
                Assert.Equal(0, indexchange)

                f.ComboBox1.Text = "Reinforced Concrete"
                f.CheckBox6.Checked = False
                f.CheckBox21.Checked = False
                App.Forms.Stepped.ComboBox1.Text = "2"
                f.TextBox27.Text = "10"
                f.Text1.Text = ""
                ' This proves the edits took hold, so the equality after Open shows that Open
                ' restored the values.
                Assert.NotEqual(saved, Inputs(f))
                ' The picture is kept so that after Open a different Image object shows the sketch
                ' was drawn again.
                Dim sketch = f.PictureBox1.Image
                f.OpenToolStripMenuItem.PerformClick()
                Assert.Equal(saved, Inputs(f))
                Assert.NotSame(sketch, f.PictureBox1.Image)
                Assert.Equal(0, indexchange)
                Assert.False(default_file)
            End Sub)
    End Sub

    <Fact>
    Public Sub Files_SetDefault_WritesDefaultInputAndTheNextStartLoadsIt()
        Dim file = Path.Combine(ExeDir, "DefaultInput.txt")
        Try
            ' The second run is a fresh start of the program, which loads DefaultInput.txt with
            ' the values set in the first run.
            RunProgram(
                Sub(f, said)
                    f.TextBox27.Text = "13"
                    f.Text1.Text = "Default project"
                    f.SetDefaultToolStripMenuItem.PerformClick()
                    Assert.True(IO.File.Exists(file))
                    Assert.True(App.Forms.FileSavedAsDefault.Visible)
                End Sub)
            RunProgram(
                Sub(f, said)
                    Assert.Equal("13", f.TextBox27.Text)
                    Assert.Equal("Default project", f.Text1.Text)
                    Assert.False(default_file)
                    Assert.Equal(0, indexchange)
                End Sub)
        Finally
            ' The file is removed even if an assertion fails, so later starts do not pick up these
            ' values.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub Dialogs_OutOfRangeEntry_ShowsErrorAndRestoresValue()
        RunProgram(
            Sub(f, said)
                Dim popup = App.Forms.ErrorMessage
                f.TextBox27.Text = "60"
                ' 60 ft is past the 50 ft limit, so the pop-up appears at errmessx, errmessy and
                ' the box is set back to the limit.
                Validate(f.TextBox27)
                Assert.True(popup.Visible)
                Assert.Equal("Stem height cannot be more than 50 ft!", popup.Label1.Text)
                Assert.Equal(New Point(errmessx, errmessy), popup.Location)
                Assert.Equal("50", f.TextBox27.Text)
                ' A second entry while the pop-up is open shows the new message.
                f.TextBox23.Text = "7"
                ' A 3 ft stem is less than the 7 ft just entered in TextBox23, so the value
                ' becomes 7. The restored text has a leading space, and it is compared exactly.
                f.TextBox27.Text = "3"
                Validate(f.TextBox27)
                Assert.True(popup.Visible)
                Assert.Equal("Stem height cannot be less than backfill or passive height!", popup.Label1.Text)
                Assert.Equal(" 7", f.TextBox27.Text)
                popup.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub Dialogs_KeyLocationBeyondTheHeelEnd_TakesTheHeelEndOfABatteredStem()
        RunProgram(
            Sub(f, said)
                Dim popup = App.Forms.ErrorMessage
                ' 4 ft toe, 12 in stem with 6 in heel-side batter, 4 ft heel: a 12 in key starts at
                ' most 8.5 ft from the toe end.
                f.TextBox28.Text = "6"
                ' The limit is 4 + 1 + 0.5 + 4 = 9.5 ft to the heel end, minus the 1 ft key, which
                ' gives 8.5. At 8.3 ft the entry stands without a pop-up.
                f.TextBox30.Text = "8.3"
                Validate(f.TextBox30)
                Assert.False(popup.Visible)
                Assert.Equal("8.3", f.TextBox30.Text)
                f.TextBox30.Text = "9"
                Validate(f.TextBox30)
                Assert.True(popup.Visible)
                Assert.Equal("Key location cannot be beyond the heel end!", popup.Label1.Text)
                Assert.Equal(" 8.5", f.TextBox30.Text)
                ' The value put in stands when the box is left again.
                Validate(f.TextBox30)
                ' Black text shows that the clamped value is accepted on the second validation.
                Assert.Equal(Color.Black, f.TextBox30.ForeColor)
                popup.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub Dialogs_ExitPromptSaveThatFails_SaysSoAndKeepsTheChanges()
        RunProgram(
            Sub(f, said)
                direct_exit = False
                f.TextBox1.Text = "1.6"
                ' The open file's folder has gone since it was opened.
                open_file = True : open_file_path = Path.Combine(work, "gone", "wall.txt")
                ' Save is pressed once; once it has run, the prompt is cancelled.
                said.Press = "Save"
                ' Once the Save button has run, the reply switches to Cancel. The prompt that
                ' comes back after the failed save then stops the exit instead of looping.
                AddHandler App.Forms.SaveAlert.Button1.Click, Sub() said.Press = "Cancel"
                f.ExitToolStripMenuItem1.PerformClick()
                Assert.True(said.Said("MessageBoxForm|RTWall Save Error|The file could not be saved:"), String.Join(vbLf, said.Seen))
                ' The change count stays at 1 and the window stays open, so nothing is lost.
                Assert.Equal(1, indexchange)
                Assert.True(f.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Dialogs_ExitOrCloseWithUnsavedChanges_AsksWithSaveAlert_DontSaveEnds()
        ' closes:=False is used because the last press, Don't Save, ends the program itself.
        RunProgram(
            Sub(f, said)
                direct_exit = False
                f.TextBox1.Text = "1.6"
                Assert.Equal(1, indexchange)
                f.ExitToolStripMenuItem1.PerformClick()
                Assert.Equal(1, said.Seen.Where(Function(s) s.StartsWith("SaveAlert|")).Count())
                ' The exit menu and the window's Close both go through SaveAlert. With no press
                ' set, neither one ends the program, and the form is not disposed.
                f.Close()
                Assert.Equal(2, said.Seen.Where(Function(s) s.StartsWith("SaveAlert|")).Count())
                Assert.False(f.IsDisposed)
                ' Don't Save ends the program.
                said.Press = "Don't Save"
                f.ExitToolStripMenuItem1.PerformClick()
                Assert.Equal(3, said.Seen.Where(Function(s) s.StartsWith("SaveAlert|")).Count())
            End Sub, closes:=False)
    End Sub

    <Fact>
    Public Sub Dialogs_ExitWithNoChange_ClosesWithoutAPopUp()
        RunProgram(
            Sub(f, said)
                ' With direct_exit off, exit goes through the unsaved-changes check. Since nothing
                ' was edited, it must show nothing.
                direct_exit = False
                said.Seen.Clear()
                f.ExitToolStripMenuItem1.PerformClick()
                Assert.Empty(said.Seen)
                Assert.False(App.Forms.ErrorMessage.Visible)
            End Sub, closes:=False)
    End Sub

    <Fact>
    Public Sub Dialogs_HelpManual_HandsTheAddressToTheBrowser()
        Dim seen = Path.Combine(work, "browser.txt")
        Dim script = Path.Combine(work, "browser.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" > " & seen & vbLf)
        ' chmod makes the script runnable so that it can be started through BROWSER.
        Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", script)
        Try
            RunProgram(
                Sub(f, said)
                    f.ManualToolStripMenuItem.PerformClick()
                    Dim wait = Diagnostics.Stopwatch.StartNew()
                    ' The browser starts without blocking. The loop pumps window messages for up
                    ' to 20 s until the file appears.
                    While Not File.Exists(seen) And wait.ElapsedMilliseconds < 20000
                        Application.DoEvents()
                    End While
                    Assert.Equal("http://licensing.example/product/download.php?isbn=520080625M", File.ReadAllText(seen).Trim())
                    Assert.True(f.Visible)
                End Sub)
        Finally
            ' The variable is cleared even on failure, so later tests use the normal browser
            ' setting.
            Environment.SetEnvironmentVariable("BROWSER", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub Dialogs_TipButton_ShowsItsTip()
        RunProgram(
            Sub(f, said)
                ' TabPage2 is selected first, since Button6 is expected to give that tab's tip
                ' about soil over the toe.
                f.TabControl1.SelectedTab = f.TabPage2
                f.Button6.PerformClick()
                Assert.True(said.Said("Tips: Depth of soil over toe to ignore|Specify the depth of soil over the footing toe"), String.Join(vbLf, said.Seen))
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' This removes the licence file written by the constructor and the work folder with all
        ' its files.
        IO.File.Delete(Path.Combine(ExeDir, "License.txt"))
        Directory.Delete(work, True)
    End Sub
End Class
