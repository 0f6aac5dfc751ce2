Partial Module inputdata
    ''' <summary>
    ''' Turns the chosen bar sizes ("#3" to "#18") into the area of one bar (in²) and its nominal
    ''' diameter (in), ASTM A615. The readers take the area per foot as As·(12/spacing).
    ''' </summary>
    Public Sub RebarsInfo()
        bar_info(stemlongsize, stemlong_As, stemlong_db)
        bar_info(stem2longsize, stem2long_As, stem2long_db)
        bar_info(stemtrnssize, stemtrns_As, stemtrns_db)
        bar_info(heellongsize, heellong_As, heellong_db)
        bar_info(toelongsize, toelong_As, toelong_db)
        Dim db As Single
        bar_info(foottrnssize, foottrns_As, db)
    End Sub

    Private Sub bar_info(ByVal size As String, ByRef As_ As Single, ByRef db As Single)
        Select Case size
            Case "#3" : As_ = 0.11 : db = 0.375
            Case "#4" : As_ = 0.2 : db = 0.5
            Case "#5" : As_ = 0.31 : db = 0.625
            Case "#6" : As_ = 0.44 : db = 0.75
            Case "#7" : As_ = 0.6 : db = 0.875
            Case "#8" : As_ = 0.79 : db = 1.0
            Case "#9" : As_ = 1.0 : db = 1.128
            Case "#10" : As_ = 1.27 : db = 1.27
            Case "#11" : As_ = 1.56 : db = 1.41
            Case "#14" : As_ = 2.25 : db = 1.693
            Case "#18" : As_ = 4.0 : db = 2.257
        End Select
    End Sub
End Module
