''' <summary>
''' Input files (File > Open, Save, Save As, Set Default, DefaultInput.txt, the exit prompt). The
''' file is plain text, one "Name=Value" line per input: every TextBox, ComboBox and CheckBox of
''' MainForm (Text1-5 included), then those of the Restraints and Stepped dialogs as
''' "Restraints.Name=Value" and "Stepped.Name=Value". CheckBoxes are saved as True / False.
''' The path always comes in filepath. n is the caller: 1 Save, 2 Save As, 3 Open, 4 Set Default,
''' 5 the default file at start and the save from the exit prompt.
''' </summary>
Module FileIO

    ''' <summary>
    ''' Load order. Setting a value fires the change handlers, and these overwrite other inputs
    ''' (ComboBox1 resets the stem bars and f'c, CheckBox6 resets the restraints and the soil
    ''' models, the soil models reset their EFP / angle boxes...). So the wall type and masonry
    ''' choices go first, the dialogs' values before CheckBox6, the other CheckBoxes and ComboBoxes
    ''' next and all text boxes last (every line not matched before).
    ''' </summary>
    ReadOnly loadorder() As String = {"ComboBox1=", "ComboBox16=", "ComboBox10=", "ComboBox9=", "ComboBox19=",
        "Restraints.ComboBox1=", "Restraints.", "Stepped.ComboBox1=", "Stepped.", "CheckBox6=", "CheckBox", "ComboBox", ""}

    Public Sub filesave(n As Integer)
        Dim lines As New List(Of String)
        SaveInputs(MainForm, "", lines)
        SaveInputs(Restraints, "Restraints.", lines)
        SaveInputs(Stepped, "Stepped.", lines)
        IO.File.WriteAllLines(filepath, lines)
        ' Set Default does not save the user's own file, so the change flag stays.
        If n <> 4 Then indexchange = 0
    End Sub

    Private Sub SaveInputs(parent As Control, prefix As String, lines As List(Of String))
        For Each c As Control In parent.Controls
            If TypeOf c Is CheckBox Then
                lines.Add(prefix & c.Name & "=" & CType(c, CheckBox).Checked)
            ElseIf TypeOf c Is TextBox Or TypeOf c Is ComboBox Then
                lines.Add(prefix & c.Name & "=" & c.Text)
            End If
            SaveInputs(c, prefix, lines)
        Next
    End Sub

    ''' <summary>
    ''' default_file stays True while loading, so checking CheckBox6 / CheckBox13 does not open the
    ''' Restraints / Stepped dialog; it is reset at the end (it is also the caller's flag for the
    ''' default file at start). The sketch is drawn once, after the last value.
    ''' </summary>
    Public Sub openfile(n As Integer)
        Dim lines() As String = IO.File.ReadAllLines(filepath)
        Dim done(lines.Length) As Boolean
        draw_mode = 0
        default_file = True
        For Each p As String In loadorder
            For i = 0 To lines.Length - 1
                If Not done(i) And lines(i).StartsWith(p) Then
                    done(i) = True
                    LoadInput(lines(i))
                End If
            Next
        Next
        default_file = False
        draw_mode = 1
        MainForm.Main_Image()
    End Sub

    Private Sub LoadInput(line As String)
        Dim k As Integer = line.IndexOf("=")
        If k < 1 Then Exit Sub
        Dim name As String = line.Substring(0, k)
        Dim f As Form = MainForm
        If name.StartsWith("Restraints.") Then f = Restraints
        If name.StartsWith("Stepped.") Then f = Stepped
        Dim c() As Control = f.Controls.Find(name.Substring(name.IndexOf(".") + 1), True)
        If c.Length = 0 Then Exit Sub
        If TypeOf c(0) Is CheckBox Then
            CType(c(0), CheckBox).Checked = CBool(line.Substring(k + 1))
        Else
            c(0).Text = line.Substring(k + 1)
        End If
    End Sub

    ''' <summary>
    ''' Opens a document or web address as the desktop does. On Windows Process.Start goes through
    ''' the shell; Mono's opens neither (it tries to run a file itself), so there the desktop's
    ''' opener, xdg-open, does.
    ''' </summary>
    Friend Sub shell_open(ByVal target As String)
        If Type.GetType("Mono.Runtime") Is Nothing Then System.Diagnostics.Process.Start(target) Else System.Diagnostics.Process.Start("xdg-open", """" & target & """")
    End Sub

End Module
