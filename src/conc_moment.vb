''' <summary>
''' Notice shown (modal) when an eccentricity or a moment at the top of the stem is entered while
''' "Vertical bars are developed at the top of the stem" (CheckBox10) is clear.
''' </summary>
Public Class conc_moment
End Class
