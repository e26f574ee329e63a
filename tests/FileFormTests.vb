''' <summary>
''' Drives FileForm in xunit tests the way a user would: each test shows a form, fakes taps by
''' calling the protected Control event methods through reflection, then reads private fields, drawn
''' pixels or the registry to check the result. The wizard stores each alert's answers under a
''' numbered key below Settings, found by wizardkey and read by saved, so the constructor clears
''' Settings first. File-list tests point the form at a throwaway folder through the DEVICE_ROOT
''' environment variable before the form is made. SIP.Visible is shared state that the focus test
''' reads after the text box gains and loses focus.
''' </summary>
Public Class FileFormTests

    ' Each test starts from a registry with no alerts saved
    Public Sub New()
        ' False keeps DeleteSubKeyTree from throwing when Settings is not there yet, as on the
        ' first run.
        wizardkey().DeleteSubKeyTree("Settings", False)
    End Sub

    ' The wizard's key below Software, reached down the one chain of keys it made
    Shared Function wizardkey() As RegistryKey
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software")
        ' Descends only while the key has exactly one child and no Settings child. A second
        ' sibling anywhere stops the walk at that level. And does not short-circuit, so OpenSubKey
        ' runs even when the count is not 1.
        Do While key.SubKeyCount = 1 And key.OpenSubKey("Settings") Is Nothing
            key = key.CreateSubKey(key.GetSubKeyNames()(0))
        Loop
        Return key
    End Function

    Shared Function saved(ByVal n As Integer, ByVal name As String) As Object
        ' The alert's numbered key must already exist, so call this only after the form has saved
        ' an answer for alert n.
        Return wizardkey().OpenSubKey("Settings\" & n).GetValue(name)
    End Function

    Shared Function newform() As FileForm
        Dim form As New FileForm
        form.Show()
        ' Lets the form handle its pending messages, such as painting, before the first tap is
        ' faked.
        Application.DoEvents()
        Return form
    End Function

    Shared Function field(ByVal form As FileForm, ByVal name As String) As Object
        Return GetType(FileForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Shared Sub raise(ByVal ctl As Control, ByVal name As String, ByVal args As EventArgs)
        ' Invoking the virtual On method on the instance runs any override and raises the event to
        ' the form's handlers, just as a real mouse action would.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {args})
    End Sub

    ' A tap: the control's MouseDown at x, y, then its Click
    Shared Sub tap(ByVal ctl As Control, Optional ByVal x As Integer = 1, Optional ByVal y As Integer = 1)
        raise(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        raise(ctl, "OnClick", EventArgs.Empty)
    End Sub

    ' Menu cell n, then ticks through to the file entry screen of that alert
    Shared Sub gotofileentry(ByVal form As FileForm, ByVal n As Integer)
        ' Cells are 78 pixels apart across and 40 down, three to a row. For example n = 5 taps at
        ' x 20 + 2*78 = 176, y 110 + 1*40 = 150.
        tap(form.PBMenu, 20 + (n Mod 3) * 78, 110 + (n \ 3) * 40)
        For cnt As Integer = 1 To 5
            tap(form.Pbyesnotick)
        Next
    End Sub

    ' How many white pixels the control draws in area
    Shared Function whites(ByVal ctl As Control, ByVal area As Rectangle) As Integer
        ' Checks only the blue channel, so any colour whose blue is above 240 counts. Right and
        ' Bottom are included, so a 70 by 36 area tests 71 * 37 pixels.
        Dim shot As New Bitmap(ctl.Width, ctl.Height)
        ctl.DrawToBitmap(shot, New Rectangle(0, 0, ctl.Width, ctl.Height))
        Dim white As Integer = 0
        For x As Integer = area.Left To area.Right
            For y As Integer = area.Top To area.Bottom
                If shot.GetPixel(x, y).B > 240 Then white = white + 1
            Next
        Next
        Return white
    End Function

    ' A folder that stands in for the device's storage, searched by the file list
    Shared Sub devicefolder(ByVal ParamArray names() As String)
        ' A new random folder on every call, so a later call within one test replaces the files
        ' the form sees.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each name As String In names
            ' Every name gets a copy of the same wav, whatever its extension, so each listed file
            ' is playable audio.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Alarm1.wav"), Path.Combine(folder, name))
        Next
        Environment.SetEnvironmentVariable("DEVICE_ROOT", folder)
    End Sub

    <Fact>
    Sub start_shows_the_nine_titles_and_defaults()
        Dim form As FileForm = newform()
        Assert.True(form.PanelMainMenu.Visible)
        For n As Integer = 0 To 8              ' something white is drawn in each cell
            ' Same grid as gotofileentry, but starting at the cell corner (12, 101) rather than a
            ' point inside it.
            Assert.True(whites(form.PBMenu, New Rectangle(12 + (n Mod 3) * 78, 101 + (n \ 3) * 40, 70, 36)) > 20, "cell " & n)
        Next
        Dim sadata() As FileForm.sa = field(form, "sadata")
        ' Alert 0 alone starts with repeating 0. Alerts 1 to 8 start with repeating 1 and mode 1.
        Assert.Equal(0, sadata(0).repeating)
        For n As Integer = 1 To 8
            Assert.Equal(1, sadata(n).repeating)
            Assert.Equal(1, sadata(n).mode)
        Next
    End Sub

    <Fact>
    Sub menu_tap_shows_info_and_about()
        Dim form As FileForm = newform()
        tap(form.PBMenu, 50, 100)              ' above the grid: nothing
        Assert.True(form.PanelMainMenu.Visible)
        ' Second row, middle column, which is cell 4. (180, 190) below is the third row, last
        ' column, which is cell 8.
        tap(form.PBMenu, 100, 150)
        Assert.True(form.PanelYesNo.Visible)
        Assert.Contains("The Other settings", field(form, "mytext"))
        tap(form.pbyesnoback)
        Assert.True(form.PanelMainMenu.Visible)
        tap(form.PBMenu, 180, 190)
        Assert.Contains("Designed, developed", field(form, "mytext"))
        tap(form.Pbyesnotick)
        Assert.True(form.PanelMainMenu.Visible)
    End Sub

    <Fact>
    Sub answers_are_kept_in_the_registry()
        Dim form As FileForm = newform()
        tap(form.PBMenu, 20, 110)              ' Clock skips the system repeat question
        tap(form.Pbyesnotick)
        Assert.Equal(3, field(form, "mode"))   ' additionalyesno
        tap(form.pbyesnoback)
        Assert.True(form.PanelMainMenu.Visible)

        tap(form.PBMenu, 100, 110)             ' Calendar
        tap(form.Pbyesnotick)
        tap(form.pbxbtm)                       ' no system repeat
        Assert.Equal(0, saved(1, "rg"))
        tap(form.pbxbtm)                       ' no additional alerts
        Assert.Equal(1, saved(1, "m"))
        ' Each back from here steps the private mode field through the wizard screens in reverse
        ' order.
        tap(form.pbyesnoback)                  ' thankyou back to diminish
        Assert.Equal(16, field(form, "mode"))
        For Each back As Integer In {12, 14, 13, 11}  ' play, interval, repeat, delay
            tap(form.pbyesnoback)
            Assert.Equal(back, field(form, "mode"))
        Next
        tap(form.pbyesnoback)
        tap(form.Pbyesnotick)                  ' use the volume setting
        Assert.Equal(1, saved(1, "u"))
        form.tbupdown.Text = "50"
        tap(form.Pbyesnotick)
        ' A volume of 50 typed in the box is stored as 128.
        Assert.Equal(128, saved(1, "v"))
        For cnt As Integer = 1 To 4            ' delay, repeat, interval, play
            tap(form.Pbyesnotick)
        Next
        tap(form.pbxbtm)                       ' no diminish, then escalate
        Assert.Equal(0, saved(1, "pa"))
        tap(form.Pbyesnotick)
        Assert.Equal(1, saved(1, "pa"))
        tap(form.pbyesnoback)
        tap(form.Pbyesnotick)                  ' diminish
        Assert.Equal(2, saved(1, "pa"))
        tap(form.Pbyesnotick)
        Assert.True(form.PanelMainMenu.Visible)

        tap(form.PBMenu, 100, 110)
        tap(form.Pbyesnotick)
        tap(form.Pbyesnotick)
        tap(form.Pbyesnotick)                  ' additional alerts
        Assert.Equal(2, saved(1, "m"))

        ' A fresh, unshown form loads sadata from the registry, so these values prove the answers
        ' persist.
        Dim sadata() As FileForm.sa = field(New FileForm, "sadata")
        Assert.Equal(2, sadata(1).mode)
        Assert.Equal(128, sadata(1).volume)
        Assert.Equal(2, sadata(1).pattern)
        Assert.Equal(1, sadata(1).repeating)
    End Sub

    <Fact>
    Sub number_box_steps()
        Dim form As FileForm = newform()
        gotofileentry(form, 1)
        tap(form.Pbyesnotick)
        tap(form.pbxbtm)                       ' straight to delay
        Assert.Equal("0", form.tbupdown.Text)
        ' x 10 steps the box down and x 200 steps it up. Down from 0 stays at 0, so 0, 1, 2, 1
        ' leaves "1".
        tap(form.pbupdown, 10, 20)
        Assert.Equal("0", form.tbupdown.Text)
        tap(form.pbupdown, 200, 20)
        tap(form.pbupdown, 200, 20)
        tap(form.pbupdown, 10, 20)
        Assert.Equal("1", form.tbupdown.Text)
        tap(form.pbyesnoback)
        tap(form.Pbyesnotick)                  ' the volume entry
        form.tbupdown.Text = "90"
        tap(form.pbupdown, 200, 20)
        tap(form.pbupdown, 200, 20)
        ' On the volume screen a step is 10 and the top is 100, so 90 goes to 100 and then stays
        ' at 100. One step down gives 90.
        Assert.Equal("100", form.tbupdown.Text)
        tap(form.pbupdown, 10, 20)
        Assert.Equal("90", form.tbupdown.Text)
    End Sub

    <Fact>
    Sub file_entry_keeps_typed_text()
        Dim form As FileForm = newform()
        gotofileentry(form, 2)
        raise(form.tbtext, "OnGotFocus", EventArgs.Empty)
        Assert.True(SIP.Visible)
        ' Focus raises the box from 176 to 145 while the keyboard flag is up. Back on this screen
        ' it returns to 176.
        Assert.Equal(145, form.tbtext.Top)
        form.tbtext.Text = "\My Documents\wake up.wav"
        tap(form.pbtinytick)
        Assert.Equal("\My Documents\wake up.wav", saved(2, "f"))
        Assert.False(SIP.Visible)
        tap(form.pbyesnoback)                  ' back to the file entry screen
        Assert.Equal(176, form.tbtext.Top)
        Assert.Equal("\My Documents\wake up.wav", form.tbtext.Text)
    End Sub

    <Fact>
    Sub file_list_scrolls_by_one_row()
        ' notes.txt must not be listed. The other five all appear, in any order, so maxfile, the
        ' last index, is 4.
        devicefolder("a.wav", "b.wav", "c.wav", "d.wma", "e.mp3", "notes.txt")
        Dim form As FileForm = newform()
        gotofileentry(form, 1)
        tap(form.Pbtext, 100, 20)              ' left of the ?: nothing
        Assert.True(form.PanelYesNo.Visible)
        tap(form.Pbtext, 200, 20)
        Assert.True(form.PanelFileList.Visible)
        Dim names() As String = CType(field(form, "file"), String()).Take(5).Select(Function(f) Path.GetFileName(f)).ToArray()
        Assert.Equal({"a.wav", "b.wav", "c.wav", "d.wma", "e.mp3"}, names.OrderBy(Function(f) f))
        Assert.Equal(4, field(form, "maxfile"))
        tap(form.pbdown)
        tap(form.pbdown)
        ' Scrolling stops at startat 2 with maxfile 4, so rows 2 to 4 are on screen and the down
        ' arrow hides after the repaint.
        Assert.Equal(2, field(form, "startat"))
        form.PBFile.Refresh()
        Assert.False(form.pbdown.Visible)
        tap(form.pbdown)                       ' stays with the last row in view
        Assert.Equal(2, field(form, "startat"))
        tap(form.pbup)
        Assert.Equal(1, field(form, "startat"))
    End Sub

    <Fact>
    Sub chosen_file_is_stored()
        devicefolder("a.wav", "b.wav", "c.wav")
        Dim form As FileForm = newform()
        gotofileentry(form, 3)
        tap(form.Pbtext, 200, 20)
        ' Rows are 25 pixels tall from y 115, so y 145 and y 158 both fall in row 1.
        tap(form.PBFile, 20, 115 + 25 + 5)     ' second row
        tap(form.PBFile, 20, 115 + 25 + 18)    ' its lower part
        Assert.Equal(1, field(form, "selected"))
        Dim chosen As String = CType(field(form, "file"), String())(1)
        tap(form.pbtick)
        Assert.Equal(chosen, saved(3, "f"))
        Assert.Equal(chosen, form.tbtext.Text)
        Assert.True(form.PanelYesNo.Visible)
        tap(form.Pbtext, 200, 20)
        tap(form.PBFile, 20, 115 + 5)
        ' Back after choosing row 0 leaves the stored file as it was.
        tap(form.pbback)
        Assert.Equal(chosen, saved(3, "f"))
    End Sub

    <Fact>
    Sub wav_row_plays_to_the_speaker()
        devicefolder("alarm.wav", "bell.wav")
        ' Deleted first, so only output written by this test can pass the size check.
        File.Delete("/tmp/speaker.raw")
        Dim form As FileForm = newform()
        gotofileentry(form, 1)
        tap(form.Pbtext, 200, 20)
        tap(form.PBFile, 20, 115 + 5)
        Dim waited As Integer = 0
        ' And binds tighter than Or, so the loop ends when the file has more than 1000 bytes or
        ' after about 100 waits of 50 ms.
        Do Until File.Exists("/tmp/speaker.raw") AndAlso New FileInfo("/tmp/speaker.raw").Length > 1000 Or waited > 100
            Threading.Thread.Sleep(50)
            waited = waited + 1
        Loop
        Assert.True(New FileInfo("/tmp/speaker.raw").Length > 1000)
    End Sub

    <Fact>
    Sub type_chooser_relists()
        devicefolder("a.wav", "b.wav", "run.exe", "setup.exe")
        Dim form As FileForm = newform()
        gotofileentry(form, 1)
        tap(form.Pbtext, 200, 20)
        tap(form.PBFile, 40, 65)               ' the heading
        ' The heading tap replaces the list with file type names, four entries with maxfile 3, and
        ' entry 2 is the exe type.
        Assert.Equal(3, field(form, "maxfile"))
        Assert.Equal("Programs (*.exe)", CType(field(form, "file"), String())(2))
        tap(form.PBFile, 20, 115 + 50 + 5)
        tap(form.pbtick)
        Dim names() As String = CType(field(form, "file"), String()).Take(2).Select(Function(f) Path.GetFileName(f)).ToArray()
        Assert.Equal({"run.exe", "setup.exe"}, names.OrderBy(Function(f) f))
        Assert.Equal("Programs (*.exe)", field(form, "extlist"))
        Assert.True(whites(form.PBFile, New Rectangle(30, 140, 170, 20)) > 20)   ' both rows are drawn

        devicefolder("a.wav", "b.wma")
        tap(form.PBFile, 40, 65)
        ' Row 0 lists both a.wav and b.wma, so maxfile is 1.
        tap(form.PBFile, 20, 115 + 5)          ' Audio, whose patterns follow ", "
        tap(form.pbtick)
        Assert.Equal(1, field(form, "maxfile"))

        devicefolder("a.wav")
        tap(form.PBFile, 40, 65)
        tap(form.PBFile, 20, 115 + 50 + 5)
        tap(form.pbtick)
        ' With no exe in the folder, extlist holds "No Files Found" instead of the type name.
        Assert.Equal("No Files Found", field(form, "extlist"))
    End Sub

End Class
