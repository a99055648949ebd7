''' <summary>
''' Checks frmMain's line parsing, output naming, file writing and Help menu. xUnit makes a new
''' instance per test, so each test gets a freshly shown frmMain and its own temporary directory,
''' both removed in Dispose. Private members are reached by reflection through Run and Field.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    Private f As New frmMain
    Private dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)

    Public Sub New()
        Directory.CreateDirectory(dir)
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied first because closing a form removes it from that collection.
        For Each frm As Form In New ArrayList(Application.OpenForms)
            frm.Close()
        Next
        Directory.Delete(dir, True)
    End Sub

    ' Calls one of frmMain's private members, the way the form's own code calls it.
    Private Function Run(ByVal name As String, ParamArray args() As Object) As Object
        ' Invoke returns the member's result boxed as Object, or Nothing for a Sub.
        Return GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Function Field(ByVal name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Sub ClickHelp(ByVal item As String)
        ' Items are looked up by control Name, and PerformClick raises Click like a user's click.
        CType(f.MainMenuStrip.Items("HelpToolStripMenuItem"), ToolStripMenuItem).DropDownItems(item).PerformClick()
    End Sub

    <Fact>
    Public Sub CaptionIsTheTitle()
        Assert.Equal("MakeOnf", f.Text)
    End Sub

    <Fact>
    Public Sub OpenWritesMarksBesideTheInput()
        Dim input As String = Path.Combine(dir, "marks.csv")
        Dim lines() As String = {"# my marks", "45 30 N, 122 40 W,Portland", "-33 52, 151 12,Sydney", "", "bad,line", "91,10,TooFar", "12.5,-45.25"}
        File.WriteAllLines(input, lines)

        For i As Integer = 0 To lines.GetUpperBound(0)
            Run("MakeMark", lines(i), i + 1)
        Next
        ' Three marks are expected: Portland, Sydney and the unnamed 12.5,-45.25.
        Assert.Equal(3, Run("WriteFile", Run("MakeOutFileName", input)))

        Dim onf As String = File.ReadAllText(Path.Combine(dir, "marks.onf"))
        Assert.StartsWith("[{{FileHeader}}]", onf)
        Assert.Contains("Version = 1.0.0.0", onf)
        Assert.Contains("Author = MakeOnf, ", onf)
        Assert.Contains("Desc = Converts", onf)
        ' The header chunk plus one chunk per mark gives four pieces.
        Dim sections() As String = onf.Split(New String() {"[++"}, StringSplitOptions.None)
        Assert.Equal(4, sections.Length)
        Assert.Contains("Name = Portland" & vbCrLf, sections(1))
        Assert.Contains("LatLon = 45 30 N 122 40 W" & vbCrLf, sections(1))
        ' A leading minus becomes the hemisphere letter: -33 is written 33 S, and a positive
        ' longitude gets E.
        Assert.Contains("Name = Sydney" & vbCrLf, sections(2))
        Assert.Contains("LatLon = 33 52 S 151 12 E" & vbCrLf, sections(2))
        ' The last record had no name field, so its section has no Name line.
        Assert.DoesNotContain(vbLf & "Name =", sections(3))
        Assert.Contains("LatLon = 12.5 N 45.25 W" & vbCrLf, sections(3))

        ' The comment line and the empty line are counted, not rejected.
        Assert.Equal(2, Field("CommentWhitespaceCnt"))
        Dim bad As New List(Of String)
        For Each b As clsBadRecord In Field("BadRecords")
            bad.Add(b.LineNumber & " " & b.Text)
        Next
        Assert.Equal(New String() {"5 bad,line", "6 91,10,TooFar"}, bad)
    End Sub

    ''' <summary>
    ''' An empty expected LatLon means rejection: a lone latitude, a blank middle field, values past
    ''' 90 or 180, minutes or seconds of 60, a letter not ending its own axis's field, or a letter
    ''' after a minus sign. Lowercase letters pass unchanged.
    ''' </summary>
    <Theory>
    <InlineData("45", "")>
    <InlineData("45,,-120", "45 N 120 W")>
    <InlineData("45,   ,-120", "")>
    <InlineData("x,0", "")>
    <InlineData("90,180", "90 N 180 E")>
    <InlineData("91,0", "")>
    <InlineData("0,-181", "")>
    <InlineData("45 60,0", "")>
    <InlineData("45 30 60,0", "")>
    <InlineData("45 N 30,0", "")>
    <InlineData("45 30 15 E,0", "")>
    <InlineData("0,45 N", "")>
    <InlineData("-45 S,0", "")>
    <InlineData("-45 30 15 S,0", "")>
    <InlineData("45 30 15 s,0 1 2 w", "45 30 15 s 0 1 2 w")>
    Public Sub LineRules(ByVal line As String, ByVal LatLon As String)
        ' Marks is a one-based VB Collection, so marks(1) is this form's first mark.
        Dim marks As Collection = Field("Marks")
        Assert.Equal(LatLon <> "", Run("RecordToMark", line))
        If LatLon <> "" Then Assert.Equal(LatLon, marks(1).LatLon)
    End Sub

    <Fact>
    Public Sub OutputNameRules()
        ' Only the last extension is swapped: data.v2.csv keeps .v2, and a bare .csv gets .onf
        ' appended.
        Assert.Equal(dir & "\data.onf", Run("MakeOutFileName", Path.Combine(dir, "data.csv")))
        Assert.Equal(dir & "\data.v2.onf", Run("MakeOutFileName", Path.Combine(dir, "data.v2.csv")))
        Assert.Equal(dir & "\.csv.onf", Run("MakeOutFileName", Path.Combine(dir, ".csv")))
    End Sub

    <Fact>
    Public Sub WriteFailureIsLogged()
        Run("RecordToMark", "1,2")
        ' The missing subfolder makes opening the output fail, so WriteFile reports zero marks
        ' written and logs the error in the output window.
        Assert.Equal(0, Run("WriteFile", Path.Combine(dir, "missing", "x.onf")))
        Assert.Contains("Error opening output file", f.Controls("txtOutputWindow").Text)
    End Sub

    <Fact>
    Public Sub InstructionsShowTheLineFormat()
        ClickHelp("InstructionsToolStripMenuItem")
        Dim help As Form = Application.OpenForms("frmHelp")
        Assert.Equal("Instructions", help.Text)
        Assert.Contains("latitude, longitude[, name]", help.Controls("txtHelp").Text)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        ClickHelp("AboutToolStripMenuItem")
        Dim about As Form = Application.OpenForms("frmAbout")
        Assert.Equal("About MakeOnf", about.Text)
        Assert.Contains("MakeOnf" & vbCrLf & "Version 1.0.0.0", about.Controls("lblInfo").Text)
    End Sub
End Class
