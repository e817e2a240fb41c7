Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The Form1 whose shown stage is edited; it disabled itself until this dialog closes.
    ''' </summary>
    Public Shared f1 As Form1

    ''' <summary>
    ''' One check box per button; each Tag holds the button's bit, e.g. A is &amp;H100.
    ''' </summary>
    Private Function Boxes() As CheckBox()
        Return New CheckBox() {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, CheckBox8, CheckBox9, CheckBox10, CheckBox11, CheckBox12}
    End Function

    ''' <summary>
    ''' Offset of the picked combo's line: combo k follows the header at f1.offset2 + 8.
    ''' </summary>
    Private Function ComboOffset() As Integer
        Return f1.offset2 + 8 + 8 * (ComboBox1.SelectedIndex + 1)
    End Function

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For letter As Integer = 0 To 25
            ComboBox2.Items.Add(Chr(65 + letter))
        Next
        ' The count byte sits at offset2 + 12, after the 4 name bytes.
        Dim count As Integer = Int32.Parse(f1.ReadFromFile(f1.offset2 + 12), Globalization.NumberStyles.HexNumber)
        For combo As Integer = 1 To count
            ComboBox1.Items.Add(combo)
        Next
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows the picked combo: bytes 0-1 are the buttons, byte 3 the letter's distance from A.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim work As String = f1.ReadFromFile(ComboOffset(), 4)
        Dim buttons As Integer = Int32.Parse(work.Substring(0, 4), Globalization.NumberStyles.HexNumber)
        For Each box As CheckBox In Boxes()
            box.Checked = (buttons And box.Tag) <> 0
        Next
        ComboBox2.SelectedIndex = Int32.Parse(work.Substring(6, 2), Globalization.NumberStyles.HexNumber)
    End Sub

    ''' <summary>
    ''' Writes bytes 0-1 and byte 3 of the picked combo; its other bytes stay as they are.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim buttons As Integer = 0, line As Integer = ComboOffset()
        For Each box As CheckBox In Boxes()
            If box.Checked Then buttons = buttons Or box.Tag
        Next
        f1.WriteToFile(line, Form1.HexStringToByteArray(f1.ByteToHex(buttons \ 256) & f1.ByteToHex(buttons Mod 256)), 2)
        f1.WriteToFile(line + 3, Form1.HexStringToByteArray(f1.ByteToHex(ComboBox2.SelectedIndex)))
    End Sub

    Private Sub Form2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        f1.Enabled = True
    End Sub

End Class
