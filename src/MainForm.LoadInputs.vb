' Validates and links the form's input boxes for adjacent footings, axial loads, lateral pressure,
' seismic settings and reinforcement. Each handler reads the text with Val and checks it against a
' fixed limit or against another box, such as TextBox23, TextBox24 or TextBox27. When a check
' fails, the handler stores a message and screen position in errmess, errmessx and errmessy, calls
' ErrorMessage.Show(), writes a default value and colours the text red. When the value passes, the
' text turns black. Check boxes enable a group of fields, or reset the group to the same defaults
' the validators use. Most handlers end by calling Main_Image, but only when draw_mode is 1.
Imports System.Math
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Val returns 0 for empty or non-numeric text, so a blank box fails this check and is reset to
    ''' 5.
    ''' </summary>
    Private Sub TextBox4_validating(sender As Object, e As EventArgs) Handles TextBox4.Validating
        If Val(TextBox4.Text) <= 0 Then
            errmess = "Adjacent footing distance from stem cannot be equal t or less than zero!"
            ' The popup position adds the offsets of the form, tab control, group box and text
            ' box. For example, 100 + 5 + 10 + 50 + 10 = 175 for x; y uses the tops and adds 70.
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox4.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox4.Top + 70
            ErrorMessage.Show()
            TextBox4.Text = "5"
            TextBox4.ForeColor = Color.Red
        Else
            TextBox4.ForeColor = Color.Black
        End If
        ' The redraw runs whether or not the value was corrected, so the drawing shows the default
        ' value after a reset.
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Works like the distance check above, but the reset value is 100, the same default that
    ''' CheckBox12 restores for TextBox68.
    ''' </summary>
    Private Sub TextBox7_validating(sender As Object, e As EventArgs) Handles TextBox7.Validating
        If Val(TextBox7.Text) <= 0 Then
            errmess = "Adjacent footing magnitude cannot be eqaul to or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox7.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox7.Top + 70
            ErrorMessage.Show()
            TextBox7.Text = "100"
            TextBox7.ForeColor = Color.Red
        Else
            TextBox7.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Checking the box enables the three point-footing fields and shows a notice every time.
    ''' Unchecking puts back 0, 5 and 100, the same values the TextBox66, TextBox67 and TextBox68
    ''' validators reset to, and clears any red text.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked Then
            TextBox66.Enabled = True
            TextBox67.Enabled = True
            TextBox68.Enabled = True
            MessageBox.Show("Applying a point-type (single) adjacent footing results in designing the wall for the critical section along its length.")
        Else
            TextBox66.Text = "0"
            TextBox67.Text = "5"
            TextBox68.Text = "100"
            TextBox66.ForeColor = Color.Black
            TextBox67.ForeColor = Color.Black
            TextBox68.ForeColor = Color.Black
            TextBox66.Enabled = False
            TextBox67.Enabled = False
            TextBox68.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Depth is limited to the range from 0 to the value in TextBox23. Zero is allowed here, unlike
    ''' the distance and magnitude boxes, which reject it.
    ''' </summary>
    Private Sub TextBox66_validating(sender As Object, e As EventArgs) Handles TextBox66.Validating
        If Val(TextBox66.Text) < 0 Then
            errmess = "Adjacent footing depth cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox66.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox66.Top + 70
            ErrorMessage.Show()
            TextBox66.Text = "0"
            TextBox66.ForeColor = Color.Red
        ElseIf Val(TextBox66.Text) > Val(TextBox23.Text) Then
            errmess = "Adjacent footing depth cannot be more than backfill depth!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox66.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox66.Top + 70
            ErrorMessage.Show()
            TextBox66.Text = TextBox23.Text
            TextBox66.ForeColor = Color.Red
        Else
            TextBox66.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Same rule and default as TextBox4: the value must be positive and falls back to 5.
    ''' </summary>
    Private Sub TextBox67_validating(sender As Object, e As EventArgs) Handles TextBox67.Validating
        If Val(TextBox67.Text) <= 0 Then
            errmess = "Adjacent footing distance from stem cannot be equal t or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox67.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox67.Top + 70
            ErrorMessage.Show()
            TextBox67.Text = "5"
            TextBox67.ForeColor = Color.Red
        Else
            TextBox67.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Same rule and default as TextBox7: the value must be positive and falls back to 100.
    ''' </summary>
    Private Sub TextBox68_validating(sender As Object, e As EventArgs) Handles TextBox68.Validating
        If Val(TextBox68.Text) <= 0 Then
            errmess = "Adjacent footing magnitude cannot be eqaul to or less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox14.Left + TextBox68.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox14.Top + TextBox68.Top + 70
            ErrorMessage.Show()
            TextBox68.Text = "100"
            TextBox68.ForeColor = Color.Red
        Else
            TextBox68.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Only negative values are rejected, so zero passes. A negative entry is reset to 1.
    ''' </summary>
    Private Sub TextBox48_validating(sender As Object, e As EventArgs) Handles TextBox48.Validating
        If Val(TextBox48.Text) < 0 Then
            errmess = "Axial dead load magnitude cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox16.Left + TextBox48.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox16.Top + TextBox48.Top + 70
            ErrorMessage.Show()
            TextBox48.Text = "1"
            TextBox48.ForeColor = Color.Red
        Else
            TextBox48.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Negative values are reset to 0, not 1 as in the TextBox48 check.
    ''' </summary>
    Private Sub TextBox47_validating(sender As Object, e As EventArgs) Handles TextBox47.Validating
        If Val(TextBox47.Text) < 0 Then
            errmess = "Axial live load magnitude cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox16.Left + TextBox47.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox16.Top + TextBox47.Top + 70
            ErrorMessage.Show()
            TextBox47.Text = "0"
            TextBox47.ForeColor = Color.Red
        Else
            TextBox47.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' The allowed range is ±half of TextBox24. For example, with TextBox24 = 12, an entry of 8
    ''' fails and is clamped to 6, and -8 is clamped to -6.
    ''' </summary>
    Private Sub TextBox49_validating(sender As Object, e As EventArgs) Handles TextBox49.Validating
        If Val(TextBox49.Text) < -Val(TextBox24.Text) / 2 Or Val(TextBox49.Text) > Val(TextBox24.Text) / 2 Then
            errmess = "Axial load eccentricity cannot be more than half of stem thickness at the top!"
            errmessx = Me.Left + TabControl1.Left + GroupBox16.Left + TextBox49.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox16.Top + TextBox49.Top + 70
            ErrorMessage.Show()
            ' The sign of the entry decides which end of the range it is clamped to. Str puts a
            ' leading space before a positive result.
            If Val(TextBox49.Text) < 0 Then
                TextBox49.Text = Str(-Val(TextBox24.Text) / 2)
            Else
                TextBox49.Text = Str(Val(TextBox24.Text) / 2)
            End If
            TextBox49.ForeColor = Color.Red
        Else
            ' A non-zero value that is in range, while CheckBox10 is unchecked, opens the
            ' conc_moment dialog modally. Zero, or a checked CheckBox10, only turns the text
            ' black.
            If Val(TextBox49.Text) <> 0 And CheckBox10.Checked = False Then
                ' Manual start position is needed for WinForms to use the Left and Top set below.
                ' The dialog is centred on this form: for example, 100 + 0.5·800 − 0.5·300 = 350.
                conc_moment.StartPosition = FormStartPosition.Manual
                conc_moment.Left = Me.Left + 0.5 * Me.Width - 0.5 * conc_moment.Width
                conc_moment.Top = Me.Top + 0.5 * Me.Height - 0.5 * conc_moment.Height
                conc_moment.ShowDialog()
            Else
                TextBox49.ForeColor = Color.Black
            End If
        End If
        ' The drawing is refreshed only when at least one axial load (TextBox47 or TextBox48) is
        ' positive, and draw_mode is 1.
        If (Val(TextBox47.Text) > 0 Or Val(TextBox48.Text) > 0) And draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Any non-zero value, with CheckBox10 unchecked, opens the same centred conc_moment dialog as
    ''' the TextBox49 handler. This box has no range check.
    ''' </summary>
    Private Sub TextBox71_validating(sender As Object, e As EventArgs) Handles TextBox71.Validating
        If Val(TextBox71.Text) <> 0 And CheckBox10.Checked = False Then
            conc_moment.StartPosition = FormStartPosition.Manual
            conc_moment.Left = Me.Left + 0.5 * Me.Width - 0.5 * conc_moment.Width
            conc_moment.Top = Me.Top + 0.5 * Me.Height - 0.5 * conc_moment.Height
            conc_moment.ShowDialog()
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Only triggers a redraw. The value is not checked.
    ''' </summary>
    Private Sub TextBox70_validating(sender As Object, e As EventArgs) Handles TextBox70.Validating
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Unchecking resets the load type to "Wind" and sets start 0, magnitude 10 and end 2. These
    ''' defaults satisfy the start/end rules below, because the end equals start + 2.
    ''' </summary>
    Private Sub CheckBox22_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox22.CheckedChanged
        If CheckBox22.Checked Then
            ComboBox7.Enabled = True
            TextBox36.Enabled = True
            TextBox45.Enabled = True
            TextBox46.Enabled = True
        Else
            ComboBox7.Text = "Wind"
            ComboBox7.Enabled = False
            TextBox36.Text = "0"
            TextBox45.Text = "10"
            TextBox46.Text = "2"
            TextBox36.ForeColor = Color.Black
            TextBox45.ForeColor = Color.Black
            TextBox46.ForeColor = Color.Black
            TextBox36.Enabled = False
            TextBox45.Enabled = False
            TextBox46.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Only exactly zero is rejected, so negative magnitudes pass.
    ''' </summary>
    Private Sub TextBox45_validating(sender As Object, e As EventArgs) Handles TextBox45.Validating
        If Val(TextBox45.Text) = 0 Then
            errmess = "Lateral pressure magnitude cannot be equal to zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox45.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox45.Top + 70
            ErrorMessage.Show()
            TextBox45.Text = "10"
            TextBox45.ForeColor = Color.Red
        Else
            TextBox45.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' The start point must stay within 0 to TextBox27. A value above the limit is reset to
    ''' TextBox27 − 2, for example 10 becomes 8.
    ''' </summary>
    Private Sub TextBox36_validating(sender As Object, e As EventArgs) Handles TextBox36.Validating
        If Val(TextBox36.Text) < 0 Then
            errmess = "Lateral pressure start point cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox36.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox36.Top + 70
            ErrorMessage.Show()
            TextBox36.Text = "0"
            TextBox36.ForeColor = Color.Red
        ElseIf Val(TextBox36.Text) > Val(TextBox27.Text) Then
            errmess = "Lateral pressure start point cannot be more than stem height!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox36.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox36.Top + 70
            ErrorMessage.Show()
            TextBox36.Text = Str(Val(TextBox27.Text) - 2)
            TextBox36.ForeColor = Color.Red
        Else
            TextBox36.ForeColor = Color.Black
            ' A valid start at or past the end point pushes the end to min(start + 2, height). For
            ' example, start 9 with height 10 gives end 10. A start equal to the height leaves no
            ' room, so the load is switched off instead.
            If Val(TextBox36.Text) >= Val(TextBox46.Text) Then
                If Val(TextBox36.Text) < Val(TextBox27.Text) Then
                    TextBox46.Text = Str(Math.Min(Val(TextBox36.Text) + 2, Val(TextBox27.Text)))
                Else
                    ' Unchecking raises CheckBox22_CheckedChanged, which resets all
                    ' lateral-pressure fields to their defaults and disables them.
                    CheckBox22.Checked = False
                End If
            End If
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    Private Sub TextBox46_validating(sender As Object, e As EventArgs) Handles TextBox46.Validating
        ' The end must be strictly greater than the start. A failing end is moved to min(start +
        ' 2, height): start 3, height 10 gives 5, and start 9 gives 10.
        If Val(TextBox46.Text) <= Val(TextBox36.Text) Then
            errmess = "Lateral pressure end point cannot be beyond its start point!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox46.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox46.Top + 70
            ErrorMessage.Show()
            TextBox46.Text = Str(Math.Min(Val(TextBox36.Text) + 2, Val(TextBox27.Text)))
            TextBox46.ForeColor = Color.Red
        ElseIf Val(TextBox46.Text) > Val(TextBox27.Text) Then
            errmess = "Lateral pressure end point cannot be more than stem height!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox46.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox46.Top + 70
            ErrorMessage.Show()
            ' Val returns a Double, and VB converts it to text when it is assigned, so the end is
            ' clamped to the numeric value of TextBox27.
            TextBox46.Text = Val(TextBox27.Text)
            TextBox46.ForeColor = Color.Red
        Else
            TextBox46.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' The friction-angle box TextBox37 is enabled only when ComboBox4 reads "EFP". Unchecking
    ''' restores the seismic defaults and the "Mononobe-Okabe Equation" method, and disables the
    ''' fields.
    ''' </summary>
    Private Sub CheckBox21_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox21.CheckedChanged
        If CheckBox21.Checked Then
            TextBox44.Enabled = True
            TextBox43.Enabled = True
            If ComboBox4.Text = "EFP" Then TextBox37.Enabled = True
            TextBox65.Enabled = True
            ComboBox3.Enabled = True
        Else
            TextBox44.Text = "0.4"
            TextBox43.Text = "0.0"
            TextBox37.Text = "30"
            TextBox65.Text = "1.0"
            ComboBox3.Text = "Mononobe-Okabe Equation"
            TextBox44.ForeColor = Color.Black
            TextBox43.ForeColor = Color.Black
            TextBox37.ForeColor = Color.Black
            TextBox65.ForeColor = Color.Black
            TextBox44.Enabled = False
            TextBox43.Enabled = False
            TextBox37.Enabled = False
            TextBox65.Enabled = False
            ComboBox3.Enabled = False
        End If
        'check friction angle for seismic case
        If ComboBox4.Text = "EFP" And Val(TextBox22.Text) > Val(TextBox37.Text) And CheckBox21.Checked And TextBox37.Text <> "" Then TextBox22.Text = TextBox37.Text
        ' This redraw comes after the friction-angle cap above, so the drawing uses the capped
        ' TextBox22 value.
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Switches between two layouts of the same seismic boxes. The "Mononobe-Okabe Equation" layout
    ''' shows the coefficient fields with defaults 1.0 and 0.4. The other layout hides TextBox43,
    ''' TextBox37 and their labels, and turns TextBox65 and TextBox44 into a force and an
    ''' application height.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text = "Mononobe-Okabe Equation" Then
            TextBox43.Visible = True
            TextBox37.Visible = True
            Label156.Visible = True
            Label81.Visible = True
            Label155.Visible = True
            TextBox65.Text = "1.0"
            TextBox44.Text = "0.4"
            Label158.Text = "S"
            Label159.Text = "DS"
            Label160.Text = "g"
            Label96.Text = "Kh"
            Label94.Text = "Kv"
            TextBox65.Left = 62
            TextBox44.Left = 62
            Label159.Left = 38
            Label160.Left = 115
            Label94.Left = 181
        Else
            TextBox43.Visible = False
            TextBox37.Visible = False
            Label156.Visible = False
            Label81.Visible = False
            Label155.Visible = False
            TextBox65.Text = "5000"
            ' The default height is 0.6 × TextBox23, formatted to two decimals. For example,
            ' TextBox23 = 10 gives 6.
            TextBox44.Text = Str(Format(0.6 * Val(TextBox23.Text), "##0.00"))
            Label158.Text = "Strength-Level  F"
            Label159.Text = "seis"
            Label160.Text = "plf"
            Label96.Text = "App. point from top of footing"
            Label94.Text = "ft"
            ' The two boxes and their unit labels move right, to make room for the longer label
            ' texts set above.
            TextBox65.Left = 205
            TextBox44.Left = 205
            Label159.Left = 114
            Label160.Left = 260
            Label94.Left = 260
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' This validator and the next two only check the sign and reset to the defaults the seismic
    ''' check box uses. They do not redraw.
    ''' </summary>
    Private Sub TextBox44_validating(sender As Object, e As EventArgs) Handles TextBox44.Validating
        If Val(TextBox44.Text) < 0 Then
            errmess = "Seismic factors cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox44.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox44.Top + 70
            ErrorMessage.Show()
            TextBox44.Text = "0.4"
            TextBox44.ForeColor = Color.Red
        Else
            TextBox44.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TextBox65_validating(sender As Object, e As EventArgs) Handles TextBox65.Validating
        If Val(TextBox65.Text) < 0 Then
            errmess = "S_DS cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox65.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox65.Top + 70
            ErrorMessage.Show()
            TextBox65.Text = "1.0"
            TextBox65.ForeColor = Color.Red
        Else
            TextBox65.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TextBox43_validating(sender As Object, e As EventArgs) Handles TextBox43.Validating
        If Val(TextBox43.Text) < 0 Then
            errmess = "Seismic factors cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox43.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox43.Top + 70
            ErrorMessage.Show()
            TextBox43.Text = "0.0"
            TextBox43.ForeColor = Color.Red
        Else
            TextBox43.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' A valid angle caps TextBox22 when ComboBox4 is "EFP" and seismic is on. For example,
    ''' TextBox22 = 34 with an entry of 30 sets TextBox22 to 30. This is the same cap CheckBox21's
    ''' handler applies.
    ''' </summary>
    Private Sub TextBox37_validating(sender As Object, e As EventArgs) Handles TextBox37.Validating
        If Val(TextBox37.Text) < 0 Then
            errmess = "Seismic friction angle cannot be less than zero!"
            errmessx = Me.Left + TabControl1.Left + GroupBox15.Left + TextBox37.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox15.Top + TextBox37.Top + 70
            ErrorMessage.Show()
            TextBox37.Text = "30"
            TextBox37.ForeColor = Color.Red
        ElseIf ComboBox4.Text = "EFP" And Val(TextBox22.Text) > Val(TextBox37.Text) And CheckBox21.Checked Then
            TextBox22.Text = TextBox37.Text
        Else
            TextBox37.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' "One curtain" and "Centered layer" both disable the second-layer controls. Only "Centered
    ''' layer" also clears and disables TextBox52.
    ''' </summary>
    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        'if not applicable, disable the options
        If ComboBox14.Text = "One curtain" Or ComboBox14.Text = "Centered layer" Then
            ComboBox17.Enabled = False
            TextBox62.Enabled = False
            TextBox63.Enabled = False
        Else
            ComboBox17.Enabled = True
            TextBox62.Enabled = True
            TextBox63.Enabled = True
        End If
        If ComboBox14.Text = "Centered layer" Then
            TextBox52.Text = ""
            TextBox52.Enabled = False
        Else
            ' Each change to any other option writes 2 into TextBox52, so a value typed there
            ' earlier is replaced.
            TextBox52.Text = "2"
            TextBox52.Enabled = True
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' The size limit depends on both the material and the design method. Masonry with ASD allows
    ''' up to #11, and masonry with Strength allows up to #9. Other materials are not checked.
    ''' </summary>
    Private Sub ComboBox15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox15.SelectedIndexChanged
        'check for the max bar size
        If ComboBox1.Text = "Reinforced Masonry" And ComboBox16.Text = "ASD" Then
            If ComboBox15.Text = "#12" Or ComboBox15.Text = "#14" Or ComboBox15.Text = "#18" Then
                errmess = "Maximum size of reinforcement for masonry is No. 11!"
                errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + ComboBox15.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + ComboBox15.Top + 70
                ErrorMessage.Show()
                ' If this assignment selects a different list item, the event fires again. That
                ' second pass finds an allowed size and only redraws.
                ComboBox15.Text = "#11"
            End If
        ElseIf ComboBox1.Text = "Reinforced Masonry" And ComboBox16.Text = "Strength" Then
            If ComboBox15.Text = "#10" Or ComboBox15.Text = "#11" Or ComboBox15.Text = "#12" Or ComboBox15.Text = "#14" Or ComboBox15.Text = "#18" Then
                errmess = "Maximum size of reinforcement for masonry is No. 9!"
                errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + ComboBox15.Left + 10
                errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + ComboBox15.Top + 70
                ErrorMessage.Show()
                ComboBox15.Text = "#9"
            End If
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Unchecking resets the bar to "#4" and TextBox50 to 12, then disables both.
    ''' </summary>
    Private Sub CheckBox23_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox23.CheckedChanged
        If CheckBox23.Checked Then
            ComboBox13.Enabled = True
            TextBox50.Enabled = True
        Else
            ComboBox13.Text = "#4"
            ComboBox13.Enabled = False
            TextBox50.Text = "12"
            TextBox50.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' Spacing below 3 is raised to 3. Val makes an empty box 0, so it is raised to 3 too.
    ''' </summary>
    Private Sub TextBox51_validating(sender As Object, e As EventArgs) Handles TextBox51.Validating
        If Val(TextBox51.Text) < 3 Then
            errmess = "Bar spacing is too small!"
            errmessx = Me.Left + TabControl1.Left + GroupBox17.Left + TextBox51.Left + 10
            errmessy = Me.Top + TabControl1.Top + GroupBox17.Top + TextBox51.Top + 70
            ErrorMessage.Show()
            TextBox51.Text = "3"
            TextBox51.ForeColor = Color.Red
        Else
            TextBox51.ForeColor = Color.Black
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

    ''' <summary>
    ''' "Two layers" and "Specified cover" reset TextBox52 to 2 and enable it. Any other option
    ''' disables the box but keeps its current text.
    ''' </summary>
    Private Sub ComboBox20_SelectedIndexChanged(sender As Object, e As EventArgs)
        'edit the specified cover
        If ComboBox20.Text = "Two layers" Or ComboBox20.Text = "Specified cover" Then
            TextBox52.Text = "2"
            TextBox52.Enabled = True
        ElseIf ComboBox20.Text <> "Two layers" And ComboBox20.Text <> "Specified cover" Then
            TextBox52.Enabled = False
        End If
        ' Only "Two layers" enables the second-layer bar size and its two fields.
        If ComboBox20.Text = "Two layers" Then
            ComboBox17.Enabled = True
            TextBox62.Enabled = True
            TextBox63.Enabled = True
        Else
            ComboBox17.Enabled = False
            TextBox62.Enabled = False
            TextBox63.Enabled = False
        End If
        If draw_mode = 1 Then
            Main_Image()
        End If
    End Sub

End Class
