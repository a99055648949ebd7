''' <summary>
''' Converts a chosen text file of coordinates into a mark file with a ".onf" extension in the same
''' folder, and logs progress in the form's output box. The open handler resets the shared
''' collections and counter, then feeds each line to MakeMark. MakeMark skips blank and '#' lines
''' and passes the rest to RecordToMark, which validates both coordinates, turns signs into
''' hemisphere letters and stores a mark. Rejected lines are kept with their line numbers. WriteFile
''' then writes a header and one block per mark in input order, and the rejected lines are listed
''' afterwards.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Field separator for each record; RecordToMark splits on it and drops empty entries.
    ''' </summary>
    Private Delimeter() As Char = ","
    ''' <summary>
    ''' Holds the untrimmed text and line number of each rejected line, listed after the run.
    ''' </summary>
    Dim BadRecords As Collection 'of clsBadRecord
    ''' <summary>
    ''' Accepted marks in input order; WriteFile emits them in that same order.
    ''' </summary>
    Dim Marks As Collection ' of clsMark

    ''' <summary>
    ''' Lines skipped because they were empty after trimming or began with '#'.
    ''' </summary>
    Dim CommentWhitespaceCnt As Integer

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created once here; the open handler only clears them before each run.
        Marks = New Collection
        BadRecords = New Collection

        ' Set the caption to the application title.
        Me.Text = My.Application.Info.Title

        ' dialog box settings
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "csv files (*.csv)|*.csv|txt files (*.txt)|*.txt|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.CheckPathExists = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.Title = "Input Data File"
    End Sub

    Private Sub tsmiOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpen.Click
        'get the input csv file
        Dim FileStream As System.IO.StreamReader
        Dim InputFilename As String = ""
        Dim linecnt As Integer
        Dim OutputFilename As String = ""
        Dim SuccessfulWrites As Integer
        Dim oneline As String = ""
        Const Indent As String = "    "
        linecnt = 0

        'clear any previous run output
        BadRecords.Clear()
        Marks.Clear()
        ' Every per-run tally restarts at zero so a second run reports only its own file.
        CommentWhitespaceCnt = 0
        txtOutputWindow.Clear()
        SuccessfulWrites = 0
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            InputFilename = OpenFileDialog1.FileName

            logit("Opening input file: " & InputFilename)

            Try
                'open file and read
                FileStream = My.Computer.FileSystem.OpenTextFileReader(InputFilename)

            Catch ex As Exception
                logit("Error opening input file. File not read.")
                logit(ex.Message)
                ' Nothing is read or written when the input cannot be opened.
                Exit Sub
            End Try

            Try
                ' linecnt counts every physical line, comment and bad lines included, so reported
                ' line numbers match the file.
                While (FileStream.EndOfStream = False)
                    oneline = FileStream.ReadLine()
                    linecnt += 1
                    MakeMark(oneline, linecnt)
                End While
            Finally
                ' The reader is closed even if handling a line throws.
                FileStream.Close()
            End Try

            logit(Indent & linecnt.ToString & vbTab & "Lines read from file." & vbCrLf)

            'write a new file
            OutputFilename = MakeOutFileName(InputFilename)
            ' Runs even when no marks were accepted, producing a file with only the header.
            SuccessfulWrites = WriteFile(OutputFilename)

            logit(Indent & SuccessfulWrites.ToString & vbTab & "Marks written to " & OutputFilename)
            logit(Indent & CommentWhitespaceCnt.ToString & vbTab & "Comment or blank lines.")

            logit(Indent & BadRecords.Count.ToString & vbTab & "Bad lines in file as follows:" & vbCrLf)
            logit("Line#" & vbTab & "Bad Line")
            logit("-----" & vbTab & "--------")

            For Each bb As clsBadRecord In BadRecords
                logit(Indent & bb.LineNumber & vbTab & bb.Text)
            Next

            logit(vbCrLf & "Done.")
        End If

    End Sub
    ''' <summary>
    ''' Tabs, CR, LF and spaces are stripped from both ends before testing; a '#' counts only as the
    ''' first character left, and a bad line is stored with its original unstripped text.
    ''' </summary>
    Private Sub MakeMark(ByVal line As String, ByVal LineNumber As Integer)
        Dim oneline As String
        Dim sTrimChars(3) As Char
        sTrimChars(0) = vbTab(0)
        sTrimChars(1) = vbCr
        sTrimChars(2) = vbLf
        sTrimChars(3) = " "
        oneline = line.Trim(sTrimChars)

        If oneline = "" Or oneline.IndexOf("#", 0) = 0 Then
            CommentWhitespaceCnt += 1
        Else
            If RecordToMark(oneline) = False Then BadRecords.Add(New clsBadRecord(line, LineNumber))
        End If

    End Sub
    Private Function RecordToMark(ByVal s As String) As Boolean
        Dim f() As String
        Dim m As New clsMark

        ' Empty fields vanish, so "45,,-122" still yields the two fields "45" and "-122".
        f = s.Split(Delimeter, StringSplitOptions.RemoveEmptyEntries)

        ' Fewer than two fields cannot hold both coordinates.
        If f.GetUpperBound(0) < 1 Then Return False

        If Not IsValidLatLon(f(0), True) Then Return False
        If Not IsValidLatLon(f(1), False) Then Return False

        ' Must follow validation, because SignToHemisphere assumes at least one numeric degrees
        ' token.
        f(0) = SignToHemisphere(f(0), True)
        f(1) = SignToHemisphere(f(1), False)


        ' Example: "-33.9, 151.2, Camp" gives LatLon "33.9 S 151.2 E" and Name " Camp", leading
        ' space kept, since only the coordinates are trimmed.
        m.LatLon = f(0).Trim & " " & f(1).Trim
        ' A third field becomes the name; any later fields are ignored.
        If f.GetUpperBound(0) >= 2 Then m.Name = f(2)

        Marks.Add(m)

        Return True
    End Function
    ''' <summary>
    ''' Overwrites the file as ASCII and returns how many blocks were written; an exception inside
    ''' the try is logged, and the count reached so far is returned.
    ''' </summary>
    Private Function WriteFile(ByVal OutputFilename As String) As Integer
        Dim FileStream As System.IO.StreamWriter
        Dim successfulwrites As Integer = 0

        Try
            'open the file and write out each mark in the file
            FileStream = My.Computer.FileSystem.OpenTextFileWriter(OutputFilename, False, System.Text.Encoding.ASCII)


            WriteFileHeader(FileStream)

            For Each m As clsMark In Marks
                Dim sb As String
                ' Each block starts with a new GUID tag, so two runs on the same input give
                ' different identifiers.
                sb = "[++" & System.Guid.NewGuid.ToString("D") & "++]" & vbCrLf
                ' The Name line is left out for marks without a name field.
                If m.Name.Length > 0 Then sb &= "Name = " & m.Name & vbCrLf
                sb &= "Type = Mark" & vbCrLf
                sb &= "Hidden = FALSE" & vbCrLf
                sb &= "Locked = TRUE" & vbCrLf
                sb &= "Desc =" & vbCrLf
                sb &= "Color = 0x000000" & vbCrLf
                sb &= "LatLon = " & m.LatLon & vbCrLf
                sb &= "BmpIdx = 1" & vbCrLf
                sb &= "ShowName = TRUE" & vbCrLf
                sb &= "ShowDescription = FALSE" & vbCrLf
                sb &= "MarkRenamed = TRUE" & vbCrLf
                sb &= "ExistsOutsideCollection = TRUE"

                FileStream.WriteLine(sb)
                successfulwrites += 1
            Next
            FileStream.Close()

        Catch ex As Exception
            logit("Error opening output file: " & OutputFilename)
            logit(ex.Message)
        End Try

        Return successfulwrites
    End Function
    ''' <summary>
    ''' Header values come from the assembly information settings.
    ''' </summary>
    Private Sub WriteFileHeader(ByVal fw As System.IO.StreamWriter)
        fw.WriteLine("[{{FileHeader}}]")
        fw.WriteLine("Version = " & My.Application.Info.Version.ToString)
        fw.WriteLine("Author = " & My.Application.Info.Title & ", " & My.Application.Info.CompanyName)
        fw.WriteLine("Desc = " & My.Application.Info.Description)
        fw.WriteLine()
    End Sub
    ''' <summary>
    ''' Only the text after the last dot of the file name is replaced: "C:\data\points.v2.csv"
    ''' becomes "C:\data\points.v2.onf", while ".csv", whose only dot is first, becomes ".csv.onf".
    ''' </summary>
    Private Function MakeOutFileName(ByVal f As String) As String
        Dim fi As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(f)
        Dim n As Integer
        Dim s As String
        n = fi.Name.LastIndexOf(".")
        If n > 0 Then
            s = fi.Name.Remove(n)
        Else
            s = fi.Name
        End If
        Return fi.DirectoryName & "\" & s & ".onf"
    End Function
    ''' <summary>
    ''' Refreshes immediately so messages appear while a long file is processed, and moves the caret
    ''' after the newest text.
    ''' </summary>
    Private Sub logit(ByVal s As String, Optional ByVal crlf As Boolean = True)
        txtOutputWindow.Text = txtOutputWindow.Text & s
        If crlf Then txtOutputWindow.Text &= vbCrLf
        txtOutputWindow.Refresh()
        txtOutputWindow.SelectionStart = txtOutputWindow.Text.Length
    End Sub
    ''' <summary>
    ''' Accepts space-separated degrees, up to two minutes/seconds tokens, and an optional final
    ''' hemisphere letter. For latitude, "45 30 15 N" and "-45.5" pass, "-45 30 N" fails because
    ''' sign and letter both give direction, and "95" fails the 90 limit.
    ''' </summary>
    Private Function IsValidLatLon(ByVal s As String, ByVal IsLat As Boolean) As Boolean
        Dim f() As String
        f = s.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
        ' A field of only spaces has no degrees and is a bad line.
        If f.Length = 0 Then Return False

        For i As Integer = 0 To f.GetUpperBound(0)
            Select Case i
                Case 0
                    If Not IsNumeric(f(i)) Then Return False
                    ' Abs makes the 180 or 90 limit apply to negative degrees too.
                    If Not IsLat And Math.Abs(Val(f(i))) > 180 Then Return False
                    If IsLat And Math.Abs(Val(f(i))) > 90 Then Return False
                Case 1, 2
                    If IsNumeric(f(i)) Then
                        ' Minutes and seconds must be from 0 up to but not including 60; fractions
                        ' such as 30.5 pass.
                        If Val(f(i)) < 0 Or Val(f(i)) >= 60 Then Return False
                    Else
                        ' A letter counts as the hemisphere only as the last token, so "45 N 30"
                        ' fails.
                        If f.GetUpperBound(0) > i Then Return False
                        If Not IsValidHemisphere(f(i), IsLat) Then Return False
                        If Val(f(0)) < 0 Then Return False
                    End If
                Case 3
                    If Not IsValidHemisphere(f(i), IsLat) Then Return False
                    If Val(f(0)) < 0 Then Return False
                Case Else
                    ' Nothing may follow the hemisphere letter.
                    Return False
            End Select
        Next

        Return True
    End Function
    ''' <summary>
    ''' Replaces a leading minus with a letter only when the value ends in a number: longitude "-122
    ''' 30" becomes "122 30 W", latitude "45 30" becomes "45 30 N". Values already ending in a
    ''' letter are returned unchanged.
    ''' </summary>
    Private Function SignToHemisphere(ByVal s As String, ByVal IsLat As Boolean) As String
        Dim f() As String
        f = s.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)

        If IsLat Then
            If IsNumeric(f(f.GetUpperBound(0))) Then
                If CDbl(f(0)) >= 0 Then
                    Return s & " N"
                Else
                    Return s.Remove(s.IndexOf("-"), 1) & " S"
                End If
            End If
        Else
            If IsNumeric(f(f.GetUpperBound(0))) Then
                If CDbl(f(0)) >= 0 Then
                    Return s & " E"
                Else
                    Return s.Remove(s.IndexOf("-"), 1) & " W"
                End If
            End If

        End If
        Return s
    End Function
    Private Function IsValidHemisphere(ByVal h As String, ByVal Islat As Boolean) As Boolean
        ' The check ignores case; the letter keeps its original case in the output.
        If Islat And (h.ToUpper = "N" Or h.ToUpper = "S") Then Return True
        If Not Islat And (h.ToUpper = "W" Or h.ToUpper = "E") Then Return True
        Return False
    End Function

#Region "Main Menu"
    'help menu
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.Show()
    End Sub

    Private Sub InstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstructionsToolStripMenuItem.Click
        ' Opens the help form without blocking this one.
        frmHelp.Show()
    End Sub
#End Region

    Private Sub txtOutputWindow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutputWindow.TextChanged

    End Sub
End Class
