''' <summary>
''' Edits a .gct code file in place. It scans for fixed eight-byte marker lines to find a block,
''' lists the named entries in that block, and rewrites the file whenever an entry or option line is
''' added, removed, renamed, imported or exported. TryToOpen drives each reload through refreshASL,
''' FindASL, fillList and nextone, which steps from entry to entry with showASL. offset1 marks the
''' block's counter line, whose bytes 2 and 3 hold the block's line count; offset2 is the current
''' entry and offset is the walking cursor. Every edit must keep that counter, NLines and each
''' entry's option count in step, because the walk trusts them.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'variable offset: file offset
    Public offset1 As Integer
    ''' <summary>
    ''' Start of the entry showASL last showed. Its header line sits at offset2 + 8 and holds four
    ''' name bytes, the option count in byte 4 and a value byte in byte 5. offset1, declared above,
    ''' is the counter line FindASL returned, or -1 when none was found.
    ''' </summary>
    Public offset2 As Integer
    ''' <summary>
    ''' Walking cursor. showASL leaves it on the last line of the entry it showed, and several
    ''' handlers set it to choose where AddLine inserts.
    ''' </summary>
    Public offset As Integer
    ''' <summary>
    ''' Total lines in the block, counting the counter line itself, as read from bytes 2 and 3 of
    ''' that line. nextone uses it to find where the block ends.
    ''' </summary>
    Public NLines As Integer
    ''' <summary>
    ''' Length of the file FindCode opened last. AddASLCode inserts at FileSize - 8, so callers that
    ''' switch files save this value and restore it afterwards.
    ''' </summary>
    Public FileSize As Integer
    ''' <summary>
    ''' 1-based position of the entry currently shown. nextone keeps it equal to
    ''' ListBox1.SelectedIndex + 1.
    ''' </summary>
    Public SelectedStage As Integer = 0
    ''' <summary>
    ''' File offset of the eight-byte instruction pair that the radio buttons swap; FindASL sets it.
    ''' </summary>
    Public AND_OR_offset As Integer
    ''' <summary>
    ''' True when FindASL matched one of the three later loader patterns. It shows Button13 and
    ''' selects the GW name suffix.
    ''' </summary>
    Public NewCode As Boolean = False
    ''' <summary>
    ''' Loads the default file as soon as the form opens.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TryToOpen()
    End Sub

    ''' <summary>
    ''' Default file name, relative to the working directory; openFile replaces it.
    ''' </summary>
    Public GlobalName As String = "RSBE01.gct"
    ''' <summary>
    ''' Checks that the current file opens, gives an empty file two fixed starting lines, then
    ''' reloads the block through refreshASL. Any exception raised anywhere in that chain, not only
    ''' a missing file, ends in the Not found state with editing disabled.
    ''' </summary>
    Public Function TryToOpen()
        Dim FS As System.IO.FileStream
        Try
            FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
            Label2.Text = "OK"
            Label1.Text = GlobalName
            ' An empty file gets the two fixed lines at offsets 0 and 8. The stream is closed
            ' first because AddLine opens the file itself, and File.Open without sharing fails
            ' while another handle is still open.
            If FS.Length = 0 Then

                FS.Close()
                AddLine(0, HexStringToByteArray("00D0C0DE00D0C0DE"))
                AddLine(8, HexStringToByteArray("F000000000000000"))

            Else
                FS.Close()
            End If
            FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
            FS.Close()
            refreshASL()
        Catch ex As Exception
            Label2.Text = "Not found"
            EnableItems(0)
        End Try

        ' Long paths are cut to two dots plus their last ten characters so the label fits. For
        ' example, a 30-character path shows as ".." followed by its final 10 characters.
        If Label1.Text.Length > 12 Then Label1.Text = ".." & Label1.Text.Substring(Label1.Text.Length - 10, 10)
    End Function

    ''' <summary>
    ''' Scans the file from offset 0 in eight-byte steps for one of three marker lines and returns
    ''' the offset of the line right after the match, which is the block's counter line. While doing
    ''' so it sets NLines, NewCode, the region label, the AND/OR radio buttons and which controls
    ''' are enabled. It returns -1 when no accepted marker exists and 0 when the file cannot be
    ''' read.
    ''' </summary>
    Public Function FindASL() As Integer

        Dim FS As System.IO.FileStream
        Dim barray(7) As Byte
        offset = 0
        Dim work As String
        Dim NTSC As Boolean = (offset = 0)

        Try
            FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)

            ' Because of the eight-byte steps, a marker is only recognised when it starts on a
            ' multiple of 8.
            While offset <= FS.Length
                FS.Seek(offset, System.IO.SeekOrigin.Begin)
                FS.Read(barray, 0, 8)
                work = ByteToHex(barray(0)) & ByteToHex(barray(1)) & ByteToHex(barray(2)) & ByteToHex(barray(3)) _
                    & ByteToHex(barray(4)) & ByteToHex(barray(5)) & ByteToHex(barray(6)) & ByteToHex(barray(7))

                ' Three alternative markers are accepted; the third must also pass the Button13
                ' check further down.
                If work = "44000000005A7D00" Or work = "44000000005A7CB0" Or work = "44000000005A7CB4" Then
                    Label4.Text = "OK"
                    ' The counter line follows the marker, and its bytes 2 and 3 are the block's
                    ' line count. For example, 00 05 gives NLines = 5.
                    offset = offset + 8
                    EnableItems(1)
                    FS.Seek(offset, System.IO.SeekOrigin.Begin)
                    FS.Read(barray, 0, 8)

                    NLines = Int32.Parse(ByteToHex(barray(2)) & ByteToHex(barray(3)), Globalization.NumberStyles.HexNumber)
                    ' The stream is closed before FindCode runs, because FindCode and ReadFromFile
                    ' reopen the file and a second unshared handle would fail.
                    FS.Close()

                    NewCode = False
                    ' FindCode returns 0 when the pattern is absent, so > 0 means found. The first
                    ' match in this order decides the label. Only the first pattern and the PAL
                    ' pattern leave NewCode False. If none is found, the marker belongs to a bare
                    ' data block and editing is disabled.
                    If FindCode("C23FA36000000024") > 0 Then
                        Label4.Text = "OK (NTSC)"
                    ElseIf FindCode("C23FA3600000002A") > 0 Then
                        Label4.Text = "OK (NTSC)"
                        NewCode = True

                    ElseIf FindCode("C23FA36000000050") > 0 Then
                        Label4.Text = "OK (NTSC)"
                        NewCode = True

                    ElseIf FindCode("C23FA36000000038") > 0 Then
                        Label4.Text = "OK (NTSC)"
                        NewCode = True
                    ElseIf FindCode("C23FD16800000024") > 0 Then
                        Label4.Text = "OK (PAL)"
                    Else
                        Label4.Text = "OK (data)"
                        EnableItems(0)
                    End If
                    ' These four-byte patterns are searched at four-byte steps. Whichever one is
                    ' present sets the radio buttons and AND_OR_offset; if neither is present,
                    ' both keep their previous state.
                    If FindCode("7C071800") > 0 Then
                        Me.RadioButton1.Checked = True
                        Me.RadioButton2.Checked = False
                        AND_OR_offset = FindCode("7C071800")
                    ElseIf FindCode("7CE71839") > 0 Then
                        Me.RadioButton1.Checked = False
                        Me.RadioButton2.Checked = True
                        AND_OR_offset = FindCode("7CE71839")
                    End If

                    Button13.Visible = NewCode
                    CheckBox1.Visible = NewCode
                    CheckBox1.Visible = False
                    ' The first and second markers are returned at once. The third is returned
                    ' only when NewCode is set and Button13 reads Stages ->. Otherwise the stream
                    ' is reopened and the scan continues with the next line, so a following
                    ' 44000000005A7CB4 marker can be returned instead.
                    If work <> "44000000005A7CB0" Then
                        Return offset

                    Else
                        If NewCode And Button13.Text = "Stages ->" Then
                            Return offset
                        Else
                            FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
                        End If
                    End If
                End If
                offset += 8
            End While
            FS.Close()
            EnableItems(0)
            Label4.Text = "Not found"
            If NTSC = False Then
                offset = 0
                Return FindASL()
            End If
            Return -1
        Catch ex As Exception
            ' The inner Try absorbs the error when the stream was never opened or is already
            ' closed.
            Try
                FS.Close()
            Catch ex2 As Exception

            End Try
            Label4.Text = "No ASL"
            ' Exit Function returns 0, the Integer default, so refreshASL then treats offset 0 as
            ' the block start.
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Returns two uppercase hex digits for a byte, padding values below 16 with a zero. For
    ''' example, 10 gives 0A and 171 gives AB.
    ''' </summary>
    Public Function ByteToHex(ByVal value As Byte) As String
        ByteToHex = ""
        If value < 16 Then ByteToHex = "0"
        ByteToHex = ByteToHex & Hex(value)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TryToOpen()
    End Sub

    ''' <summary>
    ''' Finds the block again and rebuilds the list. When an item was selected, it then calls
    ''' nextone that many times so the same position is shown again.
    ''' </summary>
    Public Function refreshASL()
        offset = FindASL()
        offset1 = offset
        If ListBox1.SelectedIndex > -1 Then
            Dim temp As Integer = ListBox1.SelectedIndex
            fillList()
            ' fillList leaves the first entry shown, so with index 2 selected two more steps reach
            ' the third entry again.
            For i As Integer = 1 To temp
                nextone()
            Next

        Else
            fillList()
        End If
    End Function

    ''' <summary>
    ''' Lists every entry by walking the block once with nextone from offset1. It stops when the
    ''' walk wraps and showASL has shown offset1 again, which makes offset2 equal offset1.
    ''' </summary>
    Public Function fillList()
        ListBox1.Items.Clear()
        offset = offset1
        nextone()
        ' Nothing is added when offset did not move, which happens when no block was found
        ' (offset1 = -1). A block with no entries adds the single NO DATA item.
        If offset1 <> offset Then
            ListBox1.Items.Add(GetStageName(TextBox1.Text))
            nextone()
        End If
        ' offset1 > 0 keeps the loop from running when no block was found.
        While (offset1 <> offset2) And offset1 > 0
            Try
                Dim name As String = ReadFromFile(offset + 8, 4, True)
                ' The listed name is the one showASL has just put into TextBox1.
                name = TextBox1.Text

                ListBox1.Items.Add(GetStageName(name))

            Catch ex As Exception
                MsgBox("Error")
            End Try
            nextone()
        End While
    End Function

    ''' <summary>
    ''' Maps a four-character name, as stored in an entry header, to its display name. ICE and GW
    ''' are matched by prefix because their stored form carries an extra Chr(14) byte and suffix
    ''' letter. Any longer name starting with EX becomes STG plus the name, so EX03 gives STGEX03.
    ''' Unknown names get " (no stage)" appended, and NO DATA is returned unchanged.
    ''' </summary>
    Public Function GetStageName(ByVal text As String) As String
        text = text.ToUpper
        If text = "FINA" Then Return "STGFINAL"
        If text = "BATT" Then Return "STGBATTLEFIELD"
        If text = "DOLP" Then Return "STGDOLPIC"
        If text = "MANS" Then Return "STGMANSION"
        If text = "MARI" Then Return "STGMARIOPAST"
        If text = "KART" Then Return "STGKART"
        If text = "DONK" Then Return "STGDONKEY"
        If text = "JUNG" Then Return "STGJUNGLE"
        If text = "PIRA" Then Return "STGPIRATES"
        If text = "OLDI" Then Return "STGOLDIN"
        If text = "NORF" Then Return "STGNORFAIR"
        If text = "ORPH" Then Return "STGORPHEON"
        If text = "CRAY" Then Return "STGCRAYON"
        If text = "HALB" Then Return "STGHALBERD"
        If text = "STAR" Then Return "STGSTARFOX"
        If text = "STAD" Then Return "STGSTADIUM"
        If text = "TENG" Then Return "STGTENGAN"
        If text = "FZER" Then Return "STGFZERO"
        If text.Length > 2 AndAlso text.Substring(0, 3) = "ICE" Then Return "STGICE"
        If text.Length > 1 AndAlso text.Substring(0, 2) = "GW" Then Return "STGGW"
        If text = "EMBL" Then Return "STGEMBLEM"
        If text = "MADE" Then Return "STGMADEIN"
        If text = "EART" Then Return "STGEARTH"
        If text = "PALU" Then Return "STGPALUTENA"
        If text = "FAMI" Then Return "STGFAMICOM"
        If text = "NEWP" Then Return "STGNEWPORK"
        If text = "VILL" Then Return "STGVILLAGE"
        If text = "META" Then Return "STGMETALGEAR"
        If text = "GREE" Then Return "STGGREENHILL"
        If text = "PICT" Then Return "STGPICTCHAT"
        If text = "PLAN" Then Return "STGPLANKTON"
        If text = "DXSH" Then Return "STGDXSHRINE"
        If text = "DXYO" Then Return "STGDXYORSTER"
        If text = "DXGA" Then Return "STGDXGARDEN"
        If text = "DXON" Then Return "STGDXONETT"
        If text = "DXGR" Then Return "STGDXGREENS"
        If text = "DXRC" Then Return "STGDXRCRUISE"
        If text = "DXCO" Then Return "STGDXCORNERIA"
        If text = "DXBI" Then Return "STGDXBIGBLUE"
        If text = "DXZE" Then Return "STGDXZEBES"
        If text = "DXPS" Then Return "STGDXPSTADIUM"
        If text = "CUST" Then Return "STGCUSTOM" ' Custom Stage
        If text = "CHAR" Then Return "STGCHARAROLL" ' Character Rollcall
        If text = "CONF" Then Return "STGCONFIGTEST" ' Configuration Test

        If text = "EDIT" Then Return "STGEDIT" ' Edit
        If text = "HOME" Then Return "STGHOMERUN" ' Home Run
        If text = "ONLI" Then Return "STGONLINETRAINING" ' Online Training
        If text = "RESU" Then Return "STGRESULT" ' Result
        If text = "TARG" Then Return "STGTARGETLV1" ' Target Lv.1

        ' Length > 2 guards the Substring call, so a bare EX falls through and becomes "EX (no
        ' stage)".
        If text.Length > 2 AndAlso text.Substring(0, 2) = "EX" Then Return "STG" & text

        If text = "NO DATA" Then Return text
        Return text & " (no stage)"
    End Function
    ''' <summary>
    ''' Name "0" means the open file. asText = True maps each byte to its character; otherwise two hex
    ''' digits per byte. barray(num) holds num + 1 bytes.
    ''' </summary>
    Public Function ReadFromFile(ByVal offset As Integer, Optional ByVal num As Integer = 1, Optional ByVal asText As Boolean = False, Optional ByVal Name As String = "0") As String
        If Name = "0" Then Name = GlobalName
        Dim temp As Integer, work As String, FS As System.IO.FileStream, barray(num) As System.Byte
        ' The file is opened outside the Try, so a missing or locked file throws to the caller.
        ' The import handlers rely on this to test whether a file name works.
        FS = System.IO.File.Open(Name, System.IO.FileMode.Open)

        FS.Seek(offset, System.IO.SeekOrigin.Begin)
        ' A read past the end of the file leaves the remaining bytes at zero, so they come back as
        ' 00, or as Chr(0) in text mode.
        FS.Read(barray, 0, num)
        Try
            For temp = 0 To num - 1
                If asText Then
                    ' work starts as Nothing, which string concatenation treats as empty.
                    work += Chr(barray(temp))
                Else
                    work += ByteToHex(barray(temp))
                End If
            Next
            FS.Close()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            FS.Close()
        End Try
        Return work
    End Function
    ' Name: file name, "0" for the open file
    Public Function WriteToFile(ByVal offset As Integer, ByVal writemem() As Byte, Optional ByVal num As Integer = 1, Optional ByVal Name As String = "0") As String
        If Name = "0" Then Name = GlobalName
        Dim FS As System.IO.FileStream, x As Integer, written As String
        Try
            FS = System.IO.File.Open(Name, System.IO.FileMode.Open)
            FS.Seek(offset, System.IO.SeekOrigin.Begin)
            ' Overwrites num bytes in place; the file grows only if the write runs past its end.
            ' Returns the written bytes as hex text.
            FS.Write(writemem, 0, num)
            For x = 1 To num
                written = written & ByteToHex(writemem(x - 1))
            Next
            FS.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            If FS IsNot Nothing Then FS.Close()
        End Try
        Return written
    End Function
    ''' <summary>
    ''' Shows the entry whose header is at offset + 8 and moves the ByRef cursor to that entry's
    ''' last line. A header with option count n is followed by n lines, so offset advances by 8 * n
    ''' + 8. Example: offset 100 with count 2 shows the header at 108, records offset2 = 100 and
    ''' leaves offset at 124, so the next header is at 132.
    ''' </summary>
    Public Function showASL(ByRef offset As Integer)
        Dim FS As System.IO.FileStream
        Dim barray(7) As Byte
        FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
        FS.Seek(offset + 8, System.IO.SeekOrigin.Begin)
        FS.Read(barray, 0, 8)
        TextBox1.Text = Chr(barray(0)) & Chr(barray(1)) & Chr(barray(2)) & Chr(barray(3))
        ' Byte 4 is the option count and byte 5 is the value edited through TextBox3; both are
        ' shown in decimal.
        TextBox2.Text = barray(4)
        TextBox3.Text = barray(5)
        offset2 = offset
        offset = offset + (8 * barray(4)) + 8
        If offset > FS.Length Then FS.Seek(offset2 + 12, System.IO.SeekOrigin.Begin)
        FS.Close()
    End Function

    ''' <summary>
    ''' Advances to the next entry and wraps to the first once offset reaches the block's last line,
    ''' offset1 + 8 * (NLines - 1). With offset1 = 200 and NLines = 4, offsets below 224 are shown;
    ''' reaching 224 resets offset to 200 and SelectedStage to 1.
    ''' </summary>
    Public Function nextone()
        If offset > 0 And offset < (offset1 + 8 * (NLines - 1)) Then
            showASL(offset)
            SelectedStage += 1
        Else
            offset = offset1
            SelectedStage = 1

            ' offset1 is -1 when FindASL found nothing. NLines is then forced to 1 so that the NO
            ' DATA state below is shown.
            If offset1 > -1 Then
                showASL(offset)
            Else
                NLines = 1
            End If

            ' NLines = 1 means the block holds only its counter line, so there is no entry to edit
            ' and the entry buttons are disabled.
            If NLines = 1 Then
                TextBox1.Text = "NO DATA"
                TextBox2.Text = "NO DATA"
                TextBox3.Text = "NO DATA"
                Button4.Enabled = False
                Button5.Enabled = False
                Button7.Enabled = False
                Button9.Enabled = False
                Button10.Enabled = False
            End If
        End If
        ' Setting an index beyond the list's items throws, which happens while fillList is still
        ' adding items; that error is ignored.
        Try
            ListBox1.SelectedIndex = SelectedStage - 1
        Catch ex As Exception

        End Try

    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        nextone()
    End Sub

    ''' <summary>
    ''' Inserts len bytes at offset and shifts everything after it. The tail is read into memory,
    ''' the file grows by len, the new bytes go at offset and the tail goes right after them.
    ''' Example: a 24-byte file with offset 16 and len 8 becomes 32 bytes, with the new bytes at 16
    ''' and the old bytes 16..23 moved to 24. An offset equal to the length appends; a negative
    ''' offset or one past the end changes nothing.
    ''' </summary>
    Public Function AddLine(ByVal offset As Integer, ByVal byteofdata() As Byte, Optional ByVal len As Integer = 8, Optional ByVal Name As String = "0")
        If Name = "0" Then Name = GlobalName
        Dim FS As System.IO.FileStream = System.IO.File.Open(Name, System.IO.FileMode.Open)
        If (FS.Length - offset) >= 0 And offset >= 0 Then
            ' The array is sized for the tail. When offset equals the length, the upper bound is
            ' -1, which makes an empty array.
            Dim data((FS.Length - offset - 1)) As Byte
            FS.Seek(offset, System.IO.SeekOrigin.Begin)
            FS.Read(data, 0, FS.Length - offset)
            FS.SetLength(FS.Length + len)
            FS.Seek(offset, System.IO.SeekOrigin.Begin)
            FS.Write(byteofdata, 0, len)
            FS.Seek(offset + len, System.IO.SeekOrigin.Begin)
            ' After SetLength, FS.Length - offset - len equals the original tail length.
            FS.Write(data, 0, FS.Length - offset - len)
        End If
        FS.Close()
    End Function

    ''' <summary>
    ''' Deletes the eight-byte line at offset + 8 * pos by moving the rest of the file back 8 bytes
    ''' and truncating. Example: offset 100 and pos 2 remove bytes 116..123, and what was at 124
    ''' moves to 116. Repeated calls with pos 0 remove consecutive lines, because each call shifts
    ''' the next line into place.
    ''' </summary>
    Public Function removeline(ByVal offset As Integer, ByVal pos As Integer)
        Dim FS As System.IO.FileStream = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
        Dim data((FS.Length - offset - 1 - 8 * (pos + 1))) As Byte
        FS.Seek(offset + 8 * (pos + 1), System.IO.SeekOrigin.Begin)
        FS.Read(data, 0, FS.Length - offset - 8 * (pos + 1))
        ' The tail is already in memory before the file is truncated. After truncation, FS.Length
        ' - offset - 8 * pos is exactly the tail length.
        FS.SetLength(FS.Length - 8)
        FS.Seek(offset + 8 * pos, System.IO.SeekOrigin.Begin)
        FS.Write(data, 0, FS.Length - offset - 8 * pos)
        FS.Close()
    End Function
    ''' <summary>
    ''' Turns hex text into bytes, two digits per byte, in either letter case. For example, 0A1f
    ''' gives 10 and 31. The input should contain an even number of hex digits; the ByRef string is
    ''' never changed.
    ''' </summary>
    Public Shared Function HexStringToByteArray(ByRef strInput As String) As Byte()
        Dim barray() As Byte, tempVar As Integer, i As Integer, j As Integer, work(1) As Integer
        tempVar = strInput.Length / 2
        ReDim barray(tempVar - 1)
        For i = 0 To tempVar - 1
            For j = 0 To 1
                work(j) = Asc(strInput(i * 2 + j))
                If work(j) >= 48 And work(j) <= 57 Then
                    work(j) -= 48
                ElseIf work(j) >= 65 And work(j) <= 70 Then
                    work(j) = work(j) - 65 + 10
                ElseIf work(j) >= 97 And work(j) <= 102 Then
                    work(j) = work(j) - 97 + 10
                End If
            Next
            barray(i) = work(0) * 16 + work(1)
        Next
        Return barray
    End Function

    ''' <summary>
    ''' Adds one empty option line to the entry currently shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        AddOption()

    End Sub

    ''' <summary>
    ''' opt = 0 adds an empty option line to the current entry. opt = 1 adds a new entry named from
    ''' TextBox1, placed after the current entry, or first when the block is empty. Both raise the
    ''' block counter at offset1 + 2 by one. Any exception is swallowed and the file is simply
    ''' reloaded.
    ''' </summary>
    Public Function AddOption(Optional ByVal opt = 0)
        If opt = 0 Then
            ' The shown count is raised first; the last step uses it to move offset past the new
            ' line.
            TextBox2.Text = Integer.Parse(TextBox2.Text) + 1
        End If
        Try
            Dim stringadd As String, stringadd2 As String
            Dim atBlockStart As Integer = 0, Byteofdata() As Byte
            Try
                ' Normalises TextBox1 to the stored four-byte form, following the same rules as
                ' TextBox1_KeyUp. A bare EX becomes EX00. GW gets Chr(14) plus R in Modules mode
                ' or P otherwise, and ICE gets Chr(14). 75M maps to DONK and SMAS to VILL, and
                ' STGxxxx keeps the four letters after STG. Text too short for a Substring call
                ' throws, and that is ignored.
                If TextBox1.Text.ToUpper.Replace("STG", "") = "EX" Then
                    TextBox1.Text = "EX00"
                ElseIf (TextBox1.Text.ToUpper.Substring(0, 2) = "GW" OrElse (TextBox1.Text.Length >= 5 AndAlso TextBox1.Text.ToUpper.Substring(0, 5) = "STGGW")) Then
                    If NewCode And Button13.Text = "Modules ->" Then
                        TextBox1.Text = "GW" & Chr(14) & "R"

                    Else
                        TextBox1.Text = "GW" & Chr(14) & "P"
                    End If
                ElseIf TextBox1.Text.ToUpper.Substring(0, 3) = "ICE" Then
                    TextBox1.Text = "ICE" & Chr(14)
                ElseIf TextBox1.Text.ToUpper = "75M" Then
                    TextBox1.Text = "DONK"
                ElseIf TextBox1.Text.ToUpper.Substring(0, 4) = "SMAS" Then
                    TextBox1.Text = "VILL"
                ElseIf TextBox1.Text.ToUpper = "STGICE" Then
                    TextBox1.Text = "ICE" & Chr(14)
                ElseIf TextBox1.Text.ToUpper.Substring(0, 3) = "STG" And TextBox1.Text.Length > 6 Then
                    TextBox1.Text = TextBox1.Text.ToUpper.Substring(3, 4)
                ElseIf TextBox1.Text.ToUpper = "NO DATA" Then
                    TextBox1.Text = ""
                End If
            Catch ex As Exception

            End Try
            ' TextBox3 must parse as an integer; NO DATA is replaced by 0.
            Try
                If TextBox3.Text <> "NO DATA" Then
                    Integer.Parse(TextBox3.Text)
                Else
                    TextBox3.Text = "0"
                End If
                ' Names shorter than 4 characters throw here. The catch then uses "NEW0" with
                ' randoms 0, and atBlockStart = 1 places the entry at the start of the block.
                TextBox1.Text = TextBox1.Text.Substring(0, 4)
            Catch ex As Exception
                TextBox3.Text = "0"
                TextBox1.Text = "NEW0"
                atBlockStart = 1
            End Try

            ReDim Byteofdata(7)
            ' With opt = 1, the name must not already be listed; FindString matches items by
            ' case-insensitive prefix. opt = 0 always proceeds, because the header built here is
            ' inserted only for opt = 1. The header is four name bytes, option count 00, the
            ' TextBox3 byte and two zero bytes; CByte throws above 255.
            If (opt = 0 Or ListBox1.FindString(GetStageName(TextBox1.Text.ToUpper)) < 0) Then
                stringadd = StringToHex(TextBox1.Text.ToUpper) & "00" & ByteToHex(CByte(TextBox3.Text)) & "0000"
                Byteofdata = HexStringToByteArray(stringadd)
                If TextBox1.Text.ToUpper = "EX00" Then
                    ' EX00 is replaced by the first free EX number. With STGEX01 and STGEX02
                    ' listed, the loop settles on EX03; if STGEX01 is not listed, the name stays
                    ' EX00. Setting cont to 100 ends the loop.
                    For cont As Integer = 1 To 100
                        stringadd2 = cont
                        If cont < 10 Then stringadd2 = "0" & stringadd2
                        If ListBox1.FindString("STGEX" & stringadd2) >= 0 Then
                            stringadd2 = cont + 1
                            If cont + 1 < 10 Then stringadd2 = "0" & stringadd2
                            stringadd = StringToHex("EX" & stringadd2) & "00000000"
                            Byteofdata = HexStringToByteArray(stringadd)
                        Else
                            cont = 100
                        End If
                    Next

                End If
            Else
                MsgBox("That stage name is already in use, edit the existing entry instead")
                TryToOpen()
                Return 0
            End If
            If opt = 1 Then
                ' This is the offset of the current entry's last line, using the count byte read
                ' at offset2 + 12. With offset2 = 100 and two options, offset becomes 124 and the
                ' new entry is inserted at 132, right after that entry.
                offset = offset2 + Int32.Parse(ReadFromFile(offset2 + 4 + 8), Globalization.NumberStyles.HexNumber) * 8 + 8
            End If
            If opt = 0 Then offset = offset2
            If atBlockStart = 1 Then offset = offset1
            ' A counter of 0001 means the block has no entries yet, so the new line goes straight
            ' after the counter line.
            If ReadFromFile(offset1 + 2, 2) = "0001" Then
                offset = offset1
            End If
            If offset = -1 Or Byteofdata Is HexStringToByteArray("0000000000000000") Then Throw New Exception

            ' FileSize is the length FindCode stored last. If offset is not inside the file, the
            ' entry goes after the counter line instead.
            If (opt = 1 And offset < FileSize) Then
                AddLine(offset + 8, Byteofdata)
            ElseIf opt = 1 Then
                AddLine(offset1 + 8, Byteofdata)

            End If
            If opt = 0 Then
                ' Raises the option count in byte 4 of the entry's header and inserts eight zero
                ' bytes after its last option line. Example: offset2 = 100 with two options writes
                ' 3 at 112 and inserts at 132. A count of 255 cannot be raised, because 256 does
                ' not fit the Byte that ByteToHex takes, so the outer Catch reloads the file.
                Dim NCodedata As Integer = Int32.Parse(ReadFromFile(offset + 4 + 8), Globalization.NumberStyles.HexNumber)
                WriteToFile(offset + 4 + 8, HexStringToByteArray(ByteToHex(NCodedata + 1)))
                AddLine(offset + 16 + 8 * NCodedata, HexStringToByteArray("0000000000000000"))
            End If
            ' The block counter is stored as four hex digits in two bytes, and aux pads Hex(rq) to
            ' that width. For example, rq = 31 gives 001F and rq = 300 gives 012C.
            Dim rq As Integer = Int32.Parse(ReadFromFile(offset1 + 2, 2), Globalization.NumberStyles.HexNumber) + 1
            Dim aux As String = "00"
            If rq < 16 Then aux = "000"
            If rq > 255 Then aux = "0"
            If rq > 4095 Then aux = ""
            WriteToFile(offset1 + 2, HexStringToByteArray(aux & Hex(rq)), 2)
            NLines += 1
            If opt = 0 Then
                ' With opt = 0, offset moves past the entry's new last line, using the TextBox2
                ' count that was already raised.
                offset = offset2 + 8 * Integer.Parse(TextBox2.Text) + 8
                Return 0
            End If
            ' Fewer than three lines means the block had no entries before this call, so the block
            ' is located again.
            If NLines < 3 Then offset = FindASL()

            If atBlockStart = 1 Then
                offset = offset1
                nextone()
            End If
            ' Reloads so that the list and all offsets match the changed file.
            TryToOpen()
        Catch ex As Exception
            ex.ToString()
            TryToOpen()
        End Try
    End Function
    ''' <summary>
    ''' Removes the current entry's last option line and lowers both its count and the block counter
    ''' by one. pos is the old count, so with three options the line at offset2 + 32 is removed and
    ''' 2 is written at offset2 + 12. When the entry has no options, TextBox2 becomes -1, pos 0
    ''' removes the header line itself, the count write is skipped and the file is reloaded.
    ''' </summary>
    Public Function RemoveOption()

        TextBox2.Text = Integer.Parse(TextBox2.Text) - 1
        removeline(offset2 + 8, TextBox2.Text + 1)
        Dim NextCount As Integer = TextBox2.Text
        Dim padding As String = ""
        ' Pads the count to two hex digits, which is one byte.
        If NextCount < 16 Then padding = "0"
        If NextCount > -1 Then
            WriteToFile(offset2 + 12, HexStringToByteArray(padding & Hex(NextCount)))
        End If
        ' The cursor moves back with the removed line.
        offset -= 8

        Dim rq As Integer = Int32.Parse(ReadFromFile(offset1 + 2, 2), Globalization.NumberStyles.HexNumber) - 1
        Dim aux As String = "00"
        If rq < 16 Then aux = "000"
        If rq > 255 Then aux = "0"
        If rq > 4095 Then aux = ""
        WriteToFile(offset1 + 2, HexStringToByteArray(aux & Hex(rq)), 2)
        NLines -= 1
        If Int32.Parse(TextBox2.Text) = -1 Then
            nextone()
            TryToOpen()
        End If
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        RemoveOption()
    End Sub

    ''' <summary>
    ''' Adds a new entry after the current one, then re-enables the entry buttons that nextone
    ''' disables while the block is empty.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        AddOption(1)
        Button4.Enabled = True
        Button5.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        nextone()
    End Sub

    ''' <summary>
    ''' Writes each character code as two hex digits, so ABCD becomes 41424344; names reach
    ''' HexStringToByteArray in this form.
    ''' </summary>
    Public Function StringToHex(ByVal StrToHex As String) As String
        Dim A As Long, TextHex As String, HexString As String
        For A = 1 To Len(StrToHex)
            TextHex = Hex(Asc(Mid(StrToHex, A, 1)))
            If Len(TextHex) = 1 Then TextHex = "0" & TextHex
            HexString = HexString & TextHex
        Next A
        Return HexString
    End Function

    ''' <summary>
    ''' Lets the user pick a code file and loops until that file opens. If the previous file was not
    ''' found, the old name is cleared so that cancelling returns; otherwise cancelling keeps and
    ''' reopens the current file. A failed open shows a message and the dialog appears again.
    ''' </summary>
    Public Function openFile()
        Dim temp As Integer = 0
        Do
            Try
                OpenFileDialog1.Title = "Open file"
                OpenFileDialog1.InitialDirectory = Application.StartupPath
                OpenFileDialog1.Filter = "Ocarina code files (*.gct)|*.gct"
                OpenFileDialog1.FileName = ""
                Dim FS As System.IO.FileStream
                Dim work As String = ""
                If Label2.Text = "Not found" Then GlobalName = ""
                If OpenFileDialog1.ShowDialog() = vbOK Then
                    GlobalName = OpenFileDialog1.FileName
                End If
                If GlobalName = "" Then
                    Return ""
                Else
                    FS = System.IO.File.Open(GlobalName, System.IO.FileMode.Open)
                    Label2.Text = "OK"
                    FS.Close()
                    temp = 1
                End If

            Catch ex As Exception
                MsgBox("Something failed when trying to open the " & GlobalName & " file")
            End Try
        Loop Until temp = 1
        TryToOpen()
    End Function

    ''' <summary>
    ''' On Enter, renames the current entry. The text is reduced to the stored four-byte form,
    ''' checked against the other listed names, and written over the first four header bytes at
    ''' offset2 + 8. When NO DATA is shown there is no entry to rename, so a new one is created
    ''' instead. Any exception shows its text, and the file is reloaded in every case.
    ''' </summary>
    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim work2 As String = ""
            Try
                ' Text that does not start with STG is checked against the special names first;
                ' otherwise its first four letters are used, so battlefield gives BATT.
                ' Three-character text other than ICE and 75M throws in Substring(0, 4).
                If (TextBox1.Text.Length > 2 AndAlso TextBox1.Text.ToUpper.Substring(0, 3) <> "STG") Then
                    If TextBox1.Text.ToUpper = "ICE" Then
                        work2 = "ICE" & Chr(14)
                    ElseIf TextBox1.Text.ToUpper = "75M" Then
                        work2 = "DONK"
                    ElseIf TextBox1.Text.ToUpper = "GW" Then
                        If NewCode And Button13.Text = "Modules ->" Then
                            work2 = "GW" & Chr(14) & "R"
                        Else
                            work2 = "GW" & Chr(14) & "P"
                        End If
                    ElseIf TextBox1.Text.ToUpper.Substring(0, 4) = "SMAS" Then
                        work2 = "VILL"
                    Else
                        work2 = TextBox1.Text.ToUpper.Substring(0, 4)
                    End If
                ElseIf TextBox1.Text.ToUpper = "GW" OrElse TextBox1.Text.ToUpper.Substring(0, 5) = "STGGW" Then
                    If NewCode And Button13.Text = "Modules ->" Then
                        work2 = "GW" & Chr(14) & "R"
                    Else
                        work2 = "GW" & Chr(14) & "P"
                    End If
                ElseIf TextBox1.Text.ToUpper = "STGICE" Then
                    work2 = "ICE" & Chr(14)
                ElseIf TextBox1.Text.ToUpper.Replace("STG", "") = "EX" Then
                    work2 = "EX00"
                ElseIf TextBox1.Text.Length > 4 Then
                    work2 = TextBox1.Text.ToUpper.Substring(3, 4)
                Else
                    work2 = TextBox1.Text.ToUpper.Substring(0, 4)
                End If
                ' A name that is already listed may only be written back onto its own entry.
                ' Because FindString matches by prefix, the selected item is compared to the
                ' resolved display name to exclude it.
                If (ListBox1.FindString(GetStageName(work2)) >= 0 And (Not ListBox1.SelectedItem = GetStageName(work2))) Then
                    MsgBox("That stage name is already in use, edit the existing entry instead")
                    TryToOpen()
                    Exit Sub
                ElseIf ((ListBox1.FindString(GetStageName(work2)) < 0 Or ListBox1.SelectedItem = GetStageName(work2)) And Not ListBox1.SelectedItem = "NO DATA") Then
                    WriteToFile(offset2 + 8, HexStringToByteArray(StringToHex(work2)), 4)
                ElseIf ListBox1.SelectedItem = "NO DATA" Then
                    AddOption(1)
                    Button4.Enabled = True
                    Button5.Enabled = True
                    Button9.Enabled = True
                    Button10.Enabled = True
                    nextone()
                Else
                    MsgBox("That stage name is already in use, edit the existing entry instead")
                    TryToOpen()
                    Exit Sub
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
                MsgBox("Something's wrong")
            End Try
            TryToOpen()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, writes TextBox3 as byte 5 of the current header at offset2 + 13. Values outside
    ''' 0..255 are written as 0, and text that is not a number writes 0 through the Catch.
    ''' </summary>
    Private Sub TextBox3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyUp
        If e.KeyCode = Keys.Enter Then
            Try
                Dim num As Integer = TextBox3.Text
                If num > 255 Or num < 0 Then
                    TextBox3.Text = "0"
                    num = 0
                End If
                Dim temp As String = ""
                If num < 16 Then temp = "0"
                WriteToFile(offset2 + 13, HexStringToByteArray(temp & Hex(num)))
            Catch ex As Exception
                Try
                    WriteToFile(offset2 + 13, HexStringToByteArray("00"))
                    TextBox3.Text = "0"
                Catch ex2 As Exception
                    MsgBox("something's wrong")
                End Try
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Opens a new Form2, sets Form2.f1 to this form, and disables this form.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim new1 As New Form2
        Form2.f1 = Me
        new1.Show()
        Me.Enabled = False

    End Sub

    ''' <summary>
    ''' The button stays disabled while the entry has no options.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text = "0" Then
            Button7.Enabled = False
        Else
            Button7.Enabled = True
        End If
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        openFile()
    End Sub

    ''' <summary>
    ''' In data mode, the bare data block is replaced by UsaCode; otherwise the ASL code is added to
    ''' the open file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Label4.Text = "OK (data)" Then
            ReplaceASL("data")
        Else
            AddASLCode()
            TryToOpen()
        End If
        TryToOpen()
    End Sub

    ''' <summary>
    ''' Inserts ASL code at FileSize - 8 of the named file, that is, before its last eight-byte
    ''' line. It uses the PAL text only when the open file contains 225683EC00000000 and not
    ''' C23FA36000000024, and the USA text otherwise. The patterns are always looked up in the open
    ''' file, and those lookups overwrite FileSize, so a FileSize meant for another file is saved
    ''' first and restored before the insert. Example: a fresh 16-byte file receives the code at
    ''' offset 8.
    ''' </summary>
    Public Function AddASLCode(Optional ByVal Name = "0")
        Dim FileSize_aux As Integer = -1
        If Name = "0" Then
            Name = GlobalName
        Else
            FileSize_aux = FileSize
        End If
        If (FindCode("225664EC00000000") > 0 And FindCode("C23FA36000000024") = 0) Then
            If FileSize_aux <> -1 Then FileSize = FileSize_aux
            AddLine(FileSize - 8, HexStringToByteArray(UsaCode), UsaCode.Length / 2, Name)
        ElseIf (FindCode("225683EC00000000") > 0 And FindCode("C23FA36000000024") = 0) Then 'EuroCode
            If FileSize_aux <> -1 Then FileSize = FileSize_aux
            AddLine(FileSize - 8, HexStringToByteArray(EuroCode), EuroCode.Length / 2, Name)
            MsgBox("Added the PAL version of the ASL code")
        Else
            If FileSize_aux <> -1 Then FileSize = FileSize_aux
            AddLine(FileSize - 8, HexStringToByteArray(UsaCode), UsaCode.Length / 2, Name)
        End If
    End Function

    ''' <summary>
    ''' Returns the offset of the first occurrence of ToFind, given as hex text, at or after
    ''' startoffset. Only positions that step by the pattern's byte length are tested, so an
    ''' eight-byte pattern from 0 is checked at 0, 8, 16 and so on. It returns 0 when the pattern is
    ''' absent, so a match at offset 0 looks the same as no match. FileSize is set to the file's
    ''' length as a side effect.
    ''' </summary>
    Public Function FindCode(Optional ByVal ToFind As String = "225664EC00000000", Optional ByVal file As String = "0", Optional ByVal startoffset As Integer = 0) As Integer
        If file = "0" Then file = GlobalName
        Dim FS As System.IO.FileStream
        Dim valor As Integer
        Dim tempoffset As Integer = startoffset
        Try
            FS = System.IO.File.Open(file, System.IO.FileMode.Open)
            FileSize = FS.Length
            FS.Close()
            If tempoffset > FileSize Then tempoffset = 0
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' A startoffset past the end leaves the range empty, and 0 is returned.
        For tempoffset = startoffset To FileSize
            If ReadFromFile(tempoffset, ToFind.Length / 2, False, file) = ToFind Then
                valor = tempoffset
                Exit For
            End If
            ' Together with Next, this steps by ToFind.Length / 2 bytes.
            tempoffset = tempoffset + ToFind.Length / 2 - 1
        Next
        Return valor
    End Function
    ''' <summary>
    ''' Runs the same eight-byte search from 0 in eight-byte steps over a single open stream, but
    ''' returns -1 when the pattern is not found.
    ''' </summary>
    Public Function FindCodeOLD(Optional ByVal ToFind As String = "225664EC00000000", Optional ByVal file As String = "0") As Integer
        If file = "0" Then file = GlobalName
        Dim FS As System.IO.FileStream, tempoffset As Integer, barray(7) As Byte
        Dim work As String
        Try
            FS = System.IO.File.Open(file, System.IO.FileMode.Open)
            FileSize = FS.Length
            For tempoffset = 0 To FS.Length
                FS.Seek(tempoffset, System.IO.SeekOrigin.Begin)
                FS.Read(barray, 0, 8)
                work = ByteToHex(barray(0)) & ByteToHex(barray(1)) & ByteToHex(barray(2)) & ByteToHex(barray(3)) _
                    & ByteToHex(barray(4)) & ByteToHex(barray(5)) & ByteToHex(barray(6)) & ByteToHex(barray(7))
                If work = ToFind Then
                    FS.Close()
                    Return tempoffset
                End If
                tempoffset = tempoffset + 7
            Next
            FS.Close()
            Return -1
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' n = 0 locks every editing control and leaves Button2 usable only when a file was opened. n =
    ''' 1 unlocks them all, except that Button7 stays off while the entry has no options and Button2
    ''' is disabled.
    ''' </summary>
    Public Function EnableItems(ByVal n As Integer)

        If n = 0 Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
            Button8.Enabled = False
            Button9.Enabled = False
            Button10.Enabled = False
            Button11.Enabled = False
            Button12.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            Button2.Enabled = False
            If Label2.Text <> "Not found" Then Button2.Enabled = True
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
        End If

        If n = 1 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            If TextBox2.Text <> "0" Then
                Button7.Enabled = True
            End If
            Button8.Enabled = True
            Button9.Enabled = True
            Button10.Enabled = True
            Button11.Enabled = True
            Button12.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            Button2.Enabled = False
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True

        End If
    End Function

    ''' <summary>
    ''' Steps back to the previous entry. nextone only moves forward, so the walk restarts at
    ''' offset1 and replays. From entry 4, SelectedStage is reset to 0 and three calls end on entry
    ''' 3. Nothing happens on the first entry.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim temp As Integer = SelectedStage
        If SelectedStage > 1 Then
            SelectedStage -= 1

            temp = SelectedStage
            SelectedStage = 0
            offset = offset1
            For j As Integer = 1 To temp
                nextone()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves the walk to the clicked list item. A later item is reached by continuing forward,
    ''' while an earlier or equal one restarts at offset1. From entry 2, clicking index 4 makes p_s
    ''' = 5 and runs three steps. If the shown name still differs from the selected item, one more
    ''' step is taken and the selection is moved.
    ''' </summary>
    Public Function ListChanged()
        Dim p_s As Integer = ListBox1.SelectedIndex + 1
        Dim i As Integer = 0
        If SelectedStage < p_s Then
        Else
            offset = offset1
            SelectedStage = 0
        End If
        For i = 0 To p_s - SelectedStage - 1
            nextone()
        Next
        If ListBox1.SelectedItem <> GetStageName(TextBox1.Text) Then
            nextone()
            ListBox1.SelectedIndex = SelectedStage - 2
        End If
    End Function

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ListChanged()
    End Sub

    Private Sub ListBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyUp
        ListChanged()
    End Sub

    ''' <summary>
    ''' Deletes the current entry, meaning its header and all its options, numb + 1 lines in total.
    ''' Each is removed at offset2 + 8, and each removal shifts the next line into place. With two
    ''' options that is three removals, and the block counter drops by 3.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim numb As Integer = Int32.Parse(ReadFromFile(offset2 + 8 + 4, 1), Globalization.NumberStyles.HexNumber)
        Dim temp As Integer
        For temp = 1 To numb + 1
            removeline(offset2 + 8, 0)
        Next
        Dim rq As Integer = Int32.Parse(ReadFromFile(offset1 + 2, 2), Globalization.NumberStyles.HexNumber) - numb - 1
        Dim aux As String = "00"
        If rq < 16 Then aux = "000"
        If rq > 255 Then aux = "0"
        If rq > 4095 Then aux = ""
        WriteToFile(offset1 + 2, HexStringToByteArray(aux & Hex(rq)), 2)
        NLines -= numb + 1
        TryToOpen()
    End Sub

    ''' <summary>
    ''' Exports the current entry to another file. The file is created or seeded when needed and
    ''' gets the ASL code if it lacks both loader patterns. The entry's header and options are then
    ''' appended after the last line of that file's block, unless an entry with the same name is
    ''' already there.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim FS As System.IO.FileStream, number As Integer = Int32.Parse(ReadFromFile(offset2 + 8 + 4, 1), Globalization.NumberStyles.HexNumber)
        Dim name As String = InputBox("Type the name of the file to write", "Save file", GetStageName(TextBox1.Text) & ".gct")
        If name = "" Then
            Exit Sub
        End If

        Dim contador As Integer
        Dim cntr As Integer
        Dim barray(7) As System.Byte
        cntr = 0

        Try

            'ASL code
            FS = System.IO.File.Open(name, System.IO.FileMode.Open)
            ' An existing but empty file gets the two fixed starting lines. FileSize is set to 16
            ' so that AddASLCode inserts at offset 8, and is then restored.
            If FS.Length = 0 Then
                FS.Close()
                AddLine(0, HexStringToByteArray("00D0C0DE00D0C0DE"), 8, name)
                AddLine(8, HexStringToByteArray("F000000000000000"), 8, name)
                contador = FileSize
                FileSize = 16
                AddASLCode(name)
                FileSize = contador
            Else
                contador = FileSize
                FileSize = FS.Length
                FS.Close()
                ' FileSize now holds this file's length, so AddASLCode inserts before its last
                ' line; the open file's value is put back afterwards.
                If FindCode("C23FA36000000024", name) <= 0 AndAlso FindCode("C23FD16800000024", name) <= 0 Then
                    AddASLCode(name)
                End If
                FileSize = contador
            End If
        Catch ex As Exception

            ' The open failed, so the file is created with CreateNew, then seeded and given the
            ' code the same way as an empty file.
            FS = System.IO.File.Open(name, System.IO.FileMode.CreateNew)
            FS.Close()
            AddLine(0, HexStringToByteArray("00D0C0DE00D0C0DE"), 8, name)
            AddLine(8, HexStringToByteArray("F000000000000000"), 8, name)
            contador = FileSize
            FileSize = 16
            AddASLCode(name)
            FileSize = contador
        End Try

        Try

            ' This local offset2 hides the field, so Me.offset2 below still means the current
            ' entry in the open file. The target block's counter line is 16 bytes past this
            ' marker, with its count at + 18.
            Dim offset2 As Integer = FindCode("4600001000000000", name)
            Dim nlines2 As Integer = Int32.Parse(ReadFromFile(offset2 + 18, 2, False, name), Globalization.NumberStyles.HexNumber)

            ' Walks the target's entry headers and skips each entry's options using the count byte
            ' at + 20. In a consistent block the loop ends with contador = nlines2. A name match
            ' sets contador past the end, so the append below is skipped.
            For contador = 1 To nlines2 - 1
                If GetStageName(ReadFromFile(offset2 + 16 + contador * 8, 4, True, name)).Equals(GetStageName(ReadFromFile(Me.offset2 + 8, 4, True))) Then
                    MsgBox("The stage already exists in the file")
                    contador = nlines2 + 1
                End If
                cntr = Int32.Parse(ReadFromFile(offset2 + 16 + 4 + contador * 8, 1, False, name), Globalization.NumberStyles.HexNumber)
                contador = contador + cntr
            Next
            ' Each pass raises the target counter by one and copies one line from the open file,
            ' starting with the header at Me.offset2 + 8, to just after the target's current last
            ' line. With nlines2 = 3, the first copy lands at offset2 + 40 and the next at + 48.
            If contador <= nlines2 Then
                'Write the new option after the last one
                For contador = 1 To number + 1

                    cntr = Int32.Parse(ReadFromFile(offset2 + 18, 2, False, name), Globalization.NumberStyles.HexNumber) + 1
                    Dim aux As String = "00"
                    If cntr < 16 Then aux = "000"
                    If cntr > 255 Then aux = "0"
                    If cntr > 4095 Then aux = ""
                    WriteToFile(offset2 + 18, HexStringToByteArray(aux & Hex(cntr)), 2, name)


                    cntr = Int32.Parse(ReadFromFile(offset2 + 18, 2, False, name), Globalization.NumberStyles.HexNumber) + 1
                    AddLine(offset2 + 16 + nlines2 * 8 - 8 + contador * 8, HexStringToByteArray(ReadFromFile(Me.offset2 + contador * 8, 8)), 8, name)

                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try


    End Sub

    ''' <summary>
    ''' Runs the same import as Button11_Click but asks for the file name with an InputBox. It
    ''' handles Button11's CausesValidationChanged event, so it runs only when that property
    ''' changes, not on a click.
    ''' </summary>
    Private Sub Button11_ClickOLD(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.CausesValidationChanged 'Old one
        MsgBox("Lanzado")
        Dim residuo As Integer
        Dim name As String = InputBox("Type the name of the file to read from", "Read file")
        Dim cont As Integer
        Dim contador As Integer
        Dim nlines As Integer
        Dim dir As Integer
        Dim cantidad As Integer
        Dim i As Integer
        If name = "" Then
            Exit Sub
        End If
        'if no extension then try '.gct'
        Try
            ' ReadFromFile opens the file outside its own Try, so an unknown name throws here and
            ' the name with .gct appended is tried next.
            ReadFromFile(0, name:=name)
        Catch ex As Exception
            Try
                ReadFromFile(0, name:=name & ".gct")
                name += ".gct"
            Catch ex2 As Exception
                MsgBox("Couldn't open the file '" & name & "'")
                Exit Sub
            End Try
        End Try

        dir = FindCode("4600001000000000", name)
        nlines = Int32.Parse(ReadFromFile(dir + 18, 2, , name), Globalization.NumberStyles.HexNumber)
        contador = 1
        If ReadFromFile(offset1 + 2, 2) = "0001" Then
            offset = offset1
        End If
        For cont = 1 To nlines - 1
            cantidad = Int32.Parse(ReadFromFile(dir + 20 + cont * 8, 1, , name), Globalization.NumberStyles.HexNumber)
            If ListBox1.FindString(GetStageName(ReadFromFile(dir + 16 + cont * 8, 4, True, name))) < 0 Then
                AddLine(offset + 8 * contador, HexStringToByteArray(ReadFromFile(dir + 16 + cont * 8, 8, , name)))
                For i = 0 To cantidad
                    If i > 0 Then AddLine(offset + 8 * contador, HexStringToByteArray(ReadFromFile(dir + 16 + cont * 8 + i * 8, 8, , name)))
                    residuo = Int32.Parse(ReadFromFile(offset1 + 2, 2), Globalization.NumberStyles.HexNumber) + 1
                    Dim aux As String = "00"
                    If residuo < 16 Then aux = "000"
                    If residuo > 255 Then aux = "0"
                    If residuo > 4095 Then aux = ""
                    WriteToFile(offset1 + 2, HexStringToByteArray(aux & Hex(residuo)), 2)
                    NLines += 1
                    contador = contador + 1
                Next
            Else
                MsgBox(GetStageName(ReadFromFile(dir + 16 + cont * 8, 4, True, name)) & " is already in your code")
            End If

            cont = cont + cantidad

        Next
        TryToOpen()

    End Sub

    ''' <summary>
    ''' Imports every entry of another code file's block into the open block, skipping names that
    ''' are already listed. Entries are inserted one after another from offset + 8, which is right
    ''' after the shown entry's last line, or right after the counter line when the block is empty.
    ''' Each copied line raises the counter at offset1 + 2.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click


        OpenFileDialog1.Title = "Import stage"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "Ocarina code files (*.gct)|*.gct"
        OpenFileDialog1.FileName = ""
        Dim name As String = ""
        If OpenFileDialog1.ShowDialog() = vbOK Then
            name = OpenFileDialog1.FileName
        End If
        If name = "" Then
            Exit Sub
        End If

        'if no extension then try '.gct'
        Try
            ReadFromFile(0, name:=name)
        Catch ex As Exception
            Try
                ReadFromFile(0, name:=name & ".gct")
                name += ".gct"
            Catch ex2 As Exception
                MsgBox("Couldn't open the file '" & name & "'")
                Exit Sub
            End Try
        End Try
        Dim residuo As Integer
        Dim cont As Integer
        Dim contador As Integer
        Dim nlines As Integer
        Dim dir As Integer
        Dim cantidad As Integer
        Dim i As Integer
        dir = FindCode("4600001000000000", name)
        nlines = Int32.Parse(ReadFromFile(dir + 18, 2, , name), Globalization.NumberStyles.HexNumber)
        contador = 1
        If ReadFromFile(offset1 + 2, 2) = "0001" Then
            offset = offset1
        End If
        ' cont indexes source lines. Each header's byte 4, at dir + 20 + cont * 8, gives its
        ' option count, and the skip at the end jumps over those options.
        For cont = 1 To nlines - 1
            cantidad = Int32.Parse(ReadFromFile(dir + 20 + cont * 8, 1, , name), Globalization.NumberStyles.HexNumber)
            If ListBox1.FindString(GetStageName(ReadFromFile(dir + 16 + cont * 8, 4, True, name))) < 0 Then
                ' The header and then its options are inserted at rising positions, with contador
                ' advancing one line per copy. Example: a first source entry with one option lands
                ' at offset + 8 and offset + 16, and the counter rises by 2.
                AddLine(offset + 8 * contador, HexStringToByteArray(ReadFromFile(dir + 16 + cont * 8, 8, , name)))
                For i = 0 To cantidad
                    If i > 0 Then AddLine(offset + 8 * contador, HexStringToByteArray(ReadFromFile(dir + 16 + cont * 8 + i * 8, 8, , name)))
                    residuo = Int32.Parse(ReadFromFile(offset1 + 2, 2), Globalization.NumberStyles.HexNumber) + 1
                    Dim aux As String = "00"
                    If residuo < 16 Then aux = "000"
                    If residuo > 255 Then aux = "0"
                    If residuo > 4095 Then aux = ""
                    WriteToFile(offset1 + 2, HexStringToByteArray(aux & Hex(residuo)), 2)
                    NLines += 1
                    contador = contador + 1
                Next
            Else
                MsgBox(GetStageName(ReadFromFile(dir + 16 + cont * 8, 4, True, name)) & " is already in your code")
            End If

            cont = cont + cantidad

        Next
        TryToOpen()
    End Sub
    ''' <summary>
    ''' Removes the ASL code from the open file. dir is the first of the five loader patterns found.
    ''' The removal ends just past the next E000000080008000 line, or the one after that when a
    ''' 4600001000000000 line follows immediately.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim dir As Integer = FindCode("C23FA36000000024") 'USA code
        If dir = 0 Then dir = FindCode("C23FD16800000024") 'PAL code
        If dir = 0 Then dir = FindCode("C23FA3600000002A")
        If dir = 0 Then dir = FindCode("C23FA36000000050")
        If dir = 0 Then dir = FindCode("C23FA36000000038")

        Dim nu As Integer = FindCode("E000000080008000", , dir) + 8
        If ReadFromFile(nu, 8, , GlobalName) = "4600001000000000" Then nu = FindCode("E000000080008000", , nu) + 8

        If dir > 0 Then
            ' Removes (nu - dir) / 8 lines at dir, because cont += 7 plus Next steps by 8; for
            ' example, nu - dir = 24 gives three removals. When no pattern was found, dir is 0 and
            ' nothing is removed.
            For cont As Integer = 1 To nu - dir
                cont += 7
                removeline(dir, 0)
            Next
        End If
        TryToOpen()

    End Sub
    ''' <summary>
    ''' Replaces one loader code with another in place. PAL searches for the USA pattern and NTSC
    ''' for the PAL pattern, because the code found is the one being replaced; data starts one line
    ''' before the bare data marker. PAL and NTSC first remove 37 lines at dir. The new text is then
    ''' inserted at dir, and five lines starting 312 bytes further on are removed. An unknown
    ''' version, or a pattern that is not found, returns -1 and leaves the file unchanged.
    ''' </summary>
    Public Function ReplaceASL(ByVal version As String)
        Dim dir As Integer

        If version = "PAL" Then
            dir = FindCode("C23FA36000000024", "0", 0)
        ElseIf version = "NTSC" Then
            dir = FindCode("C23FD16800000024", "0", 0)
        ElseIf version = "data" Then
            dir = FindCode("44000000005A7D00", "0", 0) - 8
        Else
            Return -1
        End If
        If dir <= 0 Then Return -1
        If version = "PAL" Or version = "NTSC" Then
            For cont As Integer = 1 To 37
                removeline(dir, 0)
            Next
        End If
        If version = "PAL" Then
            AddLine(dir, HexStringToByteArray(EuroCode), EuroCode.Length / 2)
        ElseIf version = "NTSC" Or version = "data" Then
            AddLine(dir, HexStringToByteArray(UsaCode), UsaCode.Length / 2)
        End If
        dir += 312
        For cont As Integer = 1 To 5
            removeline(dir, 0)
        Next
        TryToOpen()
    End Function

    ''' <summary>
    ''' Double-clicking the region label converts the code to the other region, or turns the bare
    ''' data block into the USA code.
    ''' </summary>
    Private Sub Label4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.DoubleClick
        If Label4.Text = "OK (PAL)" Then
            ReplaceASL("NTSC")
        ElseIf Label4.Text = "OK (NTSC)" Then
            ReplaceASL("PAL")
        ElseIf Label4.Text = "OK (data)" Then
            ReplaceASL("data")
        End If

    End Sub

    ''' <summary>
    ''' Toggles between stage and module mode and reloads. FindASL uses the caption to decide which
    ''' marker block to accept, and GW names get R in Modules mode and P otherwise.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If Button13.Text = "Stages ->" Then
            Button13.Text = "Modules ->"
        Else
            Button13.Text = "Stages ->"
        End If
        TryToOpen()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        MsgBox("AND: The button combination will work if you are pressing the buttons set when loading the stage, with no other imputs" & vbCrLf & "OR: If any of the buttons set are detected, the combination will work, no matter if you're pressing other buttons")
    End Sub

    ''' <summary>
    ''' Writes the first instruction pair only when the second pair is present at AND_OR_offset, so
    ''' a click never overwrites other bytes; RadioButton2 does the reverse.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If ReadFromFile(AND_OR_offset, 8) = "7CE718394082000C" Then
            WriteToFile(AND_OR_offset, HexStringToByteArray("7C0718004182000C"), 8)
        End If
    End Sub
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If ReadFromFile(AND_OR_offset, 8) = "7C0718004182000C" Then
            WriteToFile(AND_OR_offset, HexStringToByteArray("7CE718394082000C"), 8)
        End If
    End Sub

    ''' <summary>
    ''' Builds a text listing of the ASL code and its data blocks and shows it in a new Form3,
    ''' disabling this form. A title line is chosen by which loader pattern is found first, and each
    ''' eight-byte line is printed as two groups of eight hex digits.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim NewTextForm As New Form3()
        Form3.f1 = Me
        Me.Enabled = False
        Dim temp2 As String = ""
        Dim offset As Integer
        Dim work1 As Integer = 1

        Dim temp As Integer = FindCode("C23FA36000000024")
        If temp > 0 Then temp2 = "Alternate Stage Loader v1.1 [CoderOne, CoderTwo]"
        If temp <= 0 Then
            temp = FindCode("C23FD16800000024")
            If temp > 0 Then temp2 = "Alternate Stage Loader v1.1 (PAL) [CoderOne, CoderTwo, ported by CoderThree] "
            If temp <= 0 Then
                temp = FindCode("C23FA3600000002A")
                If temp > 0 Then temp2 = "Alternate Stage Loader v1.1 [CoderOne, CoderTwo]"
                If temp <= 0 Then
                    temp = FindCode("C23FA36000000050")
                    If temp > 0 Then temp2 = "Alternate Stage & Stage Rel Loader [Project M]"
                    If temp <= 0 Then
                        temp = FindCode("C23FA36000000038")
                        If temp > 0 Then temp2 = "Alternate Stage & Stage Rel Loader"
                    End If
                End If
            End If
        End If

        'temp IS THE STAGE LOADER OR CODE OFFSET
        temp2 &= vbCrLf
        ' The code listing stops at whichever comes first: the next E000000080008000 line or the
        ' line before the next 4600001000000000 line.
        Dim max As Integer = Math.Min(FindCode("E000000080008000", "0", temp), FindCode("4600001000000000", "0", temp) - 8)

        If temp > 0 Then
            Dim work As String
            For cont As Integer = temp To max
                work = ReadFromFile(cont, 8)
                temp2 &= work.Substring(0, 8) & " " & work.Substring(8, 8) & vbCrLf
                cont += 7
            Next
        End If

        temp2 &= vbCrLf & "Alternate Stage Loader Data" & vbCrLf

        offset = FindCode("4600001000000000")
        temp = 0

        If offset < 0 Then
            temp = -1
        Else
            ' Lists counter + 3 lines starting at the marker, plus the line after them only when
            ' it is E000000080008000.
            temp = Int32.Parse(ReadFromFile(offset + 18, 2), Globalization.NumberStyles.HexNumber) + 3
        End If


        Dim work_aux2 As String
        For work1 = 0 To temp
            work_aux2 = ReadFromFile(offset + work1 * 8, 8)
            If work1 < temp Or work_aux2 = "E000000080008000" Then
                temp2 &= work_aux2.Substring(0, 8) & " " & work_aux2.Substring(8, 8) & vbCrLf
            End If
        Next

        ' The second data block starts one line before its 44000000005A7CB4 line and is printed
        ' under its own heading, each line split into two four-byte halves.
        offset = FindCode("44000000005A7CB4") - 8

        If offset < 0 Then
            temp = -1
        Else
            temp2 = temp2 & vbCrLf & "Alternate Stage Rel Loader Data" & vbCrLf
            temp = Int32.Parse(ReadFromFile(offset + 18, 2), Globalization.NumberStyles.HexNumber) + 3
        End If
        For work1 = 0 To temp
            temp2 &= ReadFromFile(offset + work1 * 8, 4) & " "
            temp2 &= ReadFromFile(offset + work1 * 8 + 4, 4) & vbCrLf
        Next
        NewTextForm.Show()
        NewTextForm.TextBox1.Text = temp2
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        openFile()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        MsgBox("Program made by Sample Author")
    End Sub

#Region "Variables"

    ''' <summary>
    ''' ASL code as hex text, two digits per byte. Length / 2 is the byte count that AddASLCode and
    ''' ReplaceASL pass to AddLine.
    ''' </summary>
    Public UsaCode As String = "C23FA360000000249162000090E200049182000890620010912200147D8000263C602F706063726980E100207C033800408200D43C602F536063544780E100447C033800408200C080E100483D60DFDF616BDFDF7CE758383D60805A616B7D00816B0000806B0000892B0004880B00052C030DED418200907C03380041820014396B00081D2900087D6B48144BFFFFD82C09000041820030396B0008A0EB00003C60815E60638420A06300027C0718004182000C3929FFFF4BFFFFD8886B0003480000242C0000004182003C3C60815E606325D0806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E50606341439066FFFE38A5FFFE38C600027D8FF1208162000080E20004818200088062001081220014380000006000000000000000460000100000000044000000005A7D00662000010000000000000DEDFADEDEADE000000080008000"
    Public UsaNewCode As String = "C23FA360000000309162000090E200049182000890620010912200143C60707260636F6A80E100207C0338004082013C3C602F736063745F80E100327C033800418200243C602F536063544780E100377C0338004082011439800ACE80E1003B4800000880E100363D60DFDF616BDFDF7CE758383D60805A616B7CB42C0C0ACE40820008396BFFFC816B0000806B0000892B0004880B00052C030DED418200CC7C03380041820014396B00081D2900087D6B48144BFFFFD82C0900004182005C396B0008A0EB00003C60815E60638420A06300023D408059894A82F82C0A0001408200183D408059A14A82FA2C0A000041820010480000147CE718394082000C3929FFFF4BFFFFB43D408059B16A82FA886B0003480000242C0000004182004C3C60815E606325D0806300007D2303D67D2049D67C69181038E05F417CE71A14C23FA3600000002A9162000090E200049182000890620010912200143C60707260636F6A80E100207C033800408201103C602F736063745F80E100327C033800418200243C602F536063544780E100377C033800408200E839800ACE80E1003B4800000880E100363D60DFDF616BDFDF7CE758383D60805A616B7CB42C0C0ACE40820008396BFFFC816B0000806B0000892B0004880B00052C030DED418200A07C03380041820014396B00081D2900087D6B48144BFFFFD82C09000041820030396B0008A0EB00003C60815E60638420A06300027C0718004182000C3929FFFF4BFFFFD8886B0003480000242C0000004182004C3C60815E606325D0806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E726063656C2C0C0ACE4082000C3C602E50606341439066FFFE38A5FFFE38C600028162000080E20004818200088062001081220014380000006000000000000000C294AC3000000002980300443D808059980C82F800000000C2105FE800000002806DBDB03D808059926C82F800000000460000100000000044000000005A7CB0662000010000000000000DEDFADEDEADE000000080008000460000100000000044000000005A7CB4662000010000000000000DEDFADEDEADE000000080008000"

    Public UsaNewCode_v1 As String = "C23FA360000000249162000090E200049182000890620010912200147D8000263C602F706063726980E100207C033800408200D43C602F536063544780E100447C033800408200C080E100483D60DFDF616BDFDF7CE758383D60805A616B7D00816B0000806B0000892B0004880B00052C030DED418200907C03380041820014396B00081D2900087D6B48144BFFFFD82C09000041820030396B0008A0EB00003C60815E60638420A06300027C0718004182000C3929FFFF4BFFFFD8886B0003480000242C0000004182003C3C60815E606325D0806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E50606341439066FFFE38A5FFFE38C600027D8FF1208162000080E20004818200088062001081220014380000006000000000000000460000100000000044000000005A7D00662000010000000000000DEDFADEDEADE000000080008000"
    Public UsaNewCode_v2 As String = "C23FA3600000002A9162000090E200049182000890620010912200143C60707260636F6A80E100207C033800408201103C602F736063745F80E100327C033800418200243C602F536063544780E100377C033800408200E839800ACE80E1003B4800000880E100363D60DFDF616BDFDF7CE758383D60805A616B7CB42C0C0ACE40820008396BFFFC816B0000806B0000892B0004880B00052C030DED418200A07C03380041820014396B00081D2900087D6B48144BFFFFD82C09000041820030396B0008A0EB00003C60815E60638420A06300027C0718004182000C3929FFFF4BFFFFD8886B0003480000242C0000004182004C3C60815E606325D0806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E726063656C2C0C0ACE4082000C3C602E50606341439066FFFE38A5FFFE38C600028162000080E200048182000880620010812200143800000000000000460000100000000044000000005A7CB0662000010000000000000DEDFADEDEADE000000080008000460000100000000044000000005A7CB4662000010000000000000DEDFADEDEADE000000080008000"

    Public UsaNewCodeEXP As String = "C23FA360000000389162000090E200049182000890620010912200143C604C656063676180E100207C033800408201803C602F736063745F80E100327C033800418200403C602F536063544780E100377C0338004082015839800ACE80E1003B7CEB86702C0B455840A2004470EB00FF2C0B00614180004438E7FFE04800003C80E100367CEB86702C0B657840A200203D6020207CEB381070EB00FF2C0B00614180001838E7FFE0480000103D60DFDF616BDFDF7CE758383D60805A616B7CB42C0C0ACE40820008396BFFFC816B0000806B0000892B0004880B00052C030DED418200CC7C03380041820014396B00081D2900087D6B48144BFFFFD82C0900004182005C396B0008A0EB00003C608058606358B8A06300023D408059894A82F82C0A0001408200183D408059A14A82FA2C0A000041820010480000147C0718004182000C3929FFFF4BFFFFB43D408059B16A82FA886B0003480000242C0000004182004C3C608058606358BC806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E726063656C2C0C0ACE4082000C3C602E50606341439066FFFE38A5FFFE38C600028162000080E200048182000880620010812200143800000000000000C294AC3000000002980300443D808059980C82F800000000C2105FE800000002806DBDB03D808059926C82F800000000460000100000000044000000005A7CB0662000010000000000000DEDFADEDEAD"
    ''' <summary>
    ''' PAL counterpart of UsaCode, chosen by AddASLCode and ReplaceASL.
    ''' </summary>
    Public EuroCode As String = "C23FD168000000249162000090E200049182000890620010912200147D8000263C602F706063726980E100207C033800408200D43C602F536063544780E100447C033800408200C080E100483D60DFDF616BDFDF7CE758383D60805A616B7D00816B0000806B0000892B0004880B00052C030DED418200907C03380041820014396B00081D2900087D6B48144BFFFFD82C09000041820030396B0008A0EB00003C60814C6063B69CA06300027C0718004182000C3929FFFF4BFFFFD8886B0003480000242C0000004182003C3C60815D60634430806300007D2303D67D2049D67C69181038E05F417CE71A14B0E6FFFC3C602E50606341439066FFFE38A5FFFE38C600027D8FF1208162000080E20004818200088062001081220014380000006000000000000000460000100000000044000000005A7D00662000010000000000000DEDFADEDEADE000000080008000"

#End Region

End Class
