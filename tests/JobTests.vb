''' <summary>
''' One test a job of ../shared/JOBS.md, through Form1 as the program runs it.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Three states of the file are checked. With raw:=True the empty body is written as is, so the
    ''' file starts with zero bytes, and Form1's load must seed it with exactly Head &amp; Tail.
    ''' Pressing Button2 then puts the whole of Codes.UsaCode between those two lines, and Label4
    ''' reports the NTSC loader.
    ''' </summary>
    <Fact>
    Public Sub StartSeedsAnEmptyFileAndAddAslCodeInsertsTheLoader()
        NewFolder("", raw:=True)
        Dim form As Form1 = Start()
        Assert.Equal(Head & Tail, FileHex())
        Assert.Equal("OK", form.Label2.Text)
        form.Button2.PerformClick()
        Assert.Equal("OK (NTSC)", form.Label4.Text)
        Assert.Equal(Head & Codes.UsaCode & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' The second combo line "0010000100000000" gives buttons &amp;H0010 in bytes 0-1, which the
    ''' test expects to show as the Z box. Its byte 3 is 01, index 1 from A, so the letter is B.
    ''' </summary>
    <Fact>
    Public Sub EditButtonsWritesOnlyThePickedCombo()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0, "0001000000000000", "0010000100000000")))
        Dim form As Form1 = Start()
        form.Button7.PerformClick()
        ' The dialog is looked up among the open forms. Form1 is expected to be disabled while it
        ' is open, and Form2's Closed handler enables it again.
        Dim dialog As Form2 = Application.OpenForms.OfType(Of Form2)().Single()
        Assert.False(form.Enabled)
        Dim box = Function(text As String) dialog.Controls.OfType(Of CheckBox)().Single(Function(c) c.Text = text)
        ' Setting index 1 raises SelectedIndexChanged, which reads four bytes at ComboOffset:
        ' offset2 + 8 + 8 * 2, the second line after the stage header.
        dialog.ComboBox1.SelectedIndex = 1
        Assert.True(box("Z").Checked)
        Assert.Equal("B", dialog.ComboBox2.Text)
        box("Z").Checked = False
        box("A").Checked = True
        box("B").Checked = True
        dialog.ComboBox2.SelectedIndex = 2
        ' Unchecking Z and checking A and B gives &H100 Or &H200 = &H300, written as bytes 03 00.
        ' Letter index 2 goes to byte 3, so the line becomes 0300000200000000. Byte 2, bytes 4-7
        ' and the first combo line stay as they were.
        dialog.Button1.PerformClick()
        Assert.Contains(Stage("BATT", 0, "0001000000000000", "0300000200000000"), FileHex())
        ' Switching away and back makes the handler reread the line from the file, so the checks
        ' below see what was written rather than what the boxes still held.
        dialog.ComboBox1.SelectedIndex = 0
        dialog.ComboBox1.SelectedIndex = 1
        Assert.Equal({"A", "B"}, dialog.Controls.OfType(Of CheckBox)().Where(Function(c) c.Checked).Select(Function(c) c.Text).OrderBy(Function(t) t))
        Assert.Equal("C", dialog.ComboBox2.Text)
        dialog.Close()
        Assert.True(form.Enabled)
    End Sub

    ''' <summary>
    ''' Stage("BATT", 3, one combo) builds the header from the name bytes 42415454, count 01,
    ''' randoms 03 and 0000. The text view is expected to print that as two space-separated words.
    ''' KART has no combos, so its count and randoms are both zero.
    ''' </summary>
    <Fact>
    Public Sub ShowAsTextListsTheLoaderAndItsStages()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 3, "0100000000000000"), Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.Button15.PerformClick()
        Dim window As Form3 = Application.OpenForms.OfType(Of Form3)().Single()
        Assert.False(form.Enabled)
        ' Splitting on CRLF gives one array entry per displayed line.
        Dim lines() As String = window.TextBox1.Text.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("Alternate Stage Loader v1.1 [CoderOne, CoderTwo]", lines(0))
        Assert.Equal("C23FA360 00000024", lines(1))
        Assert.Contains("Alternate Stage Loader Data", lines)
        Assert.Contains("42415454 01030000", lines)
        Assert.Contains("4B415254 00000000", lines)
        window.Close()
        Assert.True(form.Enabled)
    End Sub

    ''' <summary>
    ''' The file holds one existing line before the end line. Button2 is expected to choose the PAL
    ''' loader for it, say so in a single message box, and append Codes.EuroCode after that line.
    ''' </summary>
    <Fact>
    Public Sub AddAslCodeGivesAPalFileThePalLoader()
        NewFolder("225683EC00000000")
        Dim form As Form1 = Start()
        ' Answering presses OK on each dialog and returns its text, so this one-element list also
        ' proves that exactly one dialog opened.
        Assert.Equal({"Added the PAL version of the ASL code"}, Answering(AddressOf form.Button2.PerformClick))
        Assert.Equal("OK (PAL)", form.Label4.Text)
        Assert.Equal(Head & "225683EC00000000" & Codes.EuroCode & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' Deleting the file leaves the working folder empty, so Form1's load has nothing to open.
    ''' Adding code, adding stages and typing a stage code must then be disabled.
    ''' </summary>
    <Fact>
    Public Sub StartWithoutTheFileShowsNotFoundAndDisablesEditing()
        NewFolder("")
        IO.File.Delete("RSBE01.gct")
        Dim form As Form1 = Start()
        Assert.Equal("Not found", form.Label2.Text)
        Assert.False(form.Button2.Enabled)
        Assert.False(form.Button6.Enabled)
        Assert.False(form.TextBox1.Enabled)
    End Sub

    <Fact>
    Public Sub OpenAnotherFileAndRefresh()
        NewFolder(Codes.UsaCode)
        ' The path is made absolute because Answering only types the string into the open dialog's
        ' file name box.
        Dim other As String = IO.Path.GetFullPath("second.gct")
        WriteHex(other, Head & WithStages(Codes.UsaCode, Stage("KART", 0)) & Tail)
        Dim form As Form1 = Start()
        Answering(AddressOf form.MenuItem2.PerformClick, other)
        Assert.Equal("..second.gct", form.Label1.Text)
        Assert.Equal({"STGKART"}, Listed(form))
        ' The file is rewritten while Form1 has it open. Button1 must reread it, so the list gains
        ' BATT without reopening the file.
        WriteHex(other, Head & WithStages(Codes.UsaCode, Stage("KART", 0), Stage("BATT", 0)) & Tail)
        form.Button1.PerformClick()
        Assert.Equal({"STGKART", "STGBATTLEFIELD"}, Listed(form))
    End Sub

    ''' <summary>
    ''' data is the loader text from its "4600001000000000" line onward, the data blocks without the
    ''' code in front of them. Each case gets a fresh folder and a fresh Form1, because Start
    ''' disposes any forms still open.
    ''' </summary>
    <Fact>
    Public Sub FindAslNamesTheLoaderFound()
        Dim data As String = Codes.UsaCode.Substring(Codes.UsaCode.IndexOf("4600001000000000"))
        For Each found In {Tuple.Create(Codes.EuroCode, "OK (PAL)"), Tuple.Create(data, "OK (data)"), Tuple.Create("", "Not found")}
            NewFolder(found.Item1)
            Assert.Equal(found.Item2, Start().Label4.Text)
        Next
    End Sub

    ''' <summary>
    ''' The file holds only the data part of a loader that already has a BATT stage. Button2 must
    ''' put the code in front of it, so the result equals the full WithStages text and the stage is
    ''' kept.
    ''' </summary>
    <Fact>
    Public Sub AddAslCodePutsTheLoaderInFrontOfExistingData()
        Dim stages As String = WithStages(Codes.UsaCode, Stage("BATT", 2, "0100000000000000"))
        NewFolder(stages.Substring(stages.IndexOf("4600001000000000")))
        Dim form As Form1 = Start()
        Assert.True(form.Button2.Enabled)
        form.Button2.PerformClick()
        Assert.Equal("OK (NTSC)", form.Label4.Text)
        Assert.Equal(Head & stages & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' Two loaders are tried. For each, Button12 must leave only the foreign line ahead of the
    ''' loader, removing the code and all its data blocks.
    ''' </summary>
    <Fact>
    Public Sub RemoveAslRemovesTheLoaderAndItsDataBlocks()
        For Each code In {WithStages(Codes.UsaCode, Stage("BATT", 0)), Codes.UsaNewCode_v2}
            NewFolder("225664EC00000000" & code)
            Dim form As Form1 = Start()
            form.Button12.PerformClick()
            Assert.Equal("Not found", form.Label4.Text)
            Assert.Equal(Head & "225664EC00000000" & Tail, FileHex())
        Next
    End Sub

    ''' <summary>
    ''' Raise calls Label4's protected OnDoubleClick through reflection. Each double click swaps
    ''' UsaCode and EuroCode while both stage entries stay byte for byte the same.
    ''' </summary>
    <Fact>
    Public Sub DoubleClickingTheAslLabelSwitchesTheRegionAndKeepsTheStages()
        Dim stages() As String = {Stage("BATT", 1, "0100000000000000"), Stage("KART", 0)}
        NewFolder(WithStages(Codes.UsaCode, stages))
        Dim form As Form1 = Start()
        Raise(form.Label4, "OnDoubleClick")
        Assert.Equal("OK (PAL)", form.Label4.Text)
        Assert.Equal(Head & WithStages(Codes.EuroCode, stages) & Tail, FileHex())
        Raise(form.Label4, "OnDoubleClick")
        Assert.Equal(Head & WithStages(Codes.UsaCode, stages) & Tail, FileHex())
        ' With UsaNewCode_v2 the double click is expected to leave the file unchanged.
        NewFolder(Codes.UsaNewCode_v2)
        Raise(Start().Label4, "OnDoubleClick")
        Assert.Equal(Head & Codes.UsaNewCode_v2 & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' TextBox1 shows the stage code, TextBox2 the combo count and TextBox3 the randoms. BATT has
    ''' one combo and randoms 1, and KART has no combos and randoms 2.
    ''' </summary>
    <Fact>
    Public Sub StagesAreListedAndBrowsed()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 1, "0100000000000000"), Stage("KART", 2), Stage("DONK", 3)))
        Dim form As Form1 = Start()
        Assert.Equal({"STGBATTLEFIELD", "STGKART", "STGDONKEY"}, Listed(form))
        Assert.Equal({"BATT", "1", "1"}, {form.TextBox1.Text, form.TextBox2.Text, form.TextBox3.Text})
        Raise(form.Button3, "OnClick")
        Assert.Equal({"KART", "0", "2"}, {form.TextBox1.Text, form.TextBox2.Text, form.TextBox3.Text})
        ' Setting SelectedIndex is followed by a raised Click, and the shown stage is checked only
        ' after that Click.
        form.ListBox1.SelectedIndex = 2
        Raise(form.ListBox1, "OnClick")
        Assert.Equal("DONK", form.TextBox1.Text)
        ' Button8 steps back from DONK to KART and moves the list selection to index 1 with it.
        Raise(form.Button8, "OnClick")
        Assert.Equal("KART", form.TextBox1.Text)
        Assert.Equal(1, form.ListBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The long name is stored as the code BATT with randoms 5 and is appended after KART.
    ''' WithStages writes the count as body length \ 16 + 1: two 16-digit headers give 32 \ 16 + 1 =
    ''' 3.
    ''' </summary>
    <Fact>
    Public Sub AddStageWritesANewEntry()
        NewFolder(WithStages(Codes.UsaCode, Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.TextBox1.Text = "StgBattlefield"
        form.TextBox3.Text = "5"
        form.Button6.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 0), Stage("BATT", 5)) & Tail, FileHex())
        Assert.Equal({"STGKART", "STGBATTLEFIELD"}, Listed(form))
    End Sub

    ''' <summary>
    ''' Enter raises KeyUp with Keys.Enter. The lowercase name is written as KART, keeping randoms 4
    ''' and the combo line.
    ''' </summary>
    <Fact>
    Public Sub EnterInStageCodeRenamesTheShownStage()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 4, "0100000000000000")))
        Dim form As Form1 = Start()
        Enter(form.TextBox1, "kart")
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 4, "0100000000000000")) & Tail, FileHex())
        Assert.Equal({"STGKART"}, Listed(form))
    End Sub

    <Fact>
    Public Sub EnterInRandomsWritesThem()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 4)))
        Dim form As Form1 = Start()
        ' 200 fits in one byte, so Stage writes it as C8.
        Enter(form.TextBox3, "200")
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("BATT", 200)) & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' Button4 appends a zero combo line to BATT, raising its count from 1 to 2 and shifting KART
    ''' and DONK by 8 bytes. Two Button5 presses on BATT, one before and one after browsing to DONK,
    ''' remove both lines. Button7, which opens the combo editor, must then be disabled.
    ''' </summary>
    <Fact>
    Public Sub PlusAndMinusAddAndRemoveAComboLine()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0, "0100000000000000"), Stage("KART", 0), Stage("DONK", 0)))
        Dim form As Form1 = Start()
        form.Button4.PerformClick()
        Assert.Equal("2", form.TextBox2.Text)
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("BATT", 0, "0100000000000000", "0000000000000000"), Stage("KART", 0), Stage("DONK", 0)) & Tail, FileHex())
        form.Button5.PerformClick()
        form.ListBox1.SelectedIndex = 2
        Raise(form.ListBox1, "OnClick")
        Assert.Equal("DONK", form.TextBox1.Text)
        form.ListBox1.SelectedIndex = 0
        Raise(form.ListBox1, "OnClick")
        form.Button5.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("BATT", 0), Stage("KART", 0), Stage("DONK", 0)) & Tail, FileHex())
        Assert.False(form.Button7.Enabled)
    End Sub

    ''' <summary>
    ''' Button9 removes the stage shown at start, BATT, together with its combo line, and the count
    ''' line shrinks to match.
    ''' </summary>
    <Fact>
    Public Sub RemoveStageRemovesTheShownEntry()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0, "0100000000000000"), Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.Button9.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 0)) & Tail, FileHex())
        Assert.Equal({"STGKART"}, Listed(form))
    End Sub

    <Fact>
    Public Sub ExportWritesTheShownStageToANewFileWithTheLoader()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 3, "0100000000000000"), Stage("KART", 0)))
        Dim form As Form1 = Start()
        ' "out.gct" is typed into the save dialog. The new file gets the header, the loader
        ' holding only the shown BATT stage, and the end line.
        Answering(AddressOf form.Button10.PerformClick, "out.gct")
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("BATT", 3, "0100000000000000")) & Tail, FileHex("out.gct"))
    End Sub

    ''' <summary>
    ''' The answers are the absolute path for the open dialog, then Nothing for the message box, so
    ''' said(1) is the message text. KART from in.gct, with randoms 9, is skipped and the local KART
    ''' keeps randoms 0, while BATT is appended after it.
    ''' </summary>
    <Fact>
    Public Sub ImportAddsTheStagesOfAnotherFileAndSkipsListedNames()
        NewFolder(WithStages(Codes.UsaCode, Stage("KART", 0)))
        WriteHex("in.gct", Head & WithStages(Codes.UsaCode, Stage("BATT", 3, "0100000000000000"), Stage("KART", 9)) & Tail)
        Dim form As Form1 = Start()
        Dim said As List(Of String) = Answering(AddressOf form.Button11.PerformClick, IO.Path.GetFullPath("in.gct"), Nothing)
        Assert.Equal("STGKART is already in your code", said(1))
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 0), Stage("BATT", 3, "0100000000000000")) & Tail, FileHex())
        Assert.Equal({"STGKART", "STGBATTLEFIELD"}, Listed(form))
    End Sub

    ''' <summary>
    ''' RadioButton2 changes only the one loader line named in Replace, and RadioButton1 puts it
    ''' back. Button14 shows one message box whose text starts with "AND: ".
    ''' </summary>
    <Fact>
    Public Sub AndOrSwitchesTheCompareAndExplainsIt()
        NewFolder(Codes.UsaCode)
        Dim form As Form1 = Start()
        form.RadioButton2.PerformClick()
        Assert.Equal(Head & Codes.UsaCode.Replace("7C0718004182000C", "7CE718394082000C") & Tail, FileHex())
        form.RadioButton1.PerformClick()
        Assert.Equal(Head & Codes.UsaCode & Tail, FileHex())
        Assert.StartsWith("AND: ", Answering(AddressOf form.Button14.PerformClick).Single())
    End Sub

    ''' <summary>
    ''' Button13 switches to a second, empty table that is listed as "NO DATA". Adding KART writes
    ''' into it, and its count word goes from 0001 to 0002: 16 header digits \ 16 + 1.
    ''' </summary>
    <Fact>
    Public Sub StagesModulesSwitchesTheEditedTable()
        NewFolder(WithStages(Codes.UsaNewCode_v2, Stage("BATT", 0)))
        Dim form As Form1 = Start()
        Assert.True(form.Button13.Visible)
        Assert.Equal({"STGBATTLEFIELD"}, Listed(form))
        form.Button13.PerformClick()
        Assert.Equal({"NO DATA"}, Listed(form))
        form.TextBox1.Text = "KART"
        form.Button6.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaNewCode_v2, Stage("BATT", 0)).Replace("44000000005A7CB46620000100000000", "44000000005A7CB46620000200000000" & Stage("KART", 0)) & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' The About item is expected to open exactly one message box.
    ''' </summary>
    <Fact>
    Public Sub AboutNamesTheAuthor()
        NewFolder("")
        Dim form As Form1 = Start()
        Assert.Equal({"Program made by Sample Author"}, Answering(AddressOf form.MenuItem3.PerformClick))
    End Sub

End Class
