''' <summary>
''' One test a job of ../shared/JOBS.md, through Form1 as the program runs it.
''' </summary>
Public Class JobTests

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

    <Fact>
    Public Sub EditButtonsWritesOnlyThePickedCombo()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 0, "0001000000000000", "0010000100000000")))
        Dim form As Form1 = Start()
        form.Button7.PerformClick()
        Dim dialog As Form2 = Application.OpenForms.OfType(Of Form2)().Single()
        Assert.False(form.Enabled)
        Dim box = Function(text As String) dialog.Controls.OfType(Of CheckBox)().Single(Function(c) c.Text = text)
        dialog.ComboBox1.SelectedIndex = 1
        Assert.True(box("Z").Checked)
        Assert.Equal("B", dialog.ComboBox2.Text)
        box("Z").Checked = False
        box("A").Checked = True
        box("B").Checked = True
        dialog.ComboBox2.SelectedIndex = 2
        dialog.Button1.PerformClick()
        Assert.Contains(Stage("BATT", 0, "0001000000000000", "0300000200000000"), FileHex())
        dialog.ComboBox1.SelectedIndex = 0
        dialog.ComboBox1.SelectedIndex = 1
        Assert.Equal({"A", "B"}, dialog.Controls.OfType(Of CheckBox)().Where(Function(c) c.Checked).Select(Function(c) c.Text).OrderBy(Function(t) t))
        Assert.Equal("C", dialog.ComboBox2.Text)
        dialog.Close()
        Assert.True(form.Enabled)
    End Sub

    <Fact>
    Public Sub ShowAsTextListsTheLoaderAndItsStages()
        NewFolder(WithStages(Codes.UsaCode, Stage("BATT", 3, "0100000000000000"), Stage("KART", 0)))
        Dim form As Form1 = Start()
        form.Button15.PerformClick()
        Dim window As Form3 = Application.OpenForms.OfType(Of Form3)().Single()
        Assert.False(form.Enabled)
        Dim lines() As String = window.TextBox1.Text.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("Alternate Stage Loader v1.1 [CoderOne, CoderTwo]", lines(0))
        Assert.Equal("C23FA360 00000024", lines(1))
        Assert.Contains("Alternate Stage Loader Data", lines)
        Assert.Contains("42415454 01030000", lines)
        Assert.Contains("4B415254 00000000", lines)
        window.Close()
        Assert.True(form.Enabled)
    End Sub

    <Fact>
    Public Sub AddAslCodeGivesAPalFileThePalLoader()
        NewFolder("225683EC00000000")
        Dim form As Form1 = Start()
        Assert.Equal({"Added the PAL version of the ASL code"}, Answering(AddressOf form.Button2.PerformClick))
        Assert.Equal("OK (PAL)", form.Label4.Text)
        Assert.Equal(Head & "225683EC00000000" & Codes.EuroCode & Tail, FileHex())
    End Sub

End Class
