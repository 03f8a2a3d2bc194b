''' <summary>
''' Drives Form1 as the program shows it: real buttons, lists and boxes, a real F8 held on the X
''' display, and the stand-in game from stubs/. Modal dialogs are answered by a timer.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path, so relative reads and
    ''' writes of Format.cfg never meet another test's file.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private form As Form
    ''' <summary>
    ''' A Windows Forms timer ticks from the message loop, and a modal dialog runs its own loop, so
    ''' it still fires while ShowDialog blocks the test.
    ''' </summary>
    Private ReadOnly answerer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' By default each dialog is just closed; tests that need typing or a particular button assign
    ''' their own action here before clicking.
    ''' </summary>
    Private answer As Action(Of Form) = Sub(dialog) dialog.Close()
    ''' <summary>Each modal dialog seen: its type's name, its caption and its message.</summary>
    Private ReadOnly dialogs As New List(Of String)

    ''' <summary>
    ''' The working directory is set before any Form1 exists, so Form1's relative "Format.cfg"
    ''' resolves into folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        AddHandler answerer.Tick, AddressOf AnswerDialogs
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Stop()
        If form IsNot Nothing Then form.Dispose()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' ToArray snapshots the open forms first, because closing a dialog inside the loop would
        ' change the collection being walked.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If dialog.Modal Then
                ' The message is read from a non-public field named msgbox_text; a dialog without
                ' it, such as About, records an empty message, giving "About: About: ".
                Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                dialogs.Add(dialog.GetType().Name & ": " & dialog.Text & ": " & If(message Is Nothing, "", message.GetValue(dialog)))
                answer(dialog)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called with no lines, Format.cfg is left as it is, so a test can start with no file or
    ''' reload what a previous save wrote.
    ''' </summary>
    Private Sub Start(ByVal ParamArray formatLines() As String)
        If formatLines.Length > 0 Then File.WriteAllLines("Format.cfg", formatLines)
        form = New WindowsApplication1.Form1()
        form.Show()
        ' Pumping lets the form's load work and its first paint finish before a test inspects the
        ' controls.
        Pump(200)
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches nested controls too; Single throws when the name matches no control or several.
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Function Items(ByVal list As String) As String()
        Return Find(Of ListBox)(list).Items.Cast(Of String)().ToArray()
    End Function

    Private Sub Click(ByVal button As String)
        Find(Of Button)(button).PerformClick()
        Pump(100)
    End Sub

    Private Sub ClickRow(ByVal list As String, ByVal row As Integer)
        Dim box = Find(Of ListBox)(list)
        box.SelectedIndex = row
        ' OnClick is protected, so it is invoked by reflection to raise Click as a mouse click
        ' would; setting SelectedIndex alone raises no Click.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    Private Function Boxes(ByVal ParamArray names() As String) As String
        ' Joins the boxes' texts with commas, e.g. "Plain,#xcord# #ycord# #zcord#,1,2,3".
        Return String.Join(",", names.Select(Function(name) Find(Of TextBox)(name).Text))
    End Function

    ''' <summary>
    ''' DoEvents keeps the form and the answering timer running while the test thread waits; the 10
    ''' ms sleep avoids a busy spin.
    ''' </summary>
    Private Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Runs xdotool on the X display and keeps the form's messages flowing meanwhile.</summary>
    Private Shared Sub Xdotool(ByVal arguments As String)
        ' Polling HasExited instead of WaitForExit keeps the form processing the mouse and key
        ' events xdotool sends.
        Using xdotool = Process.Start("xdotool", arguments)
            While Not xdotool.HasExited
                Pump(50)
            End While
        End Using
        ' Gives the form time to react to the last events after xdotool has returned.
        Pump(600)
    End Sub

    <Fact>
    Public Sub StartFillsBothListsFromFormatCfg()
        ' The blank line and the line without a tilde are expected to be skipped silently; the
        ' text before the tilde goes to lst, the rest to lstf.
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "", "no separator", "Plain~#xcord# #ycord# #zcord#|1|2|3")
        Assert.Equal("Cords Compass", form.Text)
        Assert.Equal({"Teleport", "Plain"}, Items("lst"))
        Assert.Equal({"tp #xcord# #ycord# #zcord#|0|0|1", "#xcord# #ycord# #zcord#|1|2|3"}, Items("lstf"))
        Assert.Empty(dialogs)
    End Sub

    <Fact>
    Public Sub StartWithoutFormatCfgSaysNotFound()
        Start()
        Assert.Equal({"MessageBoxForm: WindowsApplication1: ''Format.cfg'' not found."}, dialogs)
        Assert.Empty(Items("lst"))
        Assert.Empty(Items("lstf"))
    End Sub

    <Fact>
    Public Sub PickingAnEntryInEitherListFillsTheBoxesAndSelectsTheSameRow()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "Plain~#xcord# #ycord# #zcord#|1|2|3")
        ClickRow("lstf", 1)
        ' The part after the format splits on '|' into the three offset boxes: 1, 2 and 3.
        Assert.Equal("Plain,#xcord# #ycord# #zcord#,1,2,3", Boxes("namef", "fomatt", "xcordd", "ycordd", "zcordd"))
        Assert.Equal(1, Find(Of ListBox)("lst").SelectedIndex)
        ClickRow("lst", 0)
        Assert.Equal("Teleport,tp #xcord# #ycord# #zcord#,0,0,1", Boxes("namef", "fomatt", "xcordd", "ycordd", "zcordd"))
        Assert.Equal(0, Find(Of ListBox)("lstf").SelectedIndex)
    End Sub

    <Fact>
    Public Sub AddPutsTheBoxesAtTheEndOfBothLists()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        Find(Of TextBox)("namef").Text = "Marker"
        Find(Of TextBox)("fomatt").Text = "m #xcord# #ycord# #zcord#"
        Find(Of TextBox)("zcordd").Text = "-2.5"
        ' The x and y offset boxes are not touched, so the expected 0|0 is what they hold after
        ' picking nothing.
        Click("Button2")
        Assert.Equal({"Teleport", "Marker"}, Items("lst"))
        Assert.Equal({"tp #xcord# #ycord# #zcord#|0|0|1", "m #xcord# #ycord# #zcord#|0|0|-2.5"}, Items("lstf"))
    End Sub

    <Fact>
    Public Sub DelTakesTheSelectedEntryOutOfBothLists()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "Plain~#xcord# #ycord# #zcord#|1|2|3")
        ClickRow("lst", 0)
        Click("Button3")
        Assert.Equal({"Plain"}, Items("lst"))
        Assert.Equal({"#xcord# #ycord# #zcord#|1|2|3"}, Items("lstf"))
    End Sub

    <Fact>
    Public Sub SaveUnderTheListsWritesWhatTheNextStartLoads()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "Plain~#xcord# #ycord# #zcord#|1|2|3")
        ClickRow("lst", 1)
        Click("Button5")
        Assert.Equal({"Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "Plain~#xcord# #ycord# #zcord#|1|2|3"}, File.ReadAllLines("Format.cfg"))
        ' A fresh Form1 then reads back the file the save just wrote.
        form.Dispose()
        Start()
        Assert.Equal({"Teleport", "Plain"}, Items("lst"))
        Assert.Equal({"tp #xcord# #ycord# #zcord#|0|0|1", "#xcord# #ycord# #zcord#|1|2|3"}, Items("lstf"))
        ' A row picked in the formats alone, as the arrow keys do, leaves the lists unequal after Del.
        Find(Of ListBox)("lstf").SelectedIndex = 0
        Click("Button3")
        Click("Button5")
        ' With two names but one format, saving shows this error and the file keeps its earlier
        ' content.
        Assert.Equal({"MessageBoxForm: WindowsApplication1: ''Format.cfg'' could not be saved."}, dialogs)
        Assert.Equal({"Teleport~tp #xcord# #ycord# #zcord#|0|0|1", "Plain~#xcord# #ycord# #zcord#|1|2|3"}, File.ReadAllLines("Format.cfg"))
    End Sub

    <Fact>
    Public Sub AnOffsetBoxRefusesLetters()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        Dim offset = Find(Of TextBox)("ycordd")
        ' Cleared so only typed characters count: of "a-1x.5", 'a' and 'x' are refused and "-1.5"
        ' remains.
        offset.Text = ""
        Dim centre = offset.PointToScreen(New Drawing.Point(offset.Width \ 2, offset.Height \ 2))
        ' Real key events are needed, since assigning Text would bypass the box's key filtering.
        Xdotool("mousemove " & centre.X & " " & centre.Y & " click 1 type a-1x.5")
        Assert.Equal("-1.5", offset.Text)
    End Sub

    <Fact>
    Public Sub SaveAsksForAFileOnceAndSaveAsAlways()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        Dim file = "first.txt"
        ' The lambda reads file each time it runs, so changing file later redirects the next
        ' dialog; it fills the editable combo box with the path and presses Save.
        answer = Sub(dialog)
                     dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = Path.Combine(folder, file)
                     dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "Save").PerformClick()
                 End Sub
        Dim maint = Find(Of TextBox)("maint")
        maint.Text = "tp 1 2 3" & Environment.NewLine & "tp 4 5 6"
        Click("Button4")
        Assert.Equal(1, dialogs.Count)
        Assert.Equal({"tp 1 2 3", "tp 4 5 6"}, IO.File.ReadAllLines(Path.Combine(folder, "first.txt")))
        maint.Text = "tp 7 8 9"
        ' A second Save writes the same file without asking, so the dialog count stays 1.
        Click("Button4")
        Assert.Equal(1, dialogs.Count)
        Assert.Equal({"tp 7 8 9"}, IO.File.ReadAllLines(Path.Combine(folder, "first.txt")))
        file = "second.txt"
        ' Save As asks again even though a file is already chosen.
        Click("Button1")
        Assert.Equal(2, dialogs.Count)
        Assert.Equal({"tp 7 8 9"}, IO.File.ReadAllLines(Path.Combine(folder, "second.txt")))
    End Sub

    <Fact>
    Public Sub AboutOpensTheAboutDialog()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        answer = Sub(dialog) dialog.Controls.OfType(Of Button)().Single(Function(button) button.Text = "OK").PerformClick()
        Click("Button6")
        Assert.Equal({"About: About: "}, dialogs)
    End Sub

    <Fact>
    Public Sub F8ReadsThePositionFromTheGameAndWritesTheTemplate()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        ClickRow("lstf", 0)
        ' Four levels up from the test assembly's folder is the root that holds stubs.
        Dim root = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(Form1Tests).Assembly.CodeBase).LocalPath), "..", "..", "..", ".."))
        ' The arguments are the x, y and z position the game process reports.
        Using game = Process.Start(New ProcessStartInfo(Path.Combine(root, "stubs", "bin", "gta_sa"), "100.5 -20.25 13") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            Try
                ' Waiting for its first output line means the process is ready before F8 is
                ' pressed.
                game.StandardOutput.ReadLine()
                ' F8 is held for 0.7 s so the form has time to see the key down.
                Xdotool("keydown F8 sleep 0.7 keyup F8")
            Finally
                ' Killed in Finally so the game process never outlives a failing assertion.
                game.Kill()
                game.WaitForExit()
            End Try
        End Using
        Assert.Equal("100.5,-20.25,13", Boxes("xcordpos", "ycordpos", "zcordpos"))
        ' The z offset 1 from "|0|0|1" is added to the read 13, giving 14 in the template.
        Assert.StartsWith("tp 100.5 -20.25 14" & Environment.NewLine, Find(Of TextBox)("maint").Text)
        Assert.Empty(dialogs)
    End Sub

    <Fact>
    Public Sub F8WithoutTheGameSaysItIsNotRunning()
        Start("Teleport~tp #xcord# #ycord# #zcord#|0|0|1")
        ClickRow("lstf", 0)
        Xdotool("keydown F8 sleep 0.7 keyup F8")
        ' Contains leaves room for other dialogs shown while F8 is held.
        Assert.Contains("MessageBoxForm: Error!: San Andreas Is Not Running.", dialogs)
        ' Without a position read, nothing is written to the template box.
        Assert.Equal("", Find(Of TextBox)("maint").Text)
    End Sub
End Class
