''' <summary>
''' The rules, branches and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' GetStageName ignores case. "GW" with Chr(14) and another character, and "ICE" with Chr(14),
    ''' map to the short names. EX with two digits maps to STGEX plus the digits. A bare EX or an
    ''' unknown code gets " (no stage)", and "NO DATA" passes through unchanged.
    ''' </summary>
    <Fact>
    Public Sub StageNamesComeFromTheTableThePrefixesAndExNumbers()
        Assert.Equal("STGBATTLEFIELD", Codes.GetStageName("batt"))
        Assert.Equal("STGGW", Codes.GetStageName("GW" & Chr(14) & "P"))
        Assert.Equal("STGICE", Codes.GetStageName("ICE" & Chr(14)))
        Assert.Equal("STGEX05", Codes.GetStageName("EX05"))
        Assert.Equal("EX (no stage)", Codes.GetStageName("EX"))
        Assert.Equal("ZZZZ (no stage)", Codes.GetStageName("ZZZZ"))
        Assert.Equal("NO DATA", Codes.GetStageName("NO DATA"))
    End Sub

    ''' <summary>
    ''' Each typed name becomes a four-character code, with aliases such as "75m" mapping to DONK.
    ''' "STGEX" takes the next EX number, EX02, because EX01 is already listed.
    ''' </summary>
    <Fact>
    Public Sub AddStageNormalisesTheName()
        Dim typed As New Dictionary(Of String, String) From {
            {"75m", "DONK"}, {"SmashVille", "VILL"}, {"gw", "GW" & Chr(14) & "P"}, {"StgIce", "ICE" & Chr(14)}, {"STGEX", "EX02"}}
        For Each name In typed
            NewFolder(WithStages(Codes.UsaCode, Stage("EX01", 0)))
            Dim form As Form1 = Start()
            form.TextBox1.Text = name.Key
            form.TextBox3.Text = "0"
            form.Button6.PerformClick()
            Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("EX01", 0), Stage(name.Value, 0)) & Tail, FileHex())
        Next
    End Sub

    ''' <summary>
    ''' A listed name is refused in any case, even with the STG prefix, and the file stays the same.
    ''' A two-letter name is stored as NEW0, and the test expects it before KART.
    ''' </summary>
    <Fact>
    Public Sub AddStageRefusesAListedNameAndMakesAShortOneNew0()
        NewFolder(WithStages(Codes.UsaCode, Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.TextBox1.Text = "stgkart"
        Assert.Equal({"That stage name is already in use, edit the existing entry instead"}, Answering(AddressOf form.Button6.PerformClick))
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 0)) & Tail, FileHex())
        form.TextBox1.Text = "AB"
        form.TextBox3.Text = "9"
        form.Button6.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("NEW0", 0), Stage("KART", 0)) & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' A rename to a listed name gets the same refusal. "STGDONKEY" is stored as DONK, and "ice" is
    ''' padded with Chr(14).
    ''' </summary>
    <Fact>
    Public Sub RenameRefusesAListedNameAndNormalisesTheCode()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0), Stage("KART", 0)))
        Dim form As Form1 = Start()
        Assert.Equal({"That stage name is already in use, edit the existing entry instead"}, Answering(Sub() Enter(form.TextBox1, "KART")))
        Enter(form.TextBox1, "STGDONKEY")
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("DONK", 0), Stage("KART", 0)) & Tail, FileHex())
        Enter(form.TextBox1, "ice")
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("ICE" & Chr(14), 0), Stage("KART", 0)) & Tail, FileHex())
    End Sub

    ''' <summary>
    ''' With 13 combos the stage fills 14 lines, and after Button4 it fills 15, so the count is 15 +
    ''' 1 = 16, written as 0010. With 253 combos the count is 256, written as 0100, which needs more
    ''' than two hex digits.
    ''' </summary>
    <Fact>
    Public Sub TheBlockCountIsWrittenAsFourHexDigits()
        For Each combos In {13, 253}
            NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0, Enumerable.Repeat("0100000000000000", combos).ToArray())))
            Start().Button4.PerformClick()
            Assert.Contains("44000000005A7D006620" & (combos + 3).ToString("X4") & "0000000042415454" & (combos + 1).ToString("X2"), FileHex())
        Next
    End Sub

    ''' <summary>
    ''' 256 does not fit in a byte and "many" is not a number, so both reset TextBox3 to 0 and write
    ''' randoms 00.
    ''' </summary>
    <Fact>
    Public Sub RandomsOutOfRangeOrNotANumberWriteZero()
        For Each typed In {"256", "many"}
            NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 4)))
            Dim form As Form1 = Start()
            Enter(form.TextBox3, typed)
            Assert.Equal("0", form.TextBox3.Text)
            Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("BATT", 0)) & Tail, FileHex())
        Next
    End Sub

    ''' <summary>
    ''' With no combo lines left, Button5 deletes the shown stage itself.
    ''' </summary>
    <Fact>
    Public Sub MinusAtNoCombosRemovesTheStage()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0), Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.Button5.PerformClick()
        Assert.Equal(Head & WithStages(Codes.UsaCode, Stage("KART", 0)) & Tail, FileHex())
        Assert.Equal({"STGKART"}, Listed(form))
    End Sub

    ''' <summary>
    ''' Two Next presses across two stages wrap back to the first one and to list index 0.
    ''' </summary>
    <Fact>
    Public Sub NextPastTheLastStageWrapsToTheFirst()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0), Stage("KART", 0)))
        Dim form As Form1 = Start()
        Raise(form.Button3, "OnClick")
        Raise(form.Button3, "OnClick")
        Assert.Equal("BATT", form.TextBox1.Text)
        Assert.Equal(0, form.ListBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The value also appears at byte 4, across two lines, but FindCode is expected to report only
    ''' the line-aligned match at byte 16. An absent value gives 0.
    ''' </summary>
    <Fact>
    Public Sub FindCodeSearchesAlignedLinesAndGivesZeroWhenAbsent()
        NewFolder("00000000AABBCCDD1122334400000000AABBCCDD11223344", raw:=True)
        Assert.Equal(16, Codes.FindCode("AABBCCDD11223344"))
        Assert.Equal(0, Codes.FindCode("FFFFFFFFFFFFFFFF"))
    End Sub

    ''' <summary>
    ''' A second export to the same file goes through the save dialog and then a refusal message,
    ''' and out.gct keeps the bytes from the first export.
    ''' </summary>
    <Fact>
    Public Sub ExportRefusesAStageTheFileHolds()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 3)))
        Dim form As Form1 = Start()
        Answering(AddressOf form.Button10.PerformClick, "out.gct")
        Dim once As String = FileHex("out.gct")
        Assert.Equal({"Save file", "The stage already exists in the file"}, Answering(AddressOf form.Button10.PerformClick, "out.gct"))
        Assert.Equal(once, FileHex("out.gct"))
    End Sub

End Class
