Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Path used by Save. It stays empty until a save dialog returns a file, and while it is empty,
    ''' Save prompts for one.
    ''' </summary>
    Dim fName As String
    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reads Format.cfg from the working directory, one entry per line as name~template|x|y|z. The
    ''' name goes to lst and the rest to lstf, so the two lists correspond by index. A line without
    ''' "~", such as a blank one, is skipped.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim reader As StreamReader = New StreamReader(".\Format.cfg")
            While reader.Peek <> -1
                Dim text As String = reader.ReadLine
                Dim splitstring() As String = text.Split("~")
                If splitstring.Length > 1 Then
                    lst.Items.Add(splitstring(0))
                    lstf.Items.Add(splitstring(1))
                End If
            End While
            reader.Close()
        Catch
            MsgBox("''Format.cfg'' not found.")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every Timer1 tick (500 ms), so holding F8 across several ticks adds one line per
    ''' tick. Any nonzero key state counts as pressed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim keyState As Short = ProcessMemoryReaderApi.GetAsyncKeyState(Keys.F8)
        If keyState <> 0 Then
            Dim usedProc As Process
            Dim target As Process = Nothing
            Dim count As Integer = 0
            Dim processes() As Process = Process.GetProcessesByName("gta_sa")
            ' Counts the matching processes and keeps the last one. Only a single match is read;
            ' two or more matches do nothing and show no message.
            For Each usedProc In processes
                count = count + 1
                target = usedProc
            Next
            If count = 0 Then
                MessageBox.Show("San Andreas Is Not Running.", "Error!")
            ElseIf count = 1 Then
                Dim pmr As New ProcessMemoryReader
                pmr.ReadProcess = target
                pmr.OpenProcess()
                Dim bytesRead As Integer
                ' Reads a pointer at a fixed address and follows it at +&H14 to a second pointer.
                ' The three position floats lie 4 bytes apart from there, at +&H30, +&H34 and
                ' +&H38.
                Dim pointer As Long = pmr.GetLong(&HB6F5F0, 8, bytesRead)
                Dim entityadd As Long = pmr.GetLong(pointer + &H14, 4, bytesRead)
                xcordpos.Text = Convert.ToString(pmr.GetSingle(entityadd + &H30, 8, bytesRead))
                ycordpos.Text = Convert.ToString(pmr.GetSingle(entityadd + &H34, 8, bytesRead))
                zcordpos.Text = Convert.ToString(pmr.GetSingle(entityadd + &H38, 8, bytesRead))
                pmr.CloseHandle()
                ' Called only after all three position boxes are refreshed, because
                ' AppendFormattedLine builds its line from their text.
                AppendFormattedLine()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the template with each position plus its offset. "+" between the box text and the
    ''' Double from Val adds numerically, so position 100.5 with offset "2" writes 102.5. A blank or
    ''' non-numeric offset gives 0. Every occurrence of each placeholder is replaced, then the
    ''' result is trimmed and ended with a newline.
    ''' </summary>
    Private Sub AppendFormattedLine()
        Dim formater As String
        formater = fomatt.Text
        formater = formater.Replace("#xcord#", xcordpos.Text + Val(xcordd.Text))
        formater = formater.Replace("#ycord#", ycordpos.Text + Val(ycordd.Text))
        formater = formater.Replace("#zcord#", zcordpos.Text + Val(zcordd.Text))
        formater = formater.Trim()
        maint.Text += formater + Environment.NewLine

    End Sub
    Private Sub maint_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles maint.TextChanged


    End Sub


    ''' <summary>
    ''' Loads the clicked lstf entry into the editor fields and selects the name at the same index
    ''' in lst.
    ''' </summary>
    Private Sub lstf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstf.Click
        Try
            Dim fstring As String
            Dim fsplitstring() As String

            fstring = lstf.SelectedItem
            ' The template must not contain "|", or the offsets shift. For example, "tp #xcord#
            ' #ycord# #zcord#|0|0|1" yields offsets 0, 0 and 1. With nothing selected or fewer
            ' than four fields, the exception is swallowed and fields already assigned keep their
            ' new values.
            fsplitstring = fstring.Split("|")
            fomatt.Text = fsplitstring(0)
            xcordd.Text = fsplitstring(1)
            ycordd.Text = fsplitstring(2)
            zcordd.Text = fsplitstring(3)
            namef.Text = lst.Items.Item(lstf.SelectedIndex)
            lst.SelectedIndex = lstf.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors lstf_Click, starting from the name list. It depends on both lists sharing indices.
    ''' </summary>
    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            Dim fstring As String
            Dim fsplitstring() As String
            namef.Text = lst.SelectedItem

            fstring = lstf.Items.Item(lst.SelectedIndex)
            fsplitstring = fstring.Split("|")
            fomatt.Text = fsplitstring(0)
            xcordd.Text = fsplitstring(1)
            ycordd.Text = fsplitstring(2)
            zcordd.Text = fsplitstring(3)
            lstf.SelectedIndex = lst.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds to both lists together to keep them parallel. Nothing reaches Format.cfg until its Save
    ''' button is pressed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        lst.Items.Add(namef.Text)
        lstf.Items.Add(fomatt.Text + "|" + xcordd.Text + "|" + ycordd.Text + "|" + zcordd.Text)
    End Sub

    ''' <summary>
    ''' Removes the selected item from each list. The list click handlers keep both selections at
    ''' the same index.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If lst.SelectedIndex <> -1 Then lst.Items.RemoveAt(lst.SelectedIndex)
        If lstf.SelectedIndex <> -1 Then lstf.Items.RemoveAt(lstf.SelectedIndex)
        namef.Text = ""
        fomatt.Text = ""
    End Sub

    ''' <summary>
    ''' Rewrites Format.cfg from the lists, separating entries with Lf and leaving none after the
    ''' last. WriteLine then ends the file with one line break. The file is opened only once the
    ''' text is built, so a failure leaves it as it was and shows the could-not-save message.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim str As String = ""
        Try
            For x As Integer = 0 To lst.Items.Count - 1
                If x = lst.Items.Count - 1 Then
                    str += lst.Items.Item(x) + "~" + lstf.Items.Item(x)
                Else
                    str += lst.Items.Item(x) + "~" + lstf.Items.Item(x) & ControlChars.Lf
                End If
            Next
            Dim writer As StreamWriter = New StreamWriter(".\Format.cfg")
            writer.WriteLine(str)
            writer.Flush()
            writer.Close()
        Catch
            MsgBox("''Format.cfg'' could not be saved.")
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        About.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only letters are blocked, so digits, signs, points and pasted text still get through. Val in
    ''' AppendFormattedLine then reads just the leading number.
    ''' </summary>
    Private Sub xcordd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles xcordd.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub ycordd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ycordd.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub zcordd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles zcordd.KeyPress
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Prompts only while fName is empty. A cancelled first dialog leaves FileName empty, which
    ''' compares equal to Nothing, so nothing is written. Otherwise the file is overwritten.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If fName = Nothing Then
            Save.ShowDialog()
            fName = Save.FileName
        End If

        If Save.FileName <> Nothing Then
            Dim writer As StreamWriter = New StreamWriter(fName)
            writer.WriteLine(maint.Text)
            writer.Flush()
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Always prompts and stores the chosen path in fName, so later Save clicks write to that file
    ''' without asking. A cancelled dialog writes nothing and keeps fName.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Save.ShowDialog() <> DialogResult.OK Then Return
        fName = Save.FileName

        If Save.FileName <> Nothing Then
            Dim writer As StreamWriter = New StreamWriter(fName)
            writer.WriteLine(maint.Text)
            writer.Flush()
            writer.Close()
        End If
    End Sub
End Class
