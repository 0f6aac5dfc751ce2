' Draws dimension arrows on a Graphics surface and checks the wall-geometry and project-info
' inputs on the main form. Each Validating handler reads its box with Val, so empty or non-numeric
' text counts as 0. An out-of-range value is replaced by a fixed default or by a related box's
' value and turned red, and errmess, errmessx and errmessy are filled before ErrorMessage.Show()
' so the message appears beside the box. Most handlers then run the same block: enable Save, grey
' out Quick and Report, collapse Panel2 once through check_butt_id, enable Check, and redraw
' through Main_Image when draw_mode is 1. The cross-field limits are water-table depth ≤ backfill
' height ≤ stem height ≤ 50 and ignore depth ≤ passive height ≤ stem height, each checked against
' the other boxes' current text.
Imports System.Text.RegularExpressions
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one dimension line with the shared measarrow pen, with arrowcap at both ends, and
    ''' writes txt in green beside it. vertical must be exactly "no" or "yes", and startbar and
    ''' endbar must be exactly "yes" for their tick to be drawn. With any other vertical value
    ''' nothing is drawn, not even the end ticks.
    ''' </summary>
    Sub measures(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal txt As String, ByVal length As Single, ByVal startbar As String, ByVal endbar As String, ByVal vertical As String)
        'Draw Measures
        measarrow.CustomEndCap = arrowcap
        ' Both caps are set again on every call, so the shared pen always draws arrows here even
        ' if it was changed elsewhere.
        measarrow.CustomStartCap = arrowcap
        ' Fixed 30 by 30 box, used only to centre the horizontal label, not measured from the
        ' text.
        Dim labelSize As New SizeF
        labelSize.Height = 30
        labelSize.Width = 30
        If vertical = "no" Then 'horizontal
            g.DrawLine(measarrow, x, y, x + length, y)
            ' Centres the label over the line. For example, x=100, y=50 and length=200 put the
            ' text at (185, 35), that is 100+100-15 and 50-15.
            g.DrawString(txt, textfont, Brushes.Green, x + length / 2 - labelSize.Width / 2, y - labelSize.Width / 2)
        ElseIf vertical = "yes" Then 'vertical
            g.DrawLine(measarrow, x, y, x, y + length)
            ' The vertical label sits 4 px left of the line and 10 px above its midpoint. For
            ' example, y=0 and length=120 give a text top of 50.
            g.DrawString(txt, textfont, Brushes.Green, x - 4, y + length / 2 - 10)
        End If
        ' End ticks are 10 px long and perpendicular to the line: vertical ticks on a horizontal
        ' line, horizontal ticks on a vertical one.
        If startbar = "yes" Then
            If vertical = "no" Then
                g.DrawLine(Pens.Green, x, y - 5, x, y + 5)
            ElseIf vertical = "yes" Then
                g.DrawLine(Pens.Green, x - 5, y, x + 5, y)
            End If
        End If
        If endbar = "yes" Then
            If vertical = "no" Then
                g.DrawLine(Pens.Green, x + length, y - 5, x + length, y + 5)
            ElseIf vertical = "yes" Then
                g.DrawLine(Pens.Green, x - 5, y + length, x + 5, y + length)
            End If
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        'Saved Projects List
    End Sub

    ''' <summary>
    ''' Values below 1, including blank or non-numeric text because Val returns 0, are rejected and
    ''' replaced with "1.5" in red. Values from 1 up to, but not including, 1.5 are kept but trigger
    ''' a warning box, and the text colour stays as it was. Only 1.5 or more turns the text black
    ''' again. Unlike the geometry handlers, this one neither redraws nor changes the buttons.
    ''' </summary>
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Validating
        'Validate Textbox
        If Val(TextBox1.Text) < 1 Then
            errmess = "Factor of Sfaety cannot be less than one!"
            ' The screen position is the sum of the Left offsets of the form, the tab control, the
            ' group box and the text box, plus fixed offsets, so the popup lands next to the
            ' field.
            errmessx = Me.Left + TabControl1.Left + GroupBox2.Left + TextBox1.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox2.Top + TextBox1.Top + 70
            ErrorMessage.Show()
            TextBox1.Text = "1.5"
            TextBox1.ForeColor = Color.Red
        Else
            If Val(TextBox1.Text) < 1.5 Then
                MessageBox.Show("Minimum code prescribed factor of safety w/o seismic is 1.5!")
            Else
                TextBox1.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as TextBox1 with a lower threshold: below 1 resets to "1.1" in red, 1 up to 1.1
    ''' warns but keeps the value, and 1.1 or more turns the text black.
    ''' </summary>
    Private Sub TextBox2_validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Validating
        'Validate Textbox
        If Val(TextBox2.Text) < 1 Then
            errmess = "Factor of Sfaety cannot be less than one!"
            errmessx = Me.Left + TabControl1.Left + GroupBox2.Left + TextBox2.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox2.Top + TextBox2.Top + 70
            ErrorMessage.Show()
            TextBox2.Text = "1.1"
            TextBox2.ForeColor = Color.Red
        Else
            If Val(TextBox2.Text) < 1.1 Then
                MessageBox.Show("Minimum code prescribed factor of safety w/ seismic is 1.1!")
            Else
                TextBox2.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each project-info box copies its text into its own field on every keystroke and sets
    ''' indexchange to 1. Nothing here sets it back to 0.
    ''' </summary>
    Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged
        'Project Name Field 
        pro9 = Text1.Text
        indexchange = 1
    End Sub

    Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
        'Project Preparedby Field 
        prep9 = Text2.Text
        indexchange = 1
    End Sub

    Private Sub Text3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3.TextChanged
        'Project Company  Field 
        comp9 = Text3.Text
        indexchange = 1
    End Sub

    Private Sub Text4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text4.TextChanged
        'Project Phone Number Field 
        phn9 = Text4.Text
        indexchange = 1
    End Sub

    Private Sub Text5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text5.TextChanged
        'Project  Email Field 
        email9 = Text5.Text
        indexchange = 1
    End Sub

    ''' <summary>
    ''' Only the unchecked state acts: both boxes are forced to "0.0" when either holds a non-zero
    ''' value. Checking the box leaves them alone.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        'Disable Next Stepped Footing
        If CheckBox10.Checked = False Then
            If Val(TextBox49.Text) <> 0 Or Val(TextBox71.Text) <> 0 Then
                TextBox49.Text = "0.0"
                TextBox71.Text = "0.0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Backfill height must be above 0 and no more than the stem height in TextBox27. A value of 0
    ''' or less resets to "7". A value above the stem is replaced by the stem text; for example,
    ''' stem "10" with backfill "12" becomes "10".
    ''' </summary>
    Private Sub TextBox23_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox23.Validating
        'Validate Textbox
        If Val(TextBox23.Text) <= 0.0 Then
            errmess = "Backfill height cannot be less than or equal to zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox23.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox23.Top + 70
            ErrorMessage.Show()
            TextBox23.Text = "7"
            TextBox23.ForeColor = Color.Red
        Else
            If Val(TextBox23.Text) > Val(TextBox27.Text) Then
                errmess = "Backfill height cannot be more than stem height!"
                errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox23.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox23.Top + 70
                ErrorMessage.Show()
                TextBox23.Text = TextBox27.Text
                TextBox23.ForeColor = Color.Red
            Else
                TextBox23.ForeColor = Color.Black
                ' A valid backfill also caps the water-table depth. For example, backfill 5 with
                ' TextBox21 at 6 sets TextBox21 to "5". This runs even when TextBox21 is hidden.
                If Val(TextBox23.Text) < Val(TextBox21.Text) Then TextBox21.Text = TextBox23.Text
            End If
        End If
        ' Any edit invalidates earlier results, so Save is enabled, Quick Results and Report are
        ' disabled and greyed, and Check becomes the next action.
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        ' check_butt_id acts as a two-state switch. Only at -1 does it flip to 1, move QuickButton
        ' right and widen PictureBox1 by Panel2's width. This keeps repeated validations from
        ' widening the picture more than once.
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' The slope checks run in order, and the first one that fails wins. Any negative value resets
    ''' to "5". In EFP mode the slope is capped at 63. Outside EFP it is capped at TextBox11 when
    ''' that box is non-empty. In EFP mode with CheckBox21 checked it is capped at TextBox37 when
    ''' that box is non-empty.
    ''' </summary>
    Private Sub TextBox22_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.Validating
        'Validate Textbox
        If Val(TextBox22.Text) < 0 Then
            errmess = "Backfill slope cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox22.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox22.Top + 70
            ErrorMessage.Show()
            TextBox22.Text = "5"
            TextBox22.ForeColor = Color.Red
        Else
            ' The 63 cap comes first, so in EFP mode a slope of 70 becomes "63" even when
            ' TextBox37 holds a lower value. The TextBox37 limit is only reached for slopes of 63
            ' or less.
            If ComboBox4.Text = "EFP" And Val(TextBox22.Text) > 63.0 Then
                errmess = "Backfill slope cannot be more than 63 degrees!"
                errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox22.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox22.Top + 70
                ErrorMessage.Show()
                TextBox22.Text = "63"
                TextBox22.ForeColor = Color.Red
            Else
                If ComboBox4.Text <> "EFP" And Val(TextBox22.Text) > Val(TextBox11.Text) And TextBox11.Text <> "" Then
                    errmess = "Backfill slope cannot be more than the soil friction angle!"
                    errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox22.Left + 10
                    errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox22.Top + 70
                    ErrorMessage.Show()
                    TextBox22.Text = TextBox11.Text
                    TextBox22.ForeColor = Color.Red
                Else
                    ' Example: EFP mode, slope 40, CheckBox21 checked and TextBox37 "30" puts "30"
                    ' into TextBox22 in red.
                    If ComboBox4.Text = "EFP" And Val(TextBox22.Text) > Val(TextBox37.Text) And CheckBox21.Checked = True And TextBox37.Text <> "" Then
                        errmess = "Backfill slope cannot be more than the soil friction angle!"
                        errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox22.Left + 10
                        errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox22.Top + 70
                        ErrorMessage.Show()
                        TextBox22.Text = TextBox37.Text
                        TextBox22.ForeColor = Color.Red
                    Else
                        TextBox22.ForeColor = Color.Black
                    End If
                End If
            End If
        End If
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' Checking the box shows the water-table depth input and fills it with the smaller of 2 and
    ''' the backfill height. Unchecking hides it and disables GroupBox5 but keeps its text.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If CheckBox16.Checked = True Then
            TextBox21.Visible = True
            ' Str adds a leading space for positive numbers. For example, backfill 7 gives " 2",
            ' and backfill 1.5 gives " 1.5".
            TextBox21.Text = Str(Math.Min(2.0, Val(TextBox23.Text)))
            TextBox21.ForeColor = Color.Black
            Label46.Visible = True
            Label48.Visible = True
            GroupBox5.Enabled = True
        Else
            TextBox21.Visible = False
            Label46.Visible = False
            Label48.Visible = False
            GroupBox5.Enabled = False
        End If
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' Water-table depth must be above 0 and no deeper than the backfill height. A value of 0 or
    ''' less resets to "2". A value above the backfill copies TextBox23's text; for example,
    ''' backfill 5 with depth 8 becomes "5".
    ''' </summary>
    Private Sub TextBox21_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.Validating
        'Validate Textbox
        If Val(TextBox21.Text) <= 0.0 Then
            errmess = "Water table depth cannot be equal to or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox21.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox21.Top + 70
            ErrorMessage.Show()
            TextBox21.Text = "2"
            TextBox21.ForeColor = Color.Red
        Else
            If Val(TextBox21.Text) > Val(TextBox23.Text) Then
                errmess = "Water table depth cannot be more than backfill height!"
                errmessx = Me.Left + TabControl1.Left + GroupBox9.Left + TextBox21.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox9.Top + TextBox21.Top + 70
                ErrorMessage.Show()
                TextBox21.Text = TextBox23.Text
                TextBox21.ForeColor = Color.Red
            Else
                TextBox21.ForeColor = Color.Black
            End If
        End If
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' Passive height must be at least 0 and no more than the stem height. After that range check,
    ''' the handler keeps ComboBox5 and the ignore depth in TextBox25 consistent with the new
    ''' height.
    ''' </summary>
    Private Sub TextBox26_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.Validating
        'Validate Textbox
        If Val(TextBox26.Text) < 0 Then
            errmess = "Passive soil height cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox10.Left + TextBox26.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox10.Top + TextBox26.Top + 70
            ErrorMessage.Show()
            TextBox26.Text = "4"
            TextBox26.ForeColor = Color.Red
        Else
            If Val(TextBox26.Text) > Val(TextBox27.Text) Then
                errmess = "Passive soil height cannot be more than stem height!"
                errmessx = Me.Left + TabControl1.Left + GroupBox10.Left + TextBox26.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox10.Top + TextBox26.Top + 70
                ErrorMessage.Show()
                TextBox26.Text = TextBox27.Text
                TextBox26.ForeColor = Color.Red
            Else
                TextBox26.ForeColor = Color.Black
            End If
        End If

        ' A zero passive height turns passive resistance off: ComboBox5 is set to "Neglect" and
        ' the ignore depth to 0, which is assigned as an Integer and becomes the text "0".
        If Val(TextBox26.Text) = 0 Then
            ComboBox5.Text = "Neglect"
            TextBox25.Text = 0
        Else
            ' A positive height switches a "Neglect" setting to "EFP" only if the height exceeds
            ' the ignore depth. For example, height 4 with ignore depth 1 switches it, while
            ' height 1 with ignore depth 1 does not.
            If Val(TextBox26.Text) > 0 And ComboBox5.Text = "Neglect" And Val(TextBox26.Text) > Val(TextBox25.Text) Then
                ComboBox5.Text = "EFP"
            End If
        End If
        ' Shrinking the passive height can leave the ignore depth too large. For example, height 2
        ' with ignore depth 3 resets TextBox25 to "0" in red, with the message placed beside
        ' TextBox25.
        If Val(TextBox25.Text) > Val(TextBox26.Text) Then
            errmess = "Passive soil depth to ignor cannot be more than passive soil height!"
            errmessx = Me.Left + TabControl1.Left + GroupBox10.Left + TextBox25.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox10.Top + TextBox25.Top + 70
            ErrorMessage.Show()
            TextBox25.Text = "0"
            TextBox25.ForeColor = Color.Red
        End If
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' The ignore depth must lie between 0 and the passive height. Either violation resets it to
    ''' "0", not to the nearest limit.
    ''' </summary>
    Private Sub TextBox25_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox25.Validating
        'Validate Textbox
        If Val(TextBox25.Text) < 0 Then
            errmess = "Passive soil depth to ignore cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox10.Left + TextBox25.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox10.Top + TextBox25.Top + 70
            ErrorMessage.Show()
            TextBox25.Text = "0"
            TextBox25.ForeColor = Color.Red
        Else
            If Val(TextBox25.Text) > Val(TextBox26.Text) Then
                errmess = "Passive soil depth to ignore cannot be more than passive soil height!"
                errmessx = Me.Left + TabControl1.Left + GroupBox10.Left + TextBox25.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox10.Top + TextBox25.Top + 70
                ErrorMessage.Show()
                TextBox25.Text = "0"
                TextBox25.ForeColor = Color.Red
            Else
                TextBox25.ForeColor = Color.Black
            End If
        End If
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' The stem must be at least as tall as the larger of the passive and backfill heights, and at
    ''' most 50. For example, backfill 7, passive 4 and stem 6 become " 7", with the leading space
    ''' from Str. The 50 check runs only when the lower bound passed.
    ''' </summary>
    Private Sub TextBox27_validating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox27.Validating
        'Validate Textbox
        If Val(TextBox27.Text) < Math.Max(Val(TextBox26.Text), Val(TextBox23.Text)) Then
            errmess = "Stem height cannot be less than backfill or passive height!"
            errmessx = Me.Left + TabControl1.Left + GroupBox11.Left + TextBox27.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox11.Top + TextBox27.Top + 70
            ErrorMessage.Show()
            TextBox27.Text = Str(Math.Max(Val(TextBox26.Text), Val(TextBox23.Text)))
            TextBox27.ForeColor = Color.Red
        Else
            If Val(TextBox27.Text) > 50 Then
                errmess = "Stem height cannot be more than 50 ft!"
                errmessx = Me.Left + TabControl1.Left + GroupBox11.Left + TextBox27.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox11.Top + TextBox27.Top + 70
                ErrorMessage.Show()
                TextBox27.Text = "50"
                TextBox27.ForeColor = Color.Red
            Else
                TextBox27.ForeColor = Color.Black
            End If
        End If
        ' With CheckBox6 checked, the restraint height chosen by Restraints.ComboBox1 ("1" to "5"
        ' selects TextBox1 to TextBox5) must be below the stem. For example, stem 10 with
        ' selection "2" and TextBox2 "12" fails. On failure the restraint count resets to "1" and
        ' the first height to "0.0".
        If CheckBox6.Checked = True Then
            If (Restraints.ComboBox1.Text = "1" And Val(Restraints.TextBox1.Text) >= Val(TextBox27.Text)) Or
                    (Restraints.ComboBox1.Text = "2" And Val(Restraints.TextBox2.Text) >= Val(TextBox27.Text)) Or
                    (Restraints.ComboBox1.Text = "3" And Val(Restraints.TextBox3.Text) >= Val(TextBox27.Text)) Or
                    (Restraints.ComboBox1.Text = "4" And Val(Restraints.TextBox4.Text) >= Val(TextBox27.Text)) Or
                    (Restraints.ComboBox1.Text = "5" And Val(Restraints.TextBox5.Text) >= Val(TextBox27.Text)) Then
                errmess = "Wall restraints heights do not match stem height!"
                errmessx = Me.Left + TabControl1.Left + GroupBox11.Left + TextBox27.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox11.Top + TextBox27.Top + 70
                ErrorMessage.Show()
                Restraints.ComboBox1.Text = "1"
                Restraints.TextBox1.Text = "0.0"
            End If
        End If
        SaveToolStripMenuItem.Enabled = True
        QuickButton.Enabled = False
        QuickButton.BackColor = Color.LightGray
        If check_butt_id = -1 Then
            check_butt_id = check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If
        Panel2.Visible = False
        Report_Button.Enabled = False
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = True
        Check_Button.BackColor = Color.DarkGray
        If draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' Switches the stem inputs between concrete and masonry. Concrete shows the thickness boxes
    ''' and concrete f'c (4000), with #7 bars at 12. Masonry shows the CMU width, weight and
    ''' design-method lists, masonry f'm (1500) and the rebar grade list, with #4 bars at 16. Any
    ''' other text changes nothing in either branch, but the resets after the branches still run.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Change Concrete to Masonry and Masonry to Concrete
        If ComboBox1.Text = "Reinforced Concrete" Then
            Label58.Text = "Thichness at top"
            Label61.Text = "Extra thickness at bottom heel-side"
            Label63.Text = "Extra thickness at bottom toe-side"
            TextBox24.Visible = True
            TextBox28.Visible = True
            TextBox29.Visible = True
            Label60.Visible = True
            Label62.Visible = True
            ComboBox9.Visible = False
            ComboBox10.Visible = False
            ComboBox16.Visible = False
            Label93.Text = "Stem concrete f'c"
            ' Selecting a material overwrites the user's strength, bar size and spacing values
            ' with that material's defaults.
            TextBox69.Text = "4000"
            Label22.Text = "Concrete unit weight"
            TextBox12.Visible = True
            ComboBox19.Visible = False
            Label27.Visible = True
            ComboBox15.Text = "#7"
            TextBox51.Text = "12"
            TextBox50.Text = "12"
            ComboBox17.Text = "#7"
            TextBox63.Text = "12"
            ComboBox14.Visible = True
            ComboBox20.Visible = False
            TextBox52.Enabled = True
        ElseIf ComboBox1.Text = "Reinforced Masonry" Then
            Label58.Text = "Nominal width of CMU units"
            Label61.Text = "Masonry weight"
            Label63.Text = "Design method"
            TextBox24.Visible = False
            TextBox28.Visible = False
            TextBox29.Visible = False
            Label60.Visible = False
            Label62.Visible = False
            ComboBox9.Visible = True
            ComboBox10.Visible = True
            ComboBox10.Text = "Medium Weight"
            ComboBox16.Visible = True
            Label93.Text = "Stem masonry f'm"
            TextBox69.Text = "1500"
            Label22.Text = "Stem rebar Grade"
            TextBox12.Visible = False
            ComboBox19.Visible = True
            Label27.Visible = False
            ComboBox15.Text = "#4"
            TextBox51.Text = "16"
            TextBox50.Text = "16"
            ComboBox17.Text = "#4"
            TextBox63.Text = "16"
            ComboBox14.Visible = False
            ComboBox20.Visible = True
            TextBox52.Enabled = False
        End If
        ' After either branch, both placement lists go back to centred, and ComboBox17, TextBox62
        ' and TextBox63 are disabled.
        ComboBox20.Text = "Centered"
        ComboBox14.Text = "Centered layer"
        ComboBox17.Enabled = False
        TextBox62.Enabled = False
        TextBox63.Enabled = False
        If draw_mode = 1 Then Main_Image()
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If draw_mode = 1 Then Main_Image()
    End Sub

    Private Sub ComboBox16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Under the "Strength" design method, a "#10" in ComboBox15 is stepped down to "#9". The
        ' picture is redrawn only when that change is made.
        If ComboBox16.Text = "Strength" And (ComboBox15.Text = "#10" Or ComboBox15.Text = "#10") Then
            ComboBox15.Text = "#9"
            If draw_mode = 1 Then Main_Image()
        End If
    End Sub


End Class
