''' <summary>
''' Formats sizes and rectangles as display text using the times sign, for example "0,0  640×480".
''' </summary>
Public Module Formatting

    Public ReadOnly TimesSign As String = "×"

    Public Function FormatSize(s As Size) As String
        Return $"{s.Width}{TimesSign}{s.Height}"
    End Function

    Public Function FormatRect(r As Rectangle) As String
        Return $"{r.X},{r.Y}  {r.Width}{TimesSign}{r.Height}"
    End Function

End Module
