' Event handlers for the soil, bearing, water, material and surcharge inputs keep each entry
' within its allowed range and switch labels and enabled fields when an earth pressure method is
' chosen. Each Validating handler reads its box with Val. When the number breaks a rule, the
' handler writes a message into the shared errmess field and a screen position into errmessx and
' errmessy, then calls ErrorMessage.Show, puts a default back into the box and paints the text
' red. Otherwise the text is painted black. Most handlers then call Main_Image when draw_mode is
' 1, so the drawing follows the corrected value. Some fields depend on others: TextBox11 is
' bounded by TextBox22, TextBox37 copies TextBox11, and TextBox39 and TextBox3 are capped by
' TextBox23.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three angle-based methods (Rankine, Coulomb, At-Rest) reset TextBox11 to 30, label it as
    ''' a friction angle in degrees, copy 30 into TextBox37 and lock TextBox37. Only Rankine also
    ''' shows TextBox15 and its two labels. Any other text falls to the last branch, which switches
    ''' to an equivalent fluid density of 35 psf/ft and unlocks TextBox37.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text = "Rankine" Then
            TextBox15.Visible = True
            Label28.Visible = True
            Label36.Visible = True
            TextBox11.Text = "30"
            Label21.Text = "Angle of internal friction"
            Label6.Visible = True
            Label35.Text = "degrees"
            TextBox37.Text = "30"
            TextBox37.Enabled = False
            ' TextBox11 has just been forced to 30, so TextBox22 is capped to match. For example,
            ' 34 becomes "30" while 20 is left alone. This keeps the rule in TextBox11_validating
            ' that the angle may not be less than TextBox22.
            If Val(TextBox22.Text) > Val(TextBox11.Text) Then
                TextBox22.Text = TextBox11.Text
            End If
        ElseIf ComboBox4.Text = "Coulomb" Then
            TextBox15.Visible = False
            Label28.Visible = False
            Label36.Visible = False
            TextBox11.Text = "30"
            Label21.Text = "Angle of internal friction"
            Label6.Visible = True
            Label35.Text = "degrees"
            TextBox37.Text = "30"
            TextBox37.Enabled = False
            If Val(TextBox22.Text) > Val(TextBox11.Text) Then
                TextBox22.Text = TextBox11.Text
            End If
        ElseIf ComboBox4.Text = "At-Rest" Then
            TextBox15.Visible = False
            Label28.Visible = False
            Label36.Visible = False
            TextBox11.Text = "30"
            Label21.Text = "Angle of internal friction"
            Label6.Visible = True
            Label35.Text = "degrees"
            TextBox37.Text = "30"
            TextBox37.Enabled = False
            If Val(TextBox22.Text) > Val(TextBox11.Text) Then
                TextBox22.Text = TextBox11.Text
            End If
        Else
            TextBox15.Visible = False
            Label28.Visible = False
            Label36.Visible = False
            TextBox11.Text = "35"
            Label21.Text = "Equivalent fluid density"
            Label6.Visible = False
            Label35.Text = "psf/ft"
            ' In the fluid density branch, TextBox37 keeps whatever text it had, and TextBox22 is
            ' not capped, because the slope rule only applies to the angle methods.
            TextBox37.Enabled = True
        End If

        ' The redraw comes last, so the picture shows the labels and values set above.
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    Private Sub TextBox11_validating(sender As Object, e As EventArgs) Handles TextBox11.Validating
        ' Val reads only the leading numeric part of the text, so "12ft" counts as 12 and text
        ' that starts with letters counts as 0. The checks run in order and only the first match
        ' applies: negative, then below TextBox22, then above 63.
        If Val(TextBox11.Text) < 0 Then
            ' A negative entry gets a default that depends on the method: 50 for EFP, 30 for an
            ' angle.
            If ComboBox4.Text = "EFP" Then
                errmess = "Equivalent fluid pressure cannot be less than zero!"
                TextBox11.Text = "50"
            Else
                errmess = "Angle of internal friction cannot be less than zero!"
                TextBox11.Text = "30"
            End If
            ' The message position adds the Left offsets of the form, tab control, group box and
            ' text box, then shifts the result 10 to the right. The Top offsets are summed the
            ' same way and shifted 70 down, which places the message beside the offending box.
            errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox11.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox11.Top + 70
            ErrorMessage.Show()
            TextBox11.ForeColor = Color.Red
        ElseIf ComboBox4.Text <> "EFP" And Val(TextBox11.Text) < Val(TextBox22.Text) Then
            errmess = "Angle of internal friction cannot be less than the backfill slope!"
            errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox11.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox11.Top + 70
            ErrorMessage.Show()
            TextBox11.Text = TextBox22.Text
            TextBox11.ForeColor = Color.Red
        ElseIf ComboBox4.Text <> "EFP" And Val(TextBox11.Text) > 63 Then
            errmess = "Angle of internal friction cannot be more than 63 degrees!"
            errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox11.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox11.Top + 70
            ErrorMessage.Show()
            TextBox11.Text = "30"
            TextBox11.ForeColor = Color.Red
        Else
            TextBox11.ForeColor = Color.Black
        End If
        ' This copy runs after every correction above, so TextBox37 receives the clamped value.
        ' Entering 70, for example, leaves "30" in both boxes.
        If ComboBox4.Text <> "EFP" Then
            TextBox37.Text = TextBox11.Text
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Cohesion is only checked for being negative; a negative entry is reset to "0.0".
    ''' </summary>
    Private Sub TextBox15_validating(sender As Object, e As EventArgs) Handles TextBox15.Validating
        If Val(TextBox15.Text) < 0 Then
            errmess = "Soil cohesion cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox15.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox15.Top + 70
            ErrorMessage.Show()
            TextBox15.Text = "0.0"
            TextBox15.ForeColor = Color.Red
        Else
            TextBox15.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Unlike its neighbours, this handler does not redraw after validating.
    ''' </summary>
    Private Sub TextBox8_validating(sender As Object, e As EventArgs) Handles TextBox8.Validating
        If Val(TextBox8.Text) < 0 Then
            errmess = "Wall-soil friction angle cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox4.Left + TextBox8.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox4.Top + TextBox8.Top + 70
            ErrorMessage.Show()
            TextBox8.Text = "25"
            TextBox8.ForeColor = Color.Red
        Else
            TextBox8.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' The message is positioned using GroupBox8, the group that holds this box, rather than
    ''' GroupBox4.
    ''' </summary>
    Private Sub TextBox17_validating(sender As Object, e As EventArgs) Handles TextBox17.Validating
        If Val(TextBox17.Text) < 0 Then
            errmess = "Soil density cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox8.Left + TextBox17.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox8.Top + TextBox17.Top + 70
            ErrorMessage.Show()
            TextBox17.Text = "100"
            TextBox17.ForeColor = Color.Red
        Else
            TextBox17.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' "Neglect" locks TextBox10, TextBox16 and TextBox17, zeroes TextBox26 and TextBox25, and
    ''' unchecks and locks CheckBox5 and Button9. Choosing any other method unlocks these controls
    ''' but does not restore the zeroed values.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text = "Neglect" Then
            TextBox10.Enabled = False
            TextBox16.Enabled = False
            TextBox17.Enabled = False
            TextBox26.Text = "0"
            TextBox25.Text = "0"
            CheckBox5.Checked = False
            CheckBox5.Enabled = False
            Button9.Enabled = False
        Else
            TextBox10.Enabled = True
            TextBox16.Enabled = True
            TextBox17.Enabled = True
            CheckBox5.Enabled = True
            Button9.Enabled = True
        End If
        ' This If chain is separate from the one above. With "Neglect" selected, it also reaches
        ' the final Else, so TextBox16 is set to 35 and its units read psf/ft.
        If ComboBox5.Text = "Rankine" Then
            TextBox10.Visible = True
            Label30.Visible = True
            Label33.Visible = True
            TextBox16.Text = "30"
            Label38.Text = "Angle of internal friction"
            Label151.Visible = True
            Label31.Text = "degrees"
        ElseIf ComboBox5.Text = "Coulomb" Then
            TextBox10.Visible = False
            Label30.Visible = False
            Label33.Visible = False
            TextBox16.Text = "30"
            Label38.Text = "Angle of internal friction"
            Label151.Visible = True
            Label31.Text = "degrees"
        ElseIf ComboBox5.Text = "At-Rest" Then
            TextBox10.Visible = False
            Label30.Visible = False
            Label33.Visible = False
            TextBox16.Text = "30"
            Label38.Text = "Angle of internal friction"
            Label151.Visible = True
            Label31.Text = "degrees"
        Else
            TextBox10.Visible = False
            Label30.Visible = False
            Label33.Visible = False
            TextBox16.Text = "35"
            Label38.Text = "Equivalent fluid density"
            Label151.Visible = False
            Label31.Text = "psf/ft"
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Unlike TextBox11, this friction angle is not compared with a slope value. Only the negative
    ''' check and, for the angle methods, the 63 degree ceiling apply.
    ''' </summary>
    Private Sub TextBox16_validating(sender As Object, e As EventArgs) Handles TextBox16.Validating
        If Val(TextBox16.Text) < 0 Then
            ' As in TextBox11_validating, the default for a negative entry is 50 under EFP and 30
            ' otherwise.
            If (ComboBox5.Text = "EFP") Then
                errmess = "Equivalent fluid pressure cannot be less than zero!"
                TextBox16.Text = "50"
            Else
                errmess = "Soil friction angle cannot be less than zero!"
                TextBox16.Text = "30"
            End If

            errmessx = Me.Left + TabControl1.Left + GroupBox8.Left + TextBox16.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox8.Top + TextBox16.Top + 70
            ErrorMessage.Show()
            TextBox16.ForeColor = Color.Red
        ElseIf ComboBox5.Text <> "EFP" And Val(TextBox16.Text) > 63 Then
            errmess = "Angle of internal friction cannot be more than 63 degrees!"
            errmessx = Me.Left + TabControl1.Left + GroupBox8.Left + TextBox16.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox8.Top + TextBox16.Top + 70
            ErrorMessage.Show()
            TextBox16.Text = "30"
            TextBox16.ForeColor = Color.Red
        Else
            TextBox16.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Cohesion for the second soil follows the same rule as TextBox15: a negative value is reset
    ''' to "0.0" and the drawing is refreshed.
    ''' </summary>
    Private Sub TextBox10_validating(sender As Object, e As EventArgs) Handles TextBox10.Validating
        If Val(TextBox10.Text) < 0 Then
            errmess = "Soil cohesion cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox8.Left + TextBox10.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox8.Top + TextBox10.Top + 70
            ErrorMessage.Show()
            TextBox10.Text = "0.0"
            TextBox10.ForeColor = Color.Red
        Else
            TextBox10.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Bearing pressure may be zero but not negative; a negative entry is reset to 3000. No redraw
    ''' follows.
    ''' </summary>
    Private Sub TextBox5_validating(sender As Object, e As EventArgs) Handles TextBox5.Validating
        If Val(TextBox5.Text) < 0 Then
            errmess = "Allowable bearing pressure cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox6.Left + TextBox5.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox6.Top + TextBox5.Top + 70
            ErrorMessage.Show()
            TextBox5.Text = "3000"
            TextBox5.ForeColor = Color.Red
        Else
            TextBox5.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' The accepted range is 0 up to, but not including, 1. For example, "1.0" is replaced by
    ''' "0.35", while "0.99" is kept and painted black.
    ''' </summary>
    Private Sub TextBox6_validating(sender As Object, e As EventArgs) Handles TextBox6.Validating
        If Val(TextBox6.Text) < 0 Then
            errmess = "Footing-soil friction coefficient cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox6.Left + TextBox6.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox6.Top + TextBox6.Top + 70
            ErrorMessage.Show()
            TextBox6.Text = "0.35"
            TextBox6.ForeColor = Color.Red
        ElseIf Val(TextBox6.Text) >= 1 Then
            errmess = "Footing-soil friction coefficient cannot be equal to or more than one!"
            errmessx = Me.Left + TabControl1.Left + GroupBox6.Left + TextBox6.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox6.Top + TextBox6.Top + 70
            ErrorMessage.Show()
            TextBox6.Text = "0.35"
            TextBox6.ForeColor = Color.Red
        Else
            TextBox6.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' The test uses &lt;= so that zero is also refused, unlike the other density checks; such
    ''' entries are reset to 62.4.
    ''' </summary>
    Private Sub TextBox20_validating(sender As Object, e As EventArgs) Handles TextBox20.Validating
        If Val(TextBox20.Text) <= 0 Then
            errmess = "Water density cannot be less than or equal to zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox5.Left + TextBox20.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox5.Top + TextBox20.Top + 70
            ErrorMessage.Show()
            TextBox20.Text = "62.4"
            TextBox20.ForeColor = Color.Red
        Else
            TextBox20.ForeColor = Color.Black
        End If
    End Sub
    Private Sub TextBox19_validating(sender As Object, e As EventArgs) Handles TextBox19.Validating
        If Val(TextBox19.Text) < 0 Then
            errmess = "Soil saturated friction angle cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox5.Left + TextBox19.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox5.Top + TextBox19.Top + 70
            ErrorMessage.Show()
            TextBox19.Text = "30"
            TextBox19.ForeColor = Color.Red
        Else
            TextBox19.ForeColor = Color.Black
        End If
        ' The drawing depends on this value only while CheckBox16 is checked, so the redraw needs
        ' both conditions.
        If CheckBox16.Checked And draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' Saturated density follows the same pattern as TextBox19: a negative value is reset to 80,
    ''' and a redraw happens only when CheckBox16 is checked.
    ''' </summary>
    Private Sub TextBox18_validating(sender As Object, e As EventArgs) Handles TextBox18.Validating
        If Val(TextBox18.Text) < 0 Then
            errmess = "Soil saturated density cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox5.Left + TextBox18.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox5.Top + TextBox18.Top + 70
            ErrorMessage.Show()
            TextBox18.Text = "80"
            TextBox18.ForeColor = Color.Red
        Else
            TextBox18.ForeColor = Color.Black
        End If
        If CheckBox16.Checked And draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The material inputs in GroupBox7 only check for negative values and never redraw.
    ''' </summary>
    Private Sub TextBox14_validating(sender As Object, e As EventArgs) Handles TextBox14.Validating
        If Val(TextBox14.Text) < 0 Then
            errmess = "Rebar yield strength cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox7.Left + TextBox14.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox7.Top + TextBox14.Top + 70
            ErrorMessage.Show()
            TextBox14.Text = "60000"
            TextBox14.ForeColor = Color.Red
        Else
            TextBox14.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' A negative concrete strength is reset to "3000"; TextBox69 below applies the same rule and
    ''' the same default.
    ''' </summary>
    Private Sub TextBox13_validating(sender As Object, e As EventArgs) Handles TextBox13.Validating
        If Val(TextBox13.Text) < 0 Then
            errmess = "Concrete strength cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox7.Left + TextBox13.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox7.Top + TextBox13.Top + 70
            ErrorMessage.Show()
            TextBox13.Text = "3000"
            TextBox13.ForeColor = Color.Red
        Else
            TextBox13.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Each grade text maps directly to a yield value; for example, "Grade 50" writes "50000" into
    ''' TextBox14. Any other text leaves TextBox14 unchanged, and no validation or redraw happens
    ''' here.
    ''' </summary>
    Private Sub ComboBox19_SelectedIndexChanged(sender As Object, e As EventArgs)
        If ComboBox19.Text = "Grade 40" Then
            TextBox14.Text = "40000"
        ElseIf ComboBox19.Text = "Grade 50" Then
            TextBox14.Text = "50000"
        ElseIf ComboBox19.Text = "Grade 60" Then
            TextBox14.Text = "60000"
        End If
    End Sub
    Private Sub TextBox69_validating(sender As Object, e As EventArgs) Handles TextBox69.Validating
        If Val(TextBox69.Text) < 0 Then
            errmess = "Concrete strength cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox7.Left + TextBox69.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox7.Top + TextBox69.Top + 70
            ErrorMessage.Show()
            TextBox69.Text = "3000"
            TextBox69.ForeColor = Color.Red
        Else
            TextBox69.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Concrete density may be zero; a negative entry is reset to 150.
    ''' </summary>
    Private Sub TextBox12_validating(sender As Object, e As EventArgs) Handles TextBox12.Validating
        If Val(TextBox12.Text) < 0 Then
            errmess = "Concrete density cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox7.Left + TextBox12.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox7.Top + TextBox12.Top + 70
            ErrorMessage.Show()
            TextBox12.Text = "150"
            TextBox12.ForeColor = Color.Red
        Else
            TextBox12.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Unchecking CheckBox19 only locks TextBox38; the surcharge text stays as it was.
    ''' </summary>
    Private Sub CheckBox19_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox19.CheckedChanged
        If CheckBox19.Checked = True Then
            TextBox38.Enabled = True
        Else
            TextBox38.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The surcharge must be strictly positive; zero or a negative value is replaced by "1".
    ''' </summary>
    Private Sub TextBox38_validating(sender As Object, e As EventArgs) Handles TextBox38.Validating
        If Val(TextBox38.Text) <= 0 Then
            errmess = "Uniform surcharge pressure cannot be less than or equal to zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox38.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox38.Top + 70
            ErrorMessage.Show()
            TextBox38.Text = "1"
            TextBox38.ForeColor = Color.Red
        Else
            TextBox38.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' When CheckBox1 is unchecked, the four adjacent footing boxes get their defaults back (0, 5,
    ''' 3 and 100) and black text before they are locked. This means a red, rejected value is not
    ''' left behind in a disabled box.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            TextBox39.Enabled = True
            TextBox40.Enabled = True
            TextBox41.Enabled = True
            TextBox42.Enabled = True
        Else
            TextBox39.Text = "0"
            TextBox40.Text = "5"
            TextBox41.Text = "3"
            TextBox42.Text = "100"
            TextBox39.ForeColor = Color.Black
            TextBox40.ForeColor = Color.Black
            TextBox41.ForeColor = Color.Black
            TextBox42.ForeColor = Color.Black
            TextBox39.Enabled = False
            TextBox40.Enabled = False
            TextBox41.Enabled = False
            TextBox42.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The depth must lie between 0 and the value in TextBox23. A deeper entry is replaced by
    ''' TextBox23's text; for example, 12 with TextBox23 at 10 becomes "10".
    ''' </summary>
    Private Sub TextBox39_validating(sender As Object, e As EventArgs) Handles TextBox39.Validating
        If Val(TextBox39.Text) < 0 Then
            errmess = "Adjacent footing depth cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox39.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox39.Top + 70
            ErrorMessage.Show()
            TextBox39.Text = "0"
            TextBox39.ForeColor = Color.Red
        ElseIf Val(TextBox39.Text) > Val(TextBox23.Text) Then
            errmess = "Adjacent footing depth cannot be more than backfill depth!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox39.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox39.Top + 70
            ErrorMessage.Show()
            TextBox39.Text = TextBox23.Text
            TextBox39.ForeColor = Color.Red
        Else
            TextBox39.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The distance must be strictly positive, so a zero entry is rejected as well and reset to 5.
    ''' </summary>
    Private Sub TextBox40_validating(sender As Object, e As EventArgs) Handles TextBox40.Validating
        If Val(TextBox40.Text) <= 0 Then
            errmess = "Adjacent footing distance from stem cannot be equal t or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox40.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox40.Top + 70
            ErrorMessage.Show()
            TextBox40.Text = "5"
            TextBox40.ForeColor = Color.Red
        Else
            TextBox40.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The width must also be strictly positive; a rejected entry is reset to "2".
    ''' </summary>
    Private Sub TextBox41_validating(sender As Object, e As EventArgs) Handles TextBox41.Validating
        If Val(TextBox41.Text) <= 0 Then
            errmess = "Adjacent footing width cannot be equal to or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox41.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox41.Top + 70
            ErrorMessage.Show()
            TextBox41.Text = "2"
            TextBox41.ForeColor = Color.Red
        Else
            TextBox41.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The magnitude must be strictly positive; a rejected entry is reset to "100".
    ''' </summary>
    Private Sub TextBox42_validating(sender As Object, e As EventArgs) Handles TextBox42.Validating
        If Val(TextBox42.Text) <= 0 Then
            errmess = "Adjacent footing magnitude cannot be eqaul to or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox42.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox42.Top + 70
            ErrorMessage.Show()
            TextBox42.Text = "100"
            TextBox42.ForeColor = Color.Red
        Else
            TextBox42.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' This mirrors CheckBox1 for a second group of three boxes. Unchecking restores 0, 5 and 100
    ''' with black text, then locks the boxes.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox7.Enabled = True
        Else
            TextBox3.Text = "0"
            TextBox4.Text = "5"
            TextBox7.Text = "100"
            TextBox3.ForeColor = Color.Black
            TextBox4.ForeColor = Color.Black
            TextBox7.ForeColor = Color.Black
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            TextBox7.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
    ''' <summary>
    ''' The same depth rules as TextBox39 apply: a negative entry becomes "0", and anything deeper
    ''' than TextBox23 is replaced by TextBox23's text.
    ''' </summary>
    Private Sub TextBox3_validating(sender As Object, e As EventArgs) Handles TextBox3.Validating
        If Val(TextBox3.Text) < 0 Then
            errmess = "Adjacent footing depth cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox3.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox3.Top + 70
            ErrorMessage.Show()
            TextBox3.Text = "0"
            TextBox3.ForeColor = Color.Red
        ElseIf Val(TextBox3.Text) > Val(TextBox23.Text) Then
            errmess = "Adjacent footing depth cannot be more than backfill depth!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox3.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox3.Top + 70
            ErrorMessage.Show()
            TextBox3.Text = TextBox23.Text
            TextBox3.ForeColor = Color.Red
        Else
            TextBox3.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub
End Class
