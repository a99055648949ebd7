Public Class clsMark
    ' WriteFile reads Name.Length for every mark, so a mark without a name has "".
    Public Name As String = ""
    Public LatLon As String
End Class
