''' <summary>
''' Pairs a rejected input line's text with its line number, as collected in frmMain's BadRecords.
''' </summary>
Public Class clsBadRecord
    Public Text As String
    Public LineNumber As Integer

    Public Sub New(ByVal Text As String, ByVal LineNumber As Integer)
        Me.Text = Text
        Me.LineNumber = LineNumber
    End Sub
End Class
