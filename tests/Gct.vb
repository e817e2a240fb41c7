<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Builds .gct files from Form1's own loader texts, starts Form1 on them and answers its dialogs.
''' </summary>
Public Module Gct
    Public ReadOnly Codes As New Form1()
    Public Const Head As String = "00D0C0DE00D0C0DE"
    Public Const Tail As String = "F000000000000000"

    ''' <summary>
    ''' A stage entry: header line (4 name bytes, combo count, randoms, 0000), then its combo lines.
    ''' </summary>
    Public Function Stage(ByVal name As String, ByVal randoms As Integer, ParamArray combos() As String) As String
        Return String.Concat(name.Select(Function(c) AscW(c).ToString("X2"))) & combos.Length.ToString("X2") & randoms.ToString("X2") & "0000" & String.Concat(combos)
    End Function

    ''' <summary>
    ''' The loader text with the stages in its first data block and the count line set to match.
    ''' </summary>
    Public Function WithStages(ByVal code As String, ParamArray stages() As String) As String
        Dim body As String = String.Concat(stages)
        Dim at As Integer = code.IndexOf("6620000100000000")
        Return code.Substring(0, at) & "6620" & (body.Length \ 16 + 1).ToString("X4") & "00000000" & body & code.Substring(at + 16)
    End Function

    ''' <summary>
    ''' Makes a fresh working folder holding RSBE01.gct (header, body, end line; or the raw bytes given).
    ''' </summary>
    Public Sub NewFolder(ByVal body As String, Optional ByVal raw As Boolean = False)
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "asltool-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        WriteHex("RSBE01.gct", If(raw, body, Head & body & Tail))
    End Sub

    Public Sub WriteHex(ByVal name As String, ByVal hex As String)
        IO.File.WriteAllBytes(name, Form1.HexStringToByteArray(hex))
    End Sub

    Public Function FileHex(Optional ByVal name As String = "RSBE01.gct") As String
        Return BitConverter.ToString(IO.File.ReadAllBytes(name)).Replace("-", "")
    End Function

    ''' <summary>
    ''' Starts Form1 as the program does: shown, so its Load opens the file in the working folder.
    ''' </summary>
    Public Function Start() As Form1
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The stage names in Form1's list, in order.
    ''' </summary>
    Public Function Listed(ByVal form As Form1) As String()
        Return form.ListBox1.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Raises an event through the control's own On... method, e.g. Raise(label, "OnDoubleClick").
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal method As String, Optional ByVal e As EventArgs = Nothing)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {If(e, EventArgs.Empty).GetType()}, Nothing) _
            .Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    Public Sub Enter(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Runs action and answers each modal dialog it opens, in order: types the answer (if any) into
    ''' the dialog's text or file name box, then presses OK or Open. Returns each dialog's message.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ParamArray answers() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Return
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                seen.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                Dim answer As String = If(seen.Count <= answers.Length, answers(seen.Count - 1), Nothing)
                Dim controls As List(Of Control) = dialog.Controls.Cast(Of Control)().ToList()
                Dim box As Control = controls.FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                If answer IsNot Nothing Then box.Text = answer
                CType(controls.First(Function(c) TypeOf c Is Button AndAlso (c.Text = "OK" Or c.Text = "Open")), Button).PerformClick()
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function
End Module
