' Keeps the stem, footing, key and soil inputs on the main form in range, and keeps the controls
' that depend on them consistent. Most validation methods follow one pattern: clamp a bad value to
' a floor or default and mark it red, store a message and a position in PublicVariables and show
' ErrorMessage, then treat the entry as an edit by enabling Save, greying the quick and report
' buttons, collapsing Panel2 and enabling Check. The checkbox handlers rebuild or enable dependent
' lists and fields, opening Restraints or Stepped as dialogs and calling index_change when
' PublicVariables.indexchange is 1. Most handlers end by redrawing through Main_Image when
' draw_mode is 1.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Switches the earth-pressure lists between the EFP set and the Rankine/Coulomb set when
    ''' CheckBox6 changes. The current entries are saved first because the lists are cleared. Both
    ''' lists then default to EFP, and a saved choice is put back at the end only when it is one
    ''' that both sets share.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs)

        ' Saved text of the active and stop choices and of their two text boxes. Each box value is
        ' restored together with its choice at the end of the method.
        Dim temp_active, temp_active_efp, temp_stop, Temp_stop_efp As String
        temp_active = ComboBox4.Text
        temp_active_efp = TextBox11.Text
        temp_stop = ComboBox5.Text
        Temp_stop_efp = TextBox16.Text
        ' The stem bar placements are kept too: clearing a list blanks its choice.
        Dim temp_pos As String = ComboBox14.Text, temp_pos_cmu As String = ComboBox20.Text

        ' All four lists are cleared before either branch refills them, so repeated toggling never
        ' duplicates items.
        ComboBox4.Items.Clear()
        ComboBox5.Items.Clear()
        ComboBox14.Items.Clear()
        ComboBox20.Items.Clear()

        If CheckBox6.Checked = True Then ' EFP

            ' Both lists start at EFP, so a saved Rankine or Coulomb choice, which this shorter
            ' list cannot hold, falls back to EFP.
            ComboBox4.Items.Add("At-Rest") : ComboBox4.Items.Add("EFP") : ComboBox4.Text = "EFP"
            ComboBox5.Items.Add("At-Rest") : ComboBox5.Items.Add("EFP") : ComboBox5.Items.Add("Neglect") : ComboBox5.Text = "EFP"


            If ComboBox1.Text = "Reinforced Concrete" Then
            End If

            ' The Restraints dialog opens modally only while default_file is False. index_change
            ' runs only after the dialog closes, and only when indexchange is 1.
            If PublicVariables.default_file = False Then Restraints.ShowDialog()
            If PublicVariables.indexchange = 1 Then index_change()
            ' Enabling LinkLabel2 lets the restraints be reopened later through
            ' LinkLabel2_LinkClicked.
            LinkLabel2.Enabled = 1

            ' The kept placement is forced to a value the reduced EFP list offers, and chosen once
            ' the items are added. One curtain is not available in EFP mode.
            If temp_pos <> "Centered layer" And temp_pos <> "Two curtains" Then temp_pos = "Centered layer"
            ComboBox14.Items.Add("Centered layer") : ComboBox14.Items.Add("Two curtains") : ComboBox14.Text = temp_pos
            If temp_pos_cmu <> "Centered" And temp_pos_cmu <> "Two layers" Then temp_pos_cmu = "Centered"
            ComboBox20.Items.Add("Centered") : ComboBox20.Items.Add("Two layers") : ComboBox20.Text = temp_pos_cmu


        Else ' not EFP

            ' Outside EFP mode, the Rankine and Coulomb methods are offered alongside EFP, and
            ' ComboBox5 also offers Neglect.
            ComboBox4.Items.Add("Rankine") : ComboBox4.Items.Add("Coulomb") : ComboBox4.Items.Add("EFP") : ComboBox4.Text = "EFP"

            ComboBox5.Items.Add("Rankine") : ComboBox5.Items.Add("Coulomb") : ComboBox5.Items.Add("EFP") : ComboBox5.Items.Add("Neglect") : ComboBox5.Text = "EFP"

            ' Leaving EFP mode puts the Restraints form's inputs back to "1", "0.0" and unchecked,
            ' so a later return to EFP mode starts from those values. The link is disabled because
            ' the restraints are reachable only in EFP mode.
            Restraints.ComboBox1.Text = "1"
            Restraints.TextBox1.Text = "0.0"
            Restraints.CheckBox1.Checked = False

            LinkLabel2.Enabled = False

            ' Here the full placement lists are rebuilt and the saved choices are restored
            ' unchanged, because every EFP-mode placement also appears in these longer lists.
            ComboBox14.Items.Add("One curtain") : ComboBox14.Items.Add("Centered layer") : ComboBox14.Items.Add("Two curtains") : ComboBox14.Text = temp_pos
            ComboBox20.Items.Add("Inner (backfill) edge") : ComboBox20.Items.Add("Outer edge") : ComboBox20.Items.Add("Specified cover") : ComboBox20.Items.Add("Centered") : ComboBox20.Items.Add("Two layers") : ComboBox20.Text = temp_pos_cmu

        End If

        ' Example: ComboBox4 was EFP with TextBox11 at 35. After toggling, ComboBox4 is EFP again
        ' and TextBox11 is set back to 35. Had ComboBox4 been Rankine when entering EFP mode, it
        ' stays at the EFP default.
        If temp_active = "EFP" Then ComboBox4.Text = temp_active : TextBox11.Text = temp_active_efp
        ' The stop side also keeps Neglect, which both lists contain. At-Rest, Rankine or Coulomb
        ' are replaced by the EFP default.
        If temp_stop = "EFP" Or temp_stop = "Neglect" Then ComboBox5.Text = temp_stop : TextBox16.Text = Temp_stop_efp

        ' The redraw comes after the restore, so the image uses the final choices.
        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Reopens the Restraints dialog. CheckBox6_CheckedChanged enables LinkLabel2 only in EFP mode,
    ''' and this handler applies the same indexchange rule after the dialog closes.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Restraints.ShowDialog() ' Restraint interface
        If PublicVariables.indexchange = 1 Then index_change()
    End Sub

    ''' <summary>
    ''' Turning CheckBox13 on opens the Stepped dialog unless default_file is set, then enables
    ''' LinkLabel3 for later edits. Turning it off only disables the link and leaves Stepped's
    ''' inputs as they were.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(sender As Object, e As EventArgs)
        If CheckBox13.Checked = True Then
            If PublicVariables.default_file = False Then Stepped.ShowDialog() ' Stepped interface
            If PublicVariables.indexchange = 1 Then index_change()
            LinkLabel3.Enabled = 1
        Else
            LinkLabel3.Enabled = 0
        End If
    End Sub

    ''' <summary>
    ''' Reopens Stepped from the link that CheckBox13_CheckedChanged enables, with the same
    ''' index_change follow-up.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Stepped.ShowDialog() ' Stepped interface
        If PublicVariables.indexchange = 1 Then index_change()
    End Sub

    ''' <summary>
    ''' Stem thickness is checked in order: first the 4 inch floor, then room for the covers.
    ''' Because the branches are ElseIf, only the first failing rule is applied in one pass.
    ''' Example: with Two curtains and 2 in both TextBox52 and TextBox62, the minimum is 2 + 2 + 2 =
    ''' 6, so 5 becomes " 6" (Str adds a leading space).
    ''' </summary>
    Private Sub TextBox24_validating(sender As Object, e As EventArgs) Handles TextBox24.Validating
        ' Val reads only a leading number and gives 0 for empty or non-numeric text. A blank box
        ' therefore counts as 0 and is reset to 4.
        If Val(TextBox24.Text) < 4 Then
            ' The message and an x, y position are stored in PublicVariables before
            ' ErrorMessage.Show. The position sums the form, TabControl1, GroupBox11 and text box
            ' offsets, plus fixed 10 and 70.
            PublicVariables.errmess = "Stem thickness cannot be less than 4 inches!"
            PublicVariables.errmessx = Left + TabControl1.Left + GroupBox11.Left + TextBox24.Left + 10
            PublicVariables.errmessy = Top + TabControl1.Top + GroupBox11.Top + TextBox24.Top + 70
            ErrorMessage.Show()
            TextBox24.Text = "4"
            TextBox24.ForeColor = Color.Red
        ElseIf ComboBox14.Text = "Two curtains" And Val(TextBox24.Text) < Val(TextBox52.Text) + Val(TextBox62.Text) + 2 Then
            PublicVariables.errmess = "Stem thickness cannot accomodate specified reinforcement covers!"
            PublicVariables.errmessx = Left + TabControl1.Left + GroupBox11.Left + TextBox24.Left + 10
            PublicVariables.errmessy = Top + TabControl1.Top + GroupBox11.Top + TextBox24.Top + 70
            ErrorMessage.Show()
            TextBox24.Text = Str(Val(TextBox52.Text) + Val(TextBox62.Text) + 2)
            TextBox24.ForeColor = Color.Red
        ElseIf ComboBox14.Text <> "Two curtains" And Val(TextBox24.Text) < Val(TextBox52.Text) + 2 Then
            PublicVariables.errmess = "Stem thickness cannot accomodate specified reinforcement covers!"
            PublicVariables.errmessx = Left + TabControl1.Left + GroupBox11.Left + TextBox24.Left + 10
            PublicVariables.errmessy = Top + TabControl1.Top + GroupBox11.Top + TextBox24.Top + 70
            ErrorMessage.Show()
            TextBox24.Text = Str(Val(TextBox52.Text) + 2)
            TextBox24.ForeColor = Color.Red
        Else
            TextBox24.ForeColor = Color.Black
        End If

        ' Any validation, passed or corrected, is treated as an edit. Save is enabled, the quick
        ' and report buttons are greyed out, and Check is enabled.
        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        ' When check_butt_id is -1, it is flipped to 1, QuickButton moves right and PictureBox1
        ' widens by Panel2.Width. The guard makes this run once, so repeated validations never
        ' shift the button twice.
        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        ' Panel2 is hidden on every edit, even when the layout was already collapsed.
        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Extra stem thickness may be zero but not negative, and a negative entry is reset to 0. The
    ''' rest treats the entry as an edit, exactly as TextBox24_validating does.
    ''' </summary>
    Private Sub TextBox28_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox28.Validating

        If Val(TextBox28.Text) < 0 Then
            PublicVariables.errmess = "Stem extra thickness cannot be less than zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox11.Left + TextBox28.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox11.Top + TextBox28.Top + 70
            ErrorMessage.Show()
            TextBox28.Text = "0"
            TextBox28.ForeColor = Color.Red
        Else
            TextBox28.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Same rule for the second extra thickness. Both extra thicknesses feed the key location bound
    ''' in TextBox30_validating.
    ''' </summary>
    Private Sub TextBox29_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox29.Validating

        If Val(TextBox29.Text) < 0 Then
            PublicVariables.errmess = "Stem extra thickness cannot be less than zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox11.Left + TextBox29.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox11.Top + TextBox29.Top + 70
            ErrorMessage.Show()
            TextBox29.Text = "0"
            TextBox29.ForeColor = Color.Red
        Else
            TextBox29.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' CheckBox18 turns the key inputs on or off. Turning it off restores the defaults: 12 for
    ''' width and depth, Under stem for location, blank TextBox30, CheckBox15 cleared and disabled,
    ''' and TextBox53 and TextBox54 emptied and disabled. Re-enabling the key therefore starts from
    ''' these values.
    ''' </summary>
    Private Sub CheckBox18_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox18.CheckedChanged

        If CheckBox18.Checked = True Then
            TextBox35.Enabled = 1 ' Key width
            TextBox34.Enabled = 1 ' Key depth
            ComboBox6.Enabled = 1 ' Key location and related textbox
            CheckBox17.Enabled = 1 : Button7.Enabled = 1
            CheckBox15.Enabled = 1
            Button12.Enabled = 1
        Else
            TextBox35.Enabled = 0 ' Key width
            TextBox34.Enabled = 0 ' Key depth
            ComboBox6.Enabled = 0 ' Key location and related textbox
            CheckBox17.Enabled = 0
            TextBox35.Text = "12" ' Key width
            TextBox34.Text = "12" ' Key depth
            TextBox30.Text = ""
            ' Setting black removes any red marking a failed validation left on these boxes.
            TextBox35.ForeColor = Color.Black ' Key width
            TextBox34.ForeColor = Color.Black ' Key depth
            TextBox30.ForeColor = Color.Black
            ComboBox6.Text = "Under stem" ' Key location and related textbox
            CheckBox17.Checked = 0 : Button7.Enabled = 0
            CheckBox15.Enabled = 0
            CheckBox15.Checked = 0
            Button12.Enabled = 0
            ' TextBox53 and TextBox54 are emptied and disabled here as well, matching what
            ' CheckBox15_CheckedChanged does when it is unchecked.
            TextBox53.Text = ""
            TextBox54.Text = ""
            TextBox53.Enabled = 0
            TextBox54.Enabled = 0
        End If

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Footing thickness has a 6 inch floor, and blank or non-numeric text counts as 0 and is reset
    ''' to 6.
    ''' </summary>
    Private Sub TextBox33_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox33.Validating

        If Val(TextBox33.Text) < 6 Then
            PublicVariables.errmess = "Footing thickness cannot be less than 6 inches!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox12.Left + TextBox33.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox12.Top + TextBox33.Top + 70
            ErrorMessage.Show()
            TextBox33.Text = "6"
            TextBox33.ForeColor = Color.Red
        Else
            TextBox33.ForeColor = Color.Black
        End If

        ' Every validation of the footing thickness, valid or not, writes 2 into TextBox59 and 3
        ' into TextBox57, replacing whatever they held.
        TextBox59.Text = "2"
        TextBox57.Text = "3"

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Heel width must be positive. Zero, negative or blank input becomes 4.
    ''' </summary>
    Private Sub TextBox32_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox32.Validating

        If Val(TextBox32.Text) <= 0 Then
            PublicVariables.errmess = "Heel width cannot be less than or equal to zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox12.Left + TextBox32.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox12.Top + TextBox32.Top + 70
            ErrorMessage.Show()
            TextBox32.Text = "4"
            TextBox32.ForeColor = Color.Red
        Else
            TextBox32.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Toe width may be zero but not negative, and a negative entry becomes 4.
    ''' </summary>
    Private Sub TextBox31_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox31.Validating

        If Val(TextBox31.Text) < 0 Then
            PublicVariables.errmess = "Toe width cannot be less than or equal to zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox12.Left + TextBox31.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox12.Top + TextBox31.Top + 70
            ErrorMessage.Show()
            TextBox31.Text = "4"
            TextBox31.ForeColor = Color.Red
        Else
            TextBox31.ForeColor = Color.Black
        End If

        ' A zero toe forces ComboBox5 to Neglect and locks it. Neglect exists in both lists that
        ' CheckBox6_CheckedChanged builds, so the text is always a listed choice. Example: a toe
        ' of 0 or blank gives Neglect and a disabled list. A toe of 4 re-enables the list but
        ' keeps its current choice.
        If Val(TextBox31.Text) = 0 Then
            ComboBox5.Text = "Neglect"
            ComboBox5.Enabled = False
        Else
            ComboBox5.Enabled = True
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Key width must be positive. Otherwise it returns to 12, the same default CheckBox18 uses.
    ''' The width enters the TextBox30 bound as width/12.
    ''' </summary>
    Private Sub TextBox35_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox35.Validating ' wkey

        If Val(TextBox35.Text) <= 0 Then
            PublicVariables.errmess = "Key width cannot be less than or equal to zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox35.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox35.Top + 70
            ErrorMessage.Show()
            TextBox35.Text = "12"
            TextBox35.ForeColor = Color.Red
        Else
            TextBox35.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()


    End Sub

    ''' <summary>
    ''' Key depth follows the same rule with the same 12 default.
    ''' </summary>
    Private Sub TextBox34_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox34.Validating ' hkey

        If Val(TextBox34.Text) <= 0 Then
            PublicVariables.errmess = "Key depth cannot be less than or equal to zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox34.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox34.Top + 70
            ErrorMessage.Show()
            TextBox34.Text = "12"
            TextBox34.ForeColor = Color.Red
        Else
            TextBox34.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' The three named locations fix the key position, so TextBox30 is blanked and locked. Any
    ''' other choice, such as Other, unlocks it for a typed location.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox6.SelectedIndexChanged

        If ComboBox6.Text = "Under stem" Then
            TextBox30.Text = ""
            TextBox30.Enabled = 0
        ElseIf ComboBox6.Text = "Heel side" Then
            TextBox30.Text = ""
            TextBox30.Enabled = 0
        ElseIf ComboBox6.Text = "Toe side" Then
            TextBox30.Text = ""
            TextBox30.Enabled = 0
        Else
            TextBox30.Enabled = 1
        End If

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Checks a typed key location against both footing ends: first the 0 floor at the toe end,
    ''' then the upper bound.
    ''' </summary>
    Private Sub TextBox30_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox30.Validating

        If Val(TextBox30.Text) < 0 Then
            PublicVariables.errmess = "Key location cannot be beyon the toe end!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox30.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox30.Top + 70
            ErrorMessage.Show()
            TextBox30.Text = "0"
            TextBox30.ForeColor = Color.Red
        Else
            TextBox30.ForeColor = Color.Black
        End If

        ' Upper bound in feet: toe + heel + (stem thickness + both extra thicknesses)/12 - key
        ' width/12. For example, toe 3, heel 5, stem 12 in and key 12 in give 8. This check runs
        ' after the negative correction, so a value reset to 0 is tested too.
        If Val(TextBox30.Text) > Val(TextBox31.Text) + Val(TextBox32.Text) + (Val(TextBox24.Text) + Val(TextBox28.Text) + Val(TextBox29.Text)) / 12 - Val(TextBox35.Text) / 12 Then
            PublicVariables.errmess = "Key location cannot be beyond the heel end!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox30.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox30.Top + 70
            ErrorMessage.Show()
            ' The location is clamped to the bound itself. Example: toe 3, heel 5, a 10 in stem
            ' with no extras and a 12 in key give 3 + 5 + 10/12 - 1, about 7.833, which Str writes
            ' with a leading space.
            TextBox30.Text = Str(Val(TextBox31.Text) + Val(TextBox32.Text) + (Val(TextBox24.Text) + Val(TextBox28.Text) + Val(TextBox29.Text)) / 12 - Val(TextBox35.Text) / 12)
            TextBox30.ForeColor = Color.Red
        Else
            TextBox30.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        ' Unlike the other handlers, this redraw depends on ComboBox6 being Other rather than on
        ' draw_mode.
        If ComboBox6.Text = "Other" Then Main_Image()

    End Sub

    ''' <summary>
    ''' CheckBox15 enables the two key pressure boxes, and turning it off empties and disables them.
    ''' It neither enables Save nor redraws.
    ''' </summary>
    Private Sub CheckBox15_CheckedChanged(sender As Object, e As EventArgs)
        If CheckBox15.Checked = True Then
            TextBox53.Enabled = 1
            TextBox54.Enabled = 1
        Else
            TextBox53.Text = "" : TextBox54.Text = ""
            TextBox53.Enabled = 0
            TextBox54.Enabled = 0
        End If
    End Sub

    ''' <summary>
    ''' Key pressure must be non-negative, so a negative entry becomes 0. The usual edit handling
    ''' follows.
    ''' </summary>
    Private Sub TextBox53_validating(ByVal sender As Object, ByVal e As EventArgs)
        If Val(TextBox53.Text) < 0 Then
            PublicVariables.errmess = "Active pressure on the key cannot be less than zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox53.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox53.Top + 70
            ErrorMessage.Show()
            TextBox53.Text = "0"
            TextBox53.ForeColor = Color.Red
        Else
            TextBox53.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()

    End Sub

    ''' <summary>
    ''' Same rule for TextBox54, which shares the message text with TextBox53.
    ''' </summary>
    Private Sub TextBox54_validating(ByVal sender As Object, ByVal e As EventArgs)
        If Val(TextBox54.Text) < 0 Then
            PublicVariables.errmess = "Active pressure on the key cannot be less than zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox13.Left + TextBox54.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox13.Top + TextBox54.Top + 70
            ErrorMessage.Show()
            TextBox54.Text = "0"
            TextBox54.ForeColor = Color.Red
        Else
            TextBox54.ForeColor = Color.Black
        End If

        SaveToolStripMenuItem.Enabled = 1

        QuickButton.Enabled = 0
        QuickButton.BackColor = Color.LightGray

        If PublicVariables.check_butt_id = -1 Then
            PublicVariables.check_butt_id = PublicVariables.check_butt_id * -1
            QuickButton.Left = QuickButton.Left + Panel2.Width
            QuickButton.Text = "QUICK  <   RESULTS"
            PictureBox1.Width = PictureBox1.Width + Panel2.Width
        End If

        Panel2.Visible = False

        Report_Button.Enabled = 0
        Report_Button.BackColor = Color.LightGray
        Check_Button.Enabled = 1
        Check_Button.BackColor = Color.DarkGray

        If PublicVariables.draw_mode = 1 Then Main_Image()
    End Sub

    ''' <summary>
    ''' Soil density must be non-negative, and a negative entry becomes 100. This is the only
    ''' validation here that leaves Save, the result buttons and Panel2 untouched and only redraws.
    ''' </summary>
    Private Sub TextBox9_validating(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox9.Validating
        If Val(TextBox9.Text) < 0 Then
            PublicVariables.errmess = "Soil density cannot be less than zero!"
            PublicVariables.errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox9.Left + 10
            PublicVariables.errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox9.Top + 70
            ErrorMessage.Show()
            TextBox9.Text = "100"
            TextBox9.ForeColor = Color.Red
        Else
            TextBox9.ForeColor = Color.Black
        End If

        If PublicVariables.draw_mode = 1 Then Main_Image()
    End Sub

End Class
