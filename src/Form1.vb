''' <summary>
''' Measures how random a file looks by turning each character into eight bits and counting runs of
''' equal adjacent bits by length. The open button fills in the input, tmp and csv paths. The run
''' button reads the input in chunks and tallies runs into one array indexed by length. It then
''' compares each count with an expected count that halves per extra bit, and writes the table and
''' an averaged score to the csv. With the advanced box checked, the bit string also goes to the tmp
''' file and is read back in 256-bit blocks, each block becoming one csv line.
''' </summary>
Public Class Form1

    Private Sub BOpenFile_Click(sender As Object, e As EventArgs) Handles BOpenFile.Click
        OpenFileDialog1.ShowDialog()
        TBOpenFile.Text = OpenFileDialog1.FileName

        'Make tmp file 
        TBTmpFile.Text = Strings.Left(TBOpenFile.Text, Len(TBOpenFile.Text) - 4) & ".tmpbin"

        '7z files
        If CBAutoName.Checked Then
            ' A name ending in 7z loses three characters and any other name loses a four-character
            ' extension, so both data.7z and data.txt give data.csv.
            If Strings.Right(TBOpenFile.Text, 2) = "7z" Then
                TBStatisticsFile.Text = Strings.Left(TBOpenFile.Text, Len(TBOpenFile.Text) - 3) & ".csv"
            Else
                TBStatisticsFile.Text = Strings.Left(TBOpenFile.Text, Len(TBOpenFile.Text) - 4) & ".csv"
            End If
        End If

    End Sub
    Private Sub BStatisticsFile_Click(sender As Object, e As EventArgs) Handles BStatisticsFile.Click
        SaveFileDialog1.DefaultExt = ".csv"
        SaveFileDialog1.ShowDialog()
        TBStatisticsFile.Text = SaveFileDialog1.FileName
    End Sub
    Private Sub BRunStatistics_Click(sender As Object, e As EventArgs) Handles BRunStatistics.Click

        Dim MyArray(8388607) As Char
        Dim RunLength As Integer

        Dim fso As Object
        Dim MyFile As Object
        Dim MyOutFile As Object
        Dim MyString As String
        Dim OutString As String
        Dim MyNumber As Integer
        Dim ii As Long
        Dim jj As Long
        Dim StatBase As Long
        ' Index 0 holds the longest run seen, and indices from 1 count runs by their length. The
        ' slots on either side of StatBase, past the run counts, hold the expected counts and the
        ' percentages.
        Dim ResultSequences(280002) As Long

        ' The result label stays hidden until this run reaches its end.
        LDone.Visible = False

        ' Late-bound FileSystemObject: mode 1 opens the input for reading, and the 1 passed to
        ' CreateTextFile lets it overwrite an existing file.
        fso = CreateObject("Scripting.FileSystemObject")
        MyFile = fso.OpenTextFile(TBOpenFile.Text, 1)

        ' Both branches count runs the same way. Only this one also writes the bits to the tmp
        ' file, which the advanced statistics read.
        If CBOnlyMemory.CheckState = CheckState.Unchecked Or CBAdvanced.Checked Then
            MyOutFile = fso.CreateTextFile(TBTmpFile.Text, 1)

            OutString = ""
            ' RunLength starts at 1 because the first bit is already a run of one, and each later
            ' match extends it.
            RunLength = 1
            Do Until MyFile.AtEndOfStream
                MyString = MyFile.Read(1024)

                For ii = 1 To Len(MyString)
                    MyNumber = Asc(Mid(MyString, ii, 1))

                    ' IntToBin gives eight bits, most significant first, so a character with code
                    ' 65 adds 01000001.
                    OutString = OutString & IntToBin(MyNumber)
                    ' Bits are counted in batches of at least 4096. Once the last chunk has been
                    ' read, AtEndOfStream is already true, so each remaining character flushes
                    ' straight away.
                    If Len(OutString) >= 4096 Or MyFile.AtEndOfStream Then
                        ' A run can grow by at most the batch length here, so this bound keeps
                        ' ResultSequences(RunLength) in range. Growing to twice the needed size
                        ' limits how often the array is copied.
                        If RunLength + Len(OutString) > UBound(ResultSequences) Then ReDim Preserve ResultSequences(2 * (RunLength + Len(OutString)))

                        ' A change of bit closes the current run: its length becomes the new
                        ' maximum if longer, and its count goes up by one.
                        For jj = 1 To Len(OutString) - 1
                            If Mid(OutString, jj, 1) = Mid(OutString, jj + 1, 1) Then
                                RunLength = RunLength + 1
                            Else
                                If ResultSequences(0) < RunLength Then
                                    ResultSequences(0) = RunLength
                                End If
                                ResultSequences(RunLength) = ResultSequences(RunLength) + 1
                                RunLength = 1
                            End If
                        Next

                        ' The last run may continue into the next batch, so it is held back
                        ' uncounted: its length carries over with its last bit. The tmp file still
                        ' gets every bit exactly once.
                        MyOutFile.Write(Strings.Left(OutString, Len(OutString) - 1))
                        OutString = Strings.Right(OutString, 1)
                    End If
                Next ii

            Loop
            ' Writes the single carried bit, which no batch wrote.
            MyOutFile.Write(OutString)
            MyOutFile.Close()
            MyFile.close()

            ' Counts the run still open at the end of input. An empty file leaves RunLength at 1,
            ' so it reports one run of length 1.
            If ResultSequences(0) < RunLength Then
                ResultSequences(0) = RunLength
            End If
            ResultSequences(RunLength) = ResultSequences(RunLength) + 1
        Else
            ' Same batch counting as above, keeping the carried bit but writing nothing.
            OutString = ""
            RunLength = 1
            Do Until MyFile.AtEndOfStream
                MyString = MyFile.Read(1024)

                For ii = 1 To Len(MyString)
                    MyNumber = Asc(Mid(MyString, ii, 1))

                    OutString = OutString & IntToBin(MyNumber)
                    If Len(OutString) >= 4096 Or MyFile.AtEndOfStream Then
                        If RunLength + Len(OutString) > UBound(ResultSequences) Then ReDim Preserve ResultSequences(2 * (RunLength + Len(OutString)))

                        For jj = 1 To Len(OutString) - 1
                            If Mid(OutString, jj, 1) = Mid(OutString, jj + 1, 1) Then
                                RunLength = RunLength + 1
                            Else
                                If ResultSequences(0) < RunLength Then
                                    ResultSequences(0) = RunLength
                                End If
                                ResultSequences(RunLength) = ResultSequences(RunLength) + 1
                                RunLength = 1
                            End If
                        Next

                        OutString = Strings.Right(OutString, 1)
                    End If
                Next ii

            Loop
            MyFile.close()

            If ResultSequences(0) < RunLength Then
                ResultSequences(0) = RunLength
            End If
            ResultSequences(RunLength) = ResultSequences(RunLength) + 1
        End If

        '----Make statistics
        StatBase = 2 * ResultSequences(0) + 1
        ' StatBase = 2*max+1 keeps counts in 1..max, expected counts in StatBase-max..StatBase-1,
        ' and percentages in StatBase+1..StatBase+max. With a max of 5: counts 1-5, expected 6-10,
        ' total 11, percentages 12-16.
        ReDim Preserve ResultSequences(StatBase + ResultSequences(0) + 1)
        MyOutFile = fso.CreateTextFile(TBStatisticsFile.Text, 1)
        MyOutFile.Write("Group: ; Total: ; Stat: ; Percent ; Total: ;")

        ' Count times length, summed, gives the total number of bits because runs cover each bit
        ' once. Half of that becomes the base for the expected counts.
        For jj = 1 To ResultSequences(0)
            ResultSequences(StatBase) = ResultSequences(StatBase) + ResultSequences(jj) * jj
        Next jj
        ResultSequences(StatBase) = ResultSequences(StatBase) \ 2
        MyOutFile.WriteLine(Str(ResultSequences(StatBase)))

        For jj = 1 To ResultSequences(0)
            ' Each expected count is half the previous one. For 1,000,000 bits the base is 500000,
            ' so length 1 expects 250000 and length 2 expects 125000.
            ResultSequences(StatBase - jj) = ResultSequences(StatBase - jj + 1) \ 2
            MyOutFile.Write(Str(jj) & "; " & Str(ResultSequences(jj)) & ";" & Str(ResultSequences(StatBase - jj)) & ";")
            If ResultSequences(jj) = 0 Then
                ResultSequences(StatBase + jj) = 0
            Else
                ' Expected over observed times 100 is rounded into a Long: 250000 expected against
                ' 200000 seen gives 125.
                ResultSequences(StatBase + jj) = ResultSequences(StatBase - jj) / ResultSequences(jj) * 100
            End If
            MyOutFile.WriteLine(Str(ResultSequences(StatBase + jj)))

            ' Only lengths 1 to 20 feed the overall score. It gathers in the slot of length 1, which
            ' already holds that length's percentage.
            If jj > 1 And jj < 21 Then
                ResultSequences(StatBase + 1) = ResultSequences(StatBase + 1) + ResultSequences(StatBase + jj)
            End If
        Next jj

        ' A longest run above 1024 replaces the score with the fixed value 91. Otherwise the
        ' percentages are divided by 20, even when fewer lengths occurred.
        If ResultSequences(0) > 1024 Then
            ResultSequences(StatBase + 1) = 91
        Else
            ResultSequences(StatBase + 1) = ResultSequences(StatBase + 1) / 20
        End If


        MyOutFile.WriteLine("Total percentage similarity to random file: ;" & Str(ResultSequences(StatBase + 1)))
        MyOutFile.WriteLine("Result of 100 indicate that file is perfectly random")

        LDone.Text = "Your file is in " & Str(ResultSequences(StatBase + 1)) & "% random. "

        If CBAdvanced.Checked Then
            ' Reads the tmp file that the run above wrote.
            MyFile = fso.OpenTextFile(TBTmpFile.Text, 1)

            MyOutFile.WriteLine("Groups of: ")
            MyOutFile.WriteLine("1; 2; 3; 4; 5; 6; 7; 8; 9; 10; 11; 12; 13; 14; 15; 16; 17; 18; 19; 20; 21; 22; 23; 24; 25;")

            Do Until MyFile.AtEndOfStream
                ' Each block starts from a cleared array, so counts, maximum and run state never
                ' carry over, and runs crossing a block edge are split.
                ReDim ResultSequences(140001)

                MyString = MyFile.read(256)
                For ii = 1 To Len(MyString)
                    ' Copies the block into MyArray from index 1 so that bits can be compared by
                    ' position.
                    MyArray(ii) = Mid(MyString, ii, 1)
                Next

                ResultSequences(0) = 0
                RunLength = 1

                For jj = 1 To Len(MyString) - 1
                    If MyArray(jj) = MyArray(jj + 1) Then
                        RunLength = RunLength + 1
                    Else
                        If ResultSequences(0) < RunLength Then
                            ResultSequences(0) = RunLength
                        End If
                        ResultSequences(RunLength) = ResultSequences(RunLength) + 1
                        RunLength = 1
                    End If
                Next

                If ResultSequences(0) < RunLength Then
                    ResultSequences(0) = RunLength
                End If
                ResultSequences(RunLength) = ResultSequences(RunLength) + 1

                MyOutFile.WriteLine(" ")

                ' Writes counts for lengths 1 up to this block's longest run, so row widths vary
                ' from block to block.
                For jj = 1 To ResultSequences(0)
                    MyOutFile.Write(Str(ResultSequences(jj)) & ";")
                Next
            Loop

            MyFile.close()
            ' The tmp file was made only for this pass, so it is removed when the memory-only
            ' option is set.
            If CBOnlyMemory.Checked Then Kill(TBTmpFile.Text)
        End If

        ' The csv stays open through both passes so that the advanced rows follow the main table.
        MyOutFile.Close()

        LDone.Visible = True
    End Sub
    ''' <summary>
    ''' Default paths let a run start without using the dialogs.
    ''' </summary>
    Sub New()
        InitializeComponent()
        TBOpenFile.Text = "D:\ExsiccateFiles\6k_Char7MB.txt"
        TBTmpFile.Text = "D:\ExsiccateFiles\6k_Char7MB.tmpbin"
        TBStatisticsFile.Text = "D:\ExsiccateFiles\6k_Char7MB.csv"
    End Sub
    ''' <summary>
    ''' Takes the remainder by 2 eight times, each time prepending it, so 6 gives 00000110 and any
    ''' bits above the eighth are dropped.
    ''' </summary>
    Function IntToBin(ByVal Incoming As Integer) As String
        Dim Result As String = ""
        For n As Integer = 1 To 8
            If Incoming Mod 2 <> 0 Then
                Result = "1" & Result
                Incoming = Incoming \ 2
            Else
                Result = "0" & Result
                Incoming = Incoming \ 2
            End If
        Next n
        Return Result
    End Function
    Private Sub LDone_Click(sender As Object, e As EventArgs) Handles LDone.Click
        ' Clicking the result label hides it until the next run.
        LDone.Visible = False
    End Sub
End Class
