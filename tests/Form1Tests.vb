''' <summary>
''' Tests for Form1. xUnit builds a fresh instance for every test, so each one gets its own shown
''' window and its own empty temporary folder, and Dispose removes both. Tests set the window's
''' named controls, write input bytes, click a button and then read the statistics CSV back as
''' lines. The dialog tests call Answer before clicking, because the click does not return until the
''' modal dialog closes.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Window As New Form1
    ''' <summary>
    ''' A random folder name keeps each test's input, tmp and csv files apart from every other
    ''' test's files.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Sub New()
        Directory.CreateDirectory(Folder)
        ' Showing the window places it in Application.OpenForms, which Answer relies on to tell it
        ' apart from a dialog.
        Window.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    Private Function Find(Name As String) As Control
        ' The lookup searches only the form's direct children and returns Nothing when no control
        ' has the name.
        Return Window.Controls(Name)
    End Function

    ' Writes the input, points the window's boxes at it and clicks Run; returns the statistics.
    Private Function Run(Input As Byte(), Optional MakeFile As Boolean = False, Optional Advanced As Boolean = False) As String()
        File.WriteAllBytes(Path.Combine(Folder, "input.bin"), Input)
        Find("TBOpenFile").Text = Path.Combine(Folder, "input.bin")
        Find("TBTmpFile").Text = Path.Combine(Folder, "input.tmpbin")
        Find("TBStatisticsFile").Text = Path.Combine(Folder, "input.csv")
        ' A checked CBOnlyMemory means no tmp file is written, so the box is set to the inverse of
        ' MakeFile.
        CType(Find("CBOnlyMemory"), CheckBox).Checked = Not MakeFile
        CType(Find("CBAdvanced"), CheckBox).Checked = Advanced
        ' PerformClick runs the handler synchronously, so the CSV is already complete when the
        ' next line reads it.
        CType(Find("BRunStatistics"), Button).PerformClick()
        ' StringSplitOptions.None keeps empty entries, so each array index matches a line number
        ' in the file.
        Return File.ReadAllText(Path.Combine(Folder, "input.csv")).Split({vbCrLf}, StringSplitOptions.None)
    End Function

    ' Answers the next file dialog from its own modal loop: types the name and clicks Open or Save.
    Private Sub Answer(FileName As String)
        ' This WinForms timer ticks on the UI thread, and the dialog's modal loop keeps pumping
        ' messages, so the ticks arrive while PerformClick is still blocked.
        Dim Clock As New Timer With {.Interval = 100}
        AddHandler Clock.Tick, Sub()
                                   Dim Dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o IsNot Window)
                                   If Dialog Is Nothing Then Return
                                   ' The timer is disposed on the first tick that finds a dialog,
                                   ' so the name is typed only once.
                                   Clock.Dispose()
                                   ' The editable file-name box is taken to be the first ComboBox
                                   ' whose style is DropDown.
                                   Dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                                   Dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                               End Sub
        Clock.Start()
    End Sub

    <Fact>
    Sub OpensWithItsResources()
        Assert.Equal("Rand-O-meteR", Window.Text)
        Assert.StartsWith("Program reads any file as a stream of bits", Find("LInfo01").Text)
        Assert.NotNull(Window.Icon)
    End Sub

    <Fact>
    Sub RunCountsRunsByLength()
        ' 00001111 00110011 01010101: runs of 4, 4, 2, 2, 2, 2 and eight of 1, 24 bits in all.
        Dim Lines = Run({&HF, &H33, &H55})

        ' The last field is half the bit count: 24 bits give 12.
        Assert.Equal("Group: ; Total: ; Stat: ; Percent ; Total: ; 12", Lines(0))
        ' Stat halves with each length: 12/2 = 6, 12/4 = 3, 12/8 truncates to 1 and 12/16 to 0. A
        ' Percent of 75 matches 6 of 8 and 3 of 4.
        Assert.Equal({" 1;  8; 6; 75", " 2;  4; 3; 75", " 3;  0; 1; 0", " 4;  2; 0; 0"}, Lines.Skip(1).Take(4))
        ' (75 + 75 + 0 + 0) / 20, with length 1 counted once.
        Assert.Equal("Total percentage similarity to random file: ; 8", Lines(5))
        Assert.Equal("Result of 100 indicate that file is perfectly random", Lines(6))
        Assert.True(Find("LDone").Visible)
        Assert.Equal("Your file is in " & Lines(5).Split(";"c)(1) & "% random. ", Find("LDone").Text)
        Assert.False(File.Exists(Path.Combine(Folder, "input.tmpbin")))
    End Sub

    <Theory>
    <InlineData(1100)>
    <InlineData(36000)>
    Sub RunLongerThan1024BitsScores91(Zeros As Integer)
        ' The zero bytes span several reads and batches before the closing ones end the run; 36000
        ' of them make a run longer than the 280002 slots the counts start with.
        Dim Input(Zeros) As Byte
        ' The array holds Zeros+1 bytes, and the last byte is 0xFF so that the zero run closes.
        Input(Zeros) = &HFF
        Dim Lines = Run(Input)

        ' Str adds its own leading space. With 1100 zeros there are 8808 bits, which gives a total
        ' of 4404.
        Assert.Equal("Group: ; Total: ; Stat: ; Percent ; Total: ;" & Str(4 * Zeros + 4), Lines(0))
        ' The single zero run of length 8*Zeros sits on row 8*Zeros, so the table reaches at least
        ' that length.
        Assert.Equal(Str(8 * Zeros) & ";  1; 0; 0", Lines(8 * Zeros))
        Assert.Equal("Total percentage similarity to random file: ; 91", Lines(8 * Zeros + 1))
    End Sub

    <Fact>
    Sub RunWithFileWritesEveryBitToTmpFile()
        ' 8192 bits make two batches.
        Dim Input = Enumerable.Range(0, 1024).Select(Function(n) CByte(n Mod 256)).ToArray()
        Run(Input, MakeFile:=True)

        ' The tmp file holds each byte as IntToBin's eight characters, joined with no separator.
        Assert.Equal(String.Concat(Input.Select(Function(b) Window.IntToBin(b))),
                     File.ReadAllText(Path.Combine(Folder, "input.tmpbin")))
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Sub AdvancedStatisticsCountEach256BitBlock(MakeFile As Boolean)
        ' 64 bytes of 01010101 make two blocks of 256 runs of length 1.
        Dim Lines = Run(Enumerable.Repeat(CByte(&H55), 64).ToArray(), MakeFile, Advanced:=True)

        ' The comparison runs to the end of the file, so no lines follow the two block counts.
        Assert.Equal({"Groups of: ", "1; 2; 3; 4; 5; 6; 7; 8; 9; 10; 11; 12; 13; 14; 15; 16; 17; 18; 19; 20; 21; 22; 23; 24; 25;", " ", " 256; ", " 256;"},
                     Lines.Skip(4))
        Assert.Equal(MakeFile, File.Exists(Path.Combine(Folder, "input.tmpbin")))
    End Sub

    <Theory>
    <InlineData("data.txt", True, "data.csv")>
    <InlineData("data.7z", True, "data.csv")>
    <InlineData("data.txt", False, "kept.csv")>
    Sub OpenFileFillsNames(Name As String, SameName As Boolean, Statistics As String)
        ' An empty file is created so that the Open dialog accepts the name.
        File.WriteAllText(Path.Combine(Folder, Name), "")
        Find("TBStatisticsFile").Text = Path.Combine(Folder, "kept.csv")
        CType(Find("CBAutoName"), CheckBox).Checked = SameName
        ' The name has to be queued before the click, because the click blocks until the dialog
        ' closes.
        Answer(Path.Combine(Folder, Name))
        CType(Find("BOpenFile"), Button).PerformClick()

        Assert.Equal(Path.Combine(Folder, Name), Find("TBOpenFile").Text)
        Assert.Equal(Path.Combine(Folder, Statistics), Find("TBStatisticsFile").Text)
        If Name = "data.txt" Then Assert.Equal(Path.Combine(Folder, "data.tmpbin"), Find("TBTmpFile").Text)
    End Sub

    <Fact>
    Sub StatsFileFillsName()
        Answer(Path.Combine(Folder, "out.csv"))
        CType(Find("BStatisticsFile"), Button).PerformClick()

        Assert.Equal(Path.Combine(Folder, "out.csv"), Find("TBStatisticsFile").Text)
    End Sub

    <Fact>
    Sub ClickingResultHidesIt()
        Find("LDone").Visible = True
        ' OnClick is protected and a Label has no PerformClick, so reflection is used to raise
        ' Click.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find("LDone"), {EventArgs.Empty})
        Assert.False(Find("LDone").Visible)
    End Sub

    <Fact>
    Sub IntToBinGivesEightBitsMostSignificantFirst()
        Assert.Equal("00000101", Window.IntToBin(5))
        ' 300 becomes 00101100, which is 44, the value 300 - 256, so only the low eight bits are
        ' kept.
        Assert.Equal("00101100", Window.IntToBin(300))
    End Sub
End Class
