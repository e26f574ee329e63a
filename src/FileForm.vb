' Runs a touch-screen settings wizard that edits nine alert slots and stores each slot in its own
' registry subkey. Tapping a tile on the menu picture sets selectedmenu, and the mode field then
' drives everything else. preparemode shows the panel for the current mode and records where the
' tick, cross and back buttons lead. pbtick_Click moves between modes and saves answers through
' updateitem and setsetting. The file-list screens fill the shared file array, which the Paint and
' Click handlers read through maxfile, startat and selected; drawscreen stops painting while a
' screen is being switched.
Imports System.IO
Public Class FileForm

    Private Const MAXTABS As Short = 9
    ' Stuff for tabs

    Public Sub New()
        MyBase.New()

        ' Nine titles fill indices 0 to 8 of the ten-element mymenu array and are placed before
        ' InitializeComponent. Index 9 keeps an empty title, so the menu grid draws a blank tenth
        ' cell and the click handler turns index 9 into "no selection".
        mymenu(0).title = "Clock"
        mymenu(1).title = "Calendar"
        mymenu(2).title = "Tasks"
        mymenu(3).title = "PI Alarm Notes"
        mymenu(4).title = "Other"
        mymenu(5).title = "SMS"
        mymenu(6).title = "Missed Call"
        mymenu(7).title = "Voice Mail"
        mymenu(8).title = "About"

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' All the code should go under this line as otherwise it will be deleted by the Designer.
        mode = modes.menu
        preparemode()
        getsettings()
        setsettings()
    End Sub

    Dim mysip As New SIP
    ' File List stuff
    Dim extlist As String = "Audio Files(.wav,.wma,.mp*)"
    ''' <summary>
    ''' Holds either the four file-type choices or the full paths found by the search. It is indexed
    ''' from 0 to maxfile, and entries above maxfile are ignored.
    ''' </summary>
    Dim file(10000) As String
    Dim exts() As String = {"*.wav", "*.wma", "*.mp*"}
    Dim myexts() As String = {"Audio (*.wav, *.wma, *.mp*)", "Windows Media (*.wm?)", "Programs (*.exe)", "All Files (*.*)"}
    ''' <summary>
    ''' maxfile is the last used index in file, so -1 means an empty list. startat is the index
    ''' shown in the first of three visible rows. selected is an absolute index into file, with -1
    ''' meaning nothing is chosen.
    ''' </summary>
    Dim maxfile As Integer = 0
    Dim startat As Integer = 0
    Dim mousex As Integer = 0
    Dim mousey As Integer = 0
    Dim selected As Integer = -1
    Dim firsttime As Boolean = False
    Dim pbcurrent As PictureBox
    ''' <summary>
    ''' Designer controls do not exist yet when field initializers run, so this starts as Nothing.
    ''' That is why preparemode checks panelcurrent before hiding it.
    ''' </summary>
    Dim panelcurrent As Panel = PanelMainMenu
    Dim mytext As String
    ' Stuff used to ask the user questions
    Dim itemtoupdate
    ''' <summary>
    ''' Settings for each menu slot, indexed by selectedmenu. The settings loops touch only indices
    ''' 0 to 8.
    ''' </summary>
    Dim sadata(9) As sa
    Private mode As Integer = modes.fileselection
    ''' <summary>
    ''' These hold the modes that a tick, a cross or the back button leads to from the current
    ''' screen. Only preparemode sets them, so a screen that does not set one keeps the value left
    ''' by an earlier screen.
    ''' </summary>
    Dim nextmodeyes As Integer
    Dim nextmodeno As Integer
    Dim prevmode As Integer
    ''' <summary>
    ''' While this is False, the Paint handler draws nothing. This avoids painting half-prepared
    ''' controls during a mode change.
    ''' </summary>
    Dim drawscreen = True

    Enum modes
        menu = 0
        info
        systemrepeatyesno
        additionalyesno
        fileblurb
        fileblurb2
        fileentry
        fileselection
        typeselection
        volumeyesno
        volumeentry
        delay
        play
        repeat
        interval
        patternescalate
        patterndiminish
        thankyou
    End Enum
    Structure mymenuitem
        Dim title As String
        Dim image As Image
    End Structure
    Structure sa
        Dim mode As Integer
        Dim delay As Integer
        Dim repeat As Integer
        Dim interval As Integer
        Dim play As Integer
        Dim pattern As Integer
        Dim repeating As Integer
        Dim usevol As Integer
        Dim volume As Integer
        Dim filename As String
    End Structure

    Dim mymenu(9) As mymenuitem
    Dim selectedmenu As Integer = -1

    Shared Sub Main()
        Application.Run(New FileForm)
    End Sub
    ''' <summary>
    ''' Recurses depth-first through every subdirectory of startdir, appending each pattern's
    ''' matches after index maxfile in file.
    ''' </summary>
    Function populatefilelist(ByVal startdir As String)
        Dim subdirs() As String = Directory.GetDirectories(startdir)   ' Search any directores in this dir 
        For Each myext As String In exts                               ' For each of the wanted extensions
            Dim foundfiles() As String = Directory.GetFiles(startdir, myext) ' Get the files matching 
            If foundfiles.GetUpperBound(0) > -1 Then                   ' If we found some files
                foundfiles.CopyTo(file, maxfile + 1)                   ' Add them to the end of the out list 
                maxfile = maxfile + foundfiles.Length                  ' Work out the new last index
            End If
        Next
        For Each mydir As String In subdirs
            populatefilelist(mydir)                                    ' Recurse
        Next
    End Function

    Function populateexts()
        ' Clears the file list, then loads the four type descriptions as the list. maxfile becomes
        ' their upper bound of 3, so all four rows are selectable.
        Array.Clear(file, 0, file.GetUpperBound(0))    ' clear the array
        maxfile = 0
        startat = 0
        myexts.CopyTo(file, 0)                         ' Put the predefined extensions into the list 
        maxfile = myexts.GetUpperBound(0)
        pbup.Visible = False
    End Function
    Function nextbutton()
        ' Scrolls by one row rather than a page. The clamp keeps the last three rows filled: with
        ' maxfile = 5 and startat = 3, startat becomes 4, which fails the test (4 + 2 > 5), so it
        ' goes back to 3.
        startat = startat + 1                   ' Run the next peage
        If startat + 2 > maxfile Then
            startat = maxfile - 2
        End If
    End Function
    Function prevbutton()
        If startat > 0 Then                     ' If there is a previous page then get it
            startat = startat - 1
        End If
    End Function

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PBMenu.Paint, PBFile.Paint, pbyesno.Paint

        ' numofrows is the last row offset, so 2 means three rows are drawn.
        Dim numofrows As Integer = 2
        If drawscreen Then                      ' Unless told not to draw
            Dim mypos As RectangleF
            Dim mfnt As New Font("Tahoma", 10.75, FontStyle.Bold)
            Dim mybrush As SolidBrush = New SolidBrush(Color.White)
            Select Case mode

                ' Draws the prompt and then a grid of tiles three across, 78 pixels wide and 40
                ' pixels high, starting at (12, 105). A tile's index is lastcol + lastrow * 3,
                ' which matches the index the click handler computes.
                Case modes.menu : Dim mystring As String
                    Dim mysize As SizeF
                    Dim left As Integer = 30
                    Dim top As Integer = 49
                    e.Graphics.DrawString("Choose the type of alert to", mfnt, mybrush, left, top)
                    mysize = e.Graphics.MeasureString("Choose the type of alert to", mfnt)
                    top = 50 + mysize.Height
                    e.Graphics.DrawString("adjust the settings for:", mfnt, mybrush, left, top)

                    Dim lastcol As Integer = 0      ' Keep track of number across and down for buttons
                    Dim lastrow As Integer = 0

                    For Each item As mymenuitem In mymenu  ' For each menu item in array to display
                        top = 105 + lastrow * 40            ' Calculate top and left position of box
                        left = 12 + lastcol * 78
                        mybrush.Dispose()
                        ' The selected tile is drawn with the pressed-button bitmap, and its text
                        ' is nudged 3 pixels right and 2 pixels down onto that bitmap.
                        If lastcol + lastrow * 3 = selectedmenu Then    ' If current item selected setup brush properly
                            mybrush = New SolidBrush(Color.Yellow)
                            left = left + 3             ' Move text in slightly based on size onf the button bitmap
                            top = top + 2
                            e.Graphics.DrawImage(pbbutdn.Image, left - 7, top - 8)  ' Draw the selected button bitmap
                        Else
                            mybrush = New SolidBrush(Color.White)
                        End If
                        mysize = e.Graphics.MeasureString(item.title, mfnt)    ' Is the string too long
                        mystring = item.title
                        ' A title wider than 75 pixels is retried in 8pt. If it is still wider
                        ' than 70 pixels, it is cut at the last space, repeatedly, until the first
                        ' part fits. That part is drawn on one line and the rest on the line
                        ' below. For instance, if "PI Alarm Notes" is too wide, the first cut
                        ' tries "PI Alarm", and "Notes" goes on the second line.
                        If mysize.Width > 75 Then
                            mfnt.Dispose()
                            mfnt = New Font("Tahoma", 8, FontStyle.Bold)
                            mysize = e.Graphics.MeasureString(item.title, mfnt)
                            If mysize.Width > 70 Then
                                Dim splitat As Integer = mystring.Length
                                top = top - 4
                                While e.Graphics.MeasureString(item.title.Substring(0, splitat), mfnt).Width > 70
                                    splitat = item.title.Substring(0, splitat).LastIndexOf(" ")
                                End While
                                e.Graphics.DrawString(item.title.Substring(0, splitat), mfnt, mybrush, left, top)
                                mystring = item.title.Substring(splitat + 1)
                                top = top + mysize.Height - 2
                            End If
                        End If
                        e.Graphics.DrawString(mystring, mfnt, mybrush, left, top)
                        ' The font check relies on the 8pt font being the only smaller size used
                        ' in the loop. It restores 10.75pt so the next title is measured at normal
                        ' size.
                        If mfnt.Size = 8 Then               ' Back to the normal size for the next title
                            mfnt.Dispose()
                            mfnt = New Font("Tahoma", 10.75, FontStyle.Bold)
                        End If
                        lastcol = lastcol + 1
                        If lastcol = 3 Then
                            lastrow = lastrow + 1
                            lastcol = 0
                        End If
                    Next
                    mfnt.Dispose()
                    mfnt = New Font("Tahoma", 7, FontStyle.Regular)
                    left = 30
                    top = 230
                    e.Graphics.DrawString("SuperAlert PE (Phone Edition) Settings Wizard", mfnt, mybrush, left, top)
                    top = 245
                    e.Graphics.DrawString("    (c)2004 BrariTo Associates Ltd.", mfnt, mybrush, left, top)

                Case modes.info, modes.systemrepeatyesno, modes.additionalyesno, modes.fileblurb, modes.fileblurb2, modes.fileentry, modes.volumeyesno, modes.volumeentry, modes.delay, modes.play, modes.repeat, modes.interval, modes.patternescalate, modes.patterndiminish, modes.thankyou
                    Dim left As Integer = 30
                    Dim top As Integer = 50
                    ' The text box for mytext starts 20 pixels higher when the up/down control is
                    ' visible. This leaves room below it for the number entry.
                    mypos.X = 30
                    If pbupdown.Visible Then
                        mypos.Y = 70
                    Else
                        mypos.Y = 90
                    End If
                    mypos.Height = 150
                    mypos.Width = 180

                    mfnt.Dispose()
                    mfnt = New Font("Tahoma", 12, FontStyle.Bold)
                    ' selectedmenu must be a valid index here. Every mode in this case is reached
                    ' only after a tile has been picked.
                    e.Graphics.DrawString(mymenu(selectedmenu).title, mfnt, mybrush, left, top)
                    mfnt.Dispose()
                    mfnt = New Font("Tahoma", 8, FontStyle.Regular)
                    e.Graphics.DrawString(mytext, mfnt, mybrush, mypos)

                Case modes.fileselection, modes.typeselection     ' Select the type of file to list
                    Dim left As Integer = 30
                    Dim top As Integer = 60
                    e.Graphics.DrawString(extlist, mfnt, mybrush, left, top)

                    ' When fewer than three entries exist, only rows 0 to maxfile are drawn. With
                    ' maxfile = -1, the loop draws nothing.
                    If maxfile < 2 Then
                        numofrows = maxfile
                    End If
                    Dim cnt As Integer
                    For cnt = 0 To numofrows
                        mybrush.Dispose()
                        If cnt + startat = selected Then
                            mybrush = New SolidBrush(Color.Yellow)
                        Else
                            mybrush = New SolidBrush(Color.White)
                        End If
                        ' Rows are drawn at y = 115 + 25 * cnt, which is the same spacing the
                        ' click handler uses. Only the part after the last directory separator is
                        ' shown, so the extension choices, which contain no separator, appear in
                        ' full.
                        e.Graphics.DrawString(file(startat + cnt).Substring(file(startat + cnt).LastIndexOf(Path.DirectorySeparatorChar) + 1), mfnt, mybrush, left, top + 55 + 25 * cnt)
                    Next

                    ' The down arrow is shown only when entries exist beyond the three visible
                    ' rows, i.e. when startat + 2 < maxfile.
                    If startat + 2 >= maxfile Then
                        pbdown.Visible = False
                    Else
                        pbdown.Visible = True
                    End If

            End Select
            mfnt.Dispose()
            mybrush.Dispose()
        End If
    End Sub

    Private Sub pbdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbdown.Click

        ' The clicked arrow is hidden at once, and the ButtonsUp timer shows the arrows again,
        ' rechecking whether each still applies. The invalidated band (y 115 to 215) covers
        ' exactly the three file rows.
        pbdown.Hide()           ' Hide the button currently clicked
        nextbutton()            ' Run the next peage
        pbcurrent.Invalidate(New Rectangle(0, 90 + 25, 320, 100)) ' redraw the bit of the screen with the filenames
        ButtonsUp.Enabled = True         ' Start a timer to redraw the buttons as working with an external device
    End Sub

    Private Sub Pbup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbup.Click
        pbup.Hide()             ' Hide the button currently clicked
        prevbutton()            ' run the prev page
        pbcurrent.Invalidate(New Rectangle(0, 90 + 25, 320, 100))
        ButtonsUp.Enabled = True         ' Start a timer to redraw the buttons as working with an external device
    End Sub
    ''' <summary>
    ''' Re-shows buttons hidden by a click, but only on the file-list screens. The timer switches
    ''' itself off only in those modes.
    ''' </summary>
    Private Sub ButtonsUp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonsUp.Tick

        ' Redraw buttons - Used if the button is pressed 
        Select Case mode

            Case modes.typeselection, modes.fileselection
                If startat + 2 < maxfile Then
                    pbdown.Show()
                End If
                If startat > 0 Then
                    pbup.Show()
                End If
                pbtick.Show()
                pbback.Show()
                ButtonsUp.Enabled = False          ' Turn off the timer
        End Select
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBMenu.Click, PBFile.Click

        Select Case mode
            Case modes.menu
                ' Menu taps are mapped with floor division on the 78 by 40 grid. For example, a
                ' tap at (100, 150) gives Int(88 / 78) = 1 and Int(45 / 40) = 1, so the index is 1
                ' + 3 = 4, the "Other" tile. The old and new tiles are both invalidated so the
                ' highlight moves.
                If mousey > 105 And mousex > 12 Then   ' If in main window in most appropriate box show info screen
                    If selectedmenu > -1 Then
                        pbcurrent.Invalidate(New Rectangle(8 + (selectedmenu Mod 3) * 78, Int(selectedmenu / 3) * 40 + 103, pbbutdn.Image.Width, pbbutdn.Image.Height))
                    End If
                    selectedmenu = Int((mousex - 12) / 78) + Int((mousey - 105) / 40) * 3         ' this is the options selected
                    ' Index 9 is the blank tenth cell, and anything higher falls outside the grid,
                    ' so both are treated as no selection.
                    If selectedmenu > 8 Then
                        selectedmenu = -1
                    End If

                    If selectedmenu > -1 Then
                        pbcurrent.Invalidate(New Rectangle(8 + (selectedmenu Mod 3) * 78, Int(selectedmenu / 3) * 40 + 103, pbbutdn.Image.Width, pbbutdn.Image.Height))
                        mode = modes.info ' next setting to adjust
                        preparemode()
                    End If
                End If

            Case modes.fileselection, modes.typeselection
                ' A tap counts as a row only when it falls strictly inside one of four 25-pixel
                ' bands below y = 115, leaving a 2 to 3 pixel gap between rows. For example, y =
                ' 145 gives (145 - 115) Mod 25 = 5, which is accepted, and row Int(30 / 25) = 1,
                ' so selected = startat + 1.
                If mousey > (114) And mousey < (114 + 101) And (mousey - 115) Mod 25 > 0 And (mousey - 115) Mod 25 < 23 Then
                    selected = Int((mousey - 115) / 25) + startat         ' this is the file chosen with offset maxfile
                    ' Rejects the fourth band and any row past the end of the list.
                    If selected > maxfile Or selected > startat + 2 Then
                        selected = -1
                    End If

                    Select Case selected
                        Case -1
                            ' NO file selected
                        Case Else : If file(selected).ToLower.EndsWith(".wav") Then    ' if it is a wav file
                                Dim test As New Sound(file(selected)) ' Create a new wav object
                                test.Play() ' And play the sound
                            ElseIf file(selected).ToLower.EndsWith(".wma") Then ' If it is a wma file
                                Dim proc As New createprocess         ' start up the owner app if allowed
                                If MsgBox("Do you want to test " & file(selected).Substring(file(selected).LastIndexOf(Path.DirectorySeparatorChar) + 1) & " in Windows Media Player? (if yes you will need to close Windows Media Player to get back to this screen.)", vbYesNo) = vbYes Then
                                    proc.runwithparam("wmplayer.exe", file(selected))
                                    System.Windows.Forms.Application.DoEvents()
                                End If

                            End If
                            pbcurrent.Invalidate(New Rectangle(0, 90 + 25, 320, 100)) ' invalidate the list screen, as selected now changed
                    End Select
                End If
                ' A tap on the heading line drawn at y = 60 switches from the file list to the
                ' type chooser. The test is skipped in type-selection mode, so the heading does
                ' nothing there.
                If mousey > 59 And mousey < 75 Then                                  ' If they click on the type of files to list 
                    If mode = modes.fileselection Then
                        mode = modes.typeselection
                        preparemode()
                    End If
                End If
        End Select
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBMenu.MouseDown, PBFile.MouseDown
        ' Store the location that the screen was touched / clicked 
        mousex = e.X
        mousey = e.Y
    End Sub
    ''' <summary>
    ''' One handler serves every tick, cross and back button, and the sender tells them apart. The
    ''' button is hidden and painting is suspended during the change. ButtonsUp is started at the
    ''' end to re-show the list-screen buttons.
    ''' </summary>
    Private Sub pbtick_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbback.Click, pbtick.Click, pbxbtm.Click, Pbyesnotick.Click, pbyesnoback.Click, pbyesnortback.Click, pbyesnorttick.Click, Pbxrtup.Click, Pbtick2.Click, Pbback2.Click, pbtinyback.Click, pbtinytick.Click
        Dim temp As PictureBox = sender
        drawscreen = False
        temp.Hide()
        System.Windows.Forms.Application.DoEvents()    ' Make sure buttons get hidden up
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Select Case mode
            Case modes.typeselection        ' If we are select type of file to display
                ' Builds the new search patterns from the text between the last pair of
                ' parentheses in the chosen type. For example, "Audio (*.wav, *.wma, *.mp*)"
                ' becomes "*.wav,*.wma,*.mp*", which splits into three patterns. The back button
                ' keeps the previous patterns and heading.
                If (temp Is pbtick Or temp Is Pbtick2) And selected > -1 Then           ' If you click on a type then populate the filelist
                    extlist = file(selected)
                    Dim extstart As Integer = (file(selected).LastIndexOf("(") + 1)
                    exts = file(selected).Substring(extstart, file(selected).LastIndexOf(")") - extstart).Replace(", ", ",").Split(",")       ' Get the extensions list
                End If
                mode = modes.fileselection

                preparemode()
                ' The heading is replaced when the search found nothing.
                If maxfile = -1 Then
                    extlist = "No Files Found"
                End If
                drawscreen = True
                pbcurrent.Invalidate()
            Case modes.fileselection
                ' The chosen path is saved only when a row is selected. Both the tick and the back
                ' button return to the file-entry screen.
                If temp Is pbtick Or temp Is Pbtick2 Then               ' Press tick for file selected
                    If selected > -1 Then                                   ' if if something selected then store it
                        sadata(selectedmenu).filename = file(selected)
                        setsetting(selectedmenu)
                    End If
                    mode = modes.fileentry ' next setting to adjust
                Else
                    mode = modes.fileentry                                  ' If cancel then go back to the file entry
                End If
                preparemode()
            Case modes.fileentry                     ' User pressed tick on the file entry screen
                ' A tick copies the typed path into the slot and saves it before moving on to the
                ' volume question. Any other button goes back to the second introduction screen.
                If temp Is pbyesnorttick Or temp Is Pbyesnotick Or temp Is pbtinytick Then
                    mode = modes.volumeyesno
                    sadata(selectedmenu).filename = tbtext.Text
                    setsetting(selectedmenu)
                Else
                    mode = modes.fileblurb2
                End If
                preparemode()
                pbcurrent.Invalidate()
            Case modes.info

                ' Only the Clock tile (index 0) skips the system-repeat question. A tick on About,
                ' or the back button, returns to the menu.
                If (temp Is pbyesnorttick Or temp Is Pbyesnotick) And Not mymenu(selectedmenu).title = "About" Then
                    If selectedmenu = 0 Then
                        mode = modes.additionalyesno  ' next setting to adjust
                    Else
                        mode = modes.systemrepeatyesno   ' next setting to adjust
                    End If
                Else
                    mode = modes.menu
                End If
                preparemode()
                pbcurrent.Invalidate()
            Case modes.additionalyesno
                ' A cross stores 0 and goes straight to the thank-you screen. The back button
                ' returns to the menu for Clock, because Clock never saw the system-repeat screen,
                ' and to that screen for every other slot.
                If temp Is pbyesnorttick Or temp Is Pbyesnotick And Not mymenu(selectedmenu).title = "About" Then
                    updateitem(1)
                    mode = modes.fileblurb  ' next setting to adjust

                ElseIf temp Is pbxbtm Or temp Is Pbxrtup Then
                    updateitem(0)
                    mode = modes.thankyou  ' next setting to adjust
                Else
                    If selectedmenu = 0 Then
                        mode = modes.menu
                    Else
                        mode = modes.systemrepeatyesno
                    End If
                End If
                preparemode()
                pbcurrent.Invalidate()
            Case Else


                ' A tick stores the number from tbupdown when it is shown, otherwise 1 for yes. A
                ' cross stores 0. Both go where preparemode pointed them, and the back button
                ' stores nothing.
                If temp Is pbyesnorttick Or temp Is Pbyesnotick Then
                    If tbupdown.Visible Then
                        updateitem(Int(tbupdown.Text))
                    Else
                        updateitem(1)
                    End If
                    mode = nextmodeyes

                ElseIf temp Is pbxbtm Or temp Is Pbxrtup Then
                    updateitem(0)
                    mode = nextmodeno
                Else
                    mode = prevmode
                End If
                preparemode()
                pbcurrent.Invalidate()
        End Select
        drawscreen = True
        ButtonsUp.Enabled = True         ' Start a timer to redraw the buttons as working with an external device
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Public Function preparemode()
        ' drawscreen and the cursor are saved and restored at the end. This lets callers that have
        ' already suspended drawing, such as pbtick_Click, keep control of it.
        Dim olddrawscreen As Boolean = drawscreen
        Dim oldcursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        drawscreen = False
        SIP.Visible = False
        If panelcurrent IsNot Nothing Then panelcurrent.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        pbtinytick.Hide()
        pbtinyback.Hide()

        Select Case mode

            Case modes.menu : panelcurrent = PanelMainMenu
                pbcurrent = PBMenu

            ' Every question screen shares one panel. Its controls are reset here to their default
            ' positions (161, 176 and 166) and hidden, so each inner case shows only what its
            ' screen needs.
            Case modes.systemrepeatyesno, modes.additionalyesno, modes.fileblurb, modes.fileblurb2, modes.volumeyesno, modes.fileentry, modes.delay, modes.play, modes.repeat, modes.interval, modes.patternescalate, modes.patterndiminish, modes.volumeentry, modes.thankyou, modes.info
                panelcurrent = PanelYesNo
                pbcurrent = pbyesno
                pbyesnoback.Show()
                Pbyesnotick.Show()
                pbyesnortback.Show()
                pbyesnorttick.Show()
                pbxbtm.Hide()
                pbxbtmdn.Hide()
                pbxrtdn.Hide()
                Pbtext.Hide()
                Pbtext.Top = 161
                tbtext.Top = 176
                Pbqmdn.Top = 166
                tbtext.Hide()
                tbupdown.Hide()
                pbupdown.Hide()
                Pbqmdn.Hide()
                itemtoupdate = Nothing
                Select Case mode
                    Case modes.info
                        If mymenu(selectedmenu).title = "About" Then
                            mytext = "SuperAlert PE (Phone Edition) Wizard Designed, developed and (c)2004 BrariTo Associates Ltd. For all your mobile development needs visit www.BrariTo.com"
                        ElseIf selectedmenu < 3 Then
                            mytext = "Welcome to the SuperAlert Wizard. On the following screens the left arrow takes you back to the previous screen, a tick means yes or OK and a cross means no. Please Note: SuperAlert works in addition to your Pocket PC's existing alerts which can be disabled by going to Start Settings Sounds & Notifications."
                        Else
                            If mymenu(selectedmenu).title.StartsWith("PI") Then
                                mytext = "Welcome to the SuperAlert Wizard. On the following screens the left point arrow takes you back to the previous screen, a tick means yes or OK and a cross means no. Please Note: The PI Alarm Notes settings are for use with WebIs Pocket Informant."
                            ElseIf mymenu(selectedmenu).title.StartsWith("Other") Then
                                mytext = "Welcome to the SuperAlert Wizard. On the following screens the left point arrow takes you back to the previous screen, a tick means yes or OK and a cross means no. Please Note: The Other settings are only for use with third party applications that use the standard system notifications - Not all do."
                            Else
                                mytext = "Welcome to the SuperAlert Wizard. On the following screens the left arrow takes you back to the previous screen, a tick means yes or OK and a cross means no."
                            End If
                        End If
                    Case modes.fileblurb
                        mytext = "SuperAlert, like the system, allows you to play a sound when an alert goes off but it also allows you to choose any file that can be opened on your system. For example you could open a note when a calendar alert occurs to allow you to enter minutes for a meeting."
                        nextmodeyes = modes.fileblurb2
                        prevmode = modes.additionalyesno
                    Case modes.fileblurb2
                        mytext = "The standard sounds you normally choose for the system alerts are known as .wav files. On the next screen tap the ? mark to get to a list of these."
                        nextmodeyes = modes.fileentry
                        prevmode = modes.fileblurb
                    Case modes.systemrepeatyesno
                        mytext = "SuperAlert allows you to repeat any sounds produced by the system for " & mymenu(selectedmenu).title & " alerts. Tap the tick below to have SuperAlert repeat this sound every 2 seconds alternatively tap the cross to not have this sound repeated."
                        Pbxrtup.Show()
                        pbxbtm.Show()
                        prevmode = modes.menu
                        nextmodeyes = modes.additionalyesno
                        nextmodeno = modes.additionalyesno
                    Case modes.additionalyesno
                        mytext = "SuperAlert also allows you to use its own repeating alert in addition to the standard ones. This offers far more flexibility than the standard settings. Do you wish to use SuperAlerts additional alerts? (Tap tick for yes, cross for no)"
                        Pbxrtup.Show()
                        pbxbtm.Show()
                    Case modes.volumeyesno : mytext = "SuperAlert allows you to use a different volume to play its own alerts than the current setting for your PocketPC. For example you could have your device muted but want to have alert sounds played at high volume. Do you want to use SuperAlert's volume setting?"
                        Pbxrtup.Show()
                        pbxbtm.Show()
                        prevmode = modes.fileentry
                        nextmodeyes = modes.volumeentry
                        nextmodeno = modes.delay
                    Case modes.volumeentry
                        mytext = "Please enter the percentage of the maximum volume of your Pocket PC that you wish SuperAlert to use for its alarms using the up and down arrows. 100 would be very loud and 0 would be silent. When you are ready press the tick button."
                        ' Stored volume runs from 0 to 255 but is shown as a percentage. For
                        ' example, 128 shows as 128 / 255 * 100 = 50.2, formatted as "50", and the
                        ' default of 1 shows as "0".
                        tbupdown.Text = (sadata(selectedmenu).volume / 255 * 100).ToString("0")
                        prevmode = modes.volumeyesno
                        nextmodeyes = modes.delay
                        pbupdown.Show()
                        tbupdown.Show()
                    Case modes.play
                        tbupdown.Text = (sadata(selectedmenu).play).ToString("0")
                        mytext = "Please enter the number of times to play the alert for each repeat (for example to repeat the alert 5 times with a gap of 10 seconds between each repeat and play the alert 3 times for each repeat you would set this to 3)"
                        pbupdown.Show()
                        tbupdown.Show()
                        nextmodeyes = modes.patterndiminish  ' next setting to adjust
                        prevmode = modes.interval

                    Case modes.repeat
                        tbupdown.Text = (sadata(selectedmenu).repeat).ToString("0")
                        mytext = "Please enter the how many times to repeat the alert (for example to repeat the alert 5 times with a gap of 10 seconds between each repeat and play the alert 3 times for each repeat you would set this to 5)"
                        pbupdown.Show()
                        tbupdown.Show()
                        nextmodeyes = modes.interval  ' next setting to adjust
                        prevmode = modes.delay
                    Case modes.interval
                        tbupdown.Text = (sadata(selectedmenu).interval).ToString("0")
                        mytext = "Please enter how many seconds to leave between repeats of the alert (for example to repeat the alert 5 times with a gap of 10 seconds between each repeat and play the alert 3 times for each repeat you would set this to 10)"
                        pbupdown.Show()
                        tbupdown.Show()
                        nextmodeyes = modes.play  ' next setting to adjust
                        prevmode = modes.repeat
                    Case modes.delay
                        tbupdown.Text = (sadata(selectedmenu).delay).ToString("0")
                        mytext = "Please enter how many seconds to leave from the alert going off until SuperAlert plays its first repeat (Normally this is 0 but if your sound file is on a storage card then you may need to allow up to 20 seconds for the card to power up)"
                        pbupdown.Show()
                        tbupdown.Show()
                        nextmodeyes = modes.repeat  ' next setting to adjust
                        prevmode = modes.volumeyesno
                    Case modes.patterndiminish
                        Pbxrtup.Show()
                        pbxbtm.Show()
                        mytext = "Would you like the alert to diminish (volume get lower, number of plays decrease and interval get longer for each repeat)? (Tap tick for yes, cross for no)"
                        nextmodeyes = modes.thankyou
                        nextmodeno = modes.patternescalate
                        prevmode = modes.play
                    Case modes.patternescalate
                        Pbxrtup.Show()
                        pbxbtm.Show()
                        mytext = "Would you like the alert to escalate(volume get louder, number of plays increase and interval get shorter for each repeat)? (Tap tick for yes, cross for no)"
                        nextmodeyes = modes.thankyou
                        nextmodeno = modes.thankyou
                        prevmode = modes.patterndiminish
                    Case modes.fileentry
                        mytext = "Please enter the file you want SuperAlert to play or open when an alert occurs (i.e. when an alarm goes off.) You can tap the ? to get a list of files."
                        Pbtext.Focus()
                        Pbtext.Show()
                        tbtext.Text = sadata(selectedmenu).filename
                        tbtext.SelectionStart = tbtext.TextLength
                        tbtext.Show()

                    Case modes.thankyou
                        mytext = "Thank you. If SuperAlert is running you must disable it and run it again to use your new settings. (To Disable: Tap on the SuperAlert icon in programs and then tap the disable button)"
                        nextmodeyes = modes.menu
                        prevmode = modes.patterndiminish
                End Select

            Case modes.fileselection, modes.typeselection
                pbcurrent = PBFile
                panelcurrent = PanelFileList
                PBFile.Invalidate()
                ' List state is reset before either list is built; maxfile -1 means an empty
                ' list and selected -1 means nothing is chosen.
                maxfile = -1
                startat = 0                 ' Store the go no the first page 
                selected = -1
                pbup.Visible = False
                If mode = modes.fileselection Then
                    ' Searches every directory from the root, which can take a while; this is why
                    ' the wait cursor is shown. DEVICE_ROOT can point it at another folder.
                    populatefilelist(If(Environment.GetEnvironmentVariable("DEVICE_ROOT"), "\"))
                Else
                    extlist = "Choose files to list"
                    populateexts()
                End If

        End Select
        ' Whichever panel the mode picked is moved to the top-left corner and shown above the
        ' others.
        panelcurrent.BringToFront()
        panelcurrent.Left = 0
        panelcurrent.Top = 0
        panelcurrent.Visible = True
        drawscreen = olddrawscreen
        Me.Invalidate()
        System.Windows.Forms.Cursor.Current = oldcursor
    End Function


    Sub setsettings()
        Dim cnt As Short = 0
        For cnt = 0 To 8
        Next

    End Sub
    ''' <summary>
    ''' Writes all ten fields of slot n under the subkey numbered n, creating the subkey if it is
    ''' missing. A failure only shows a message, and the values in sadata stay changed.
    ''' </summary>
    Sub setsetting(ByVal n As Short)
        Try
            With OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey(String.Format("Software\BrariTo\SuperAlert\Settings\{0}", n))
                .SetValue("m", sadata(n).mode)
                .SetValue("f", sadata(n).filename)
                .SetValue("d", sadata(n).delay)
                .SetValue("r", sadata(n).repeat)
                .SetValue("i", sadata(n).interval)
                .SetValue("pl", sadata(n).play)
                .SetValue("pa", sadata(n).pattern)
                .SetValue("u", sadata(n).usevol)
                .SetValue("v", sadata(n).volume)
                .SetValue("rg", sadata(n).repeating)
                .Close()
            End With
        Catch ex As Exception
            MsgBox("Failed to write to registry")
        End Try
    End Sub
    Sub getsettings()
        Dim cnt As Short = 0
        firsttime = False
        ' Each of the nine slots is read on its own. A slot that throws while being read falls
        ' back to defaults and sets firsttime, while slots read before or after it keep their
        ' stored values.
        For cnt = 0 To 8
            Dim regreader As OpenNETCF.Win32.RegistryKey
            Try
                regreader = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey(String.Format("Software\BrariTo\SuperAlert\Settings\{0}", cnt))

                sadata(cnt).mode = regreader.GetValue("m")
                sadata(cnt).filename = regreader.GetValue("f")
                sadata(cnt).delay = regreader.GetValue("d")
                sadata(cnt).repeat = regreader.GetValue("r")
                sadata(cnt).interval = regreader.GetValue("i")
                sadata(cnt).play = regreader.GetValue("pl")
                sadata(cnt).pattern = regreader.GetValue("pa")
                sadata(cnt).usevol = regreader.GetValue("u")
                sadata(cnt).volume = regreader.GetValue("v")
                sadata(cnt).repeating = regreader.GetValue("rg")
                regreader.Close()
            Catch ex As Exception
                firsttime = True                  ' If you fail set up as initial load
                sadata(cnt).mode = 1    ' Play the file the default
                sadata(cnt).filename = ""
                sadata(cnt).delay = 0            ' no delay
                sadata(cnt).repeat = 0         ' Repeat no times
                sadata(cnt).interval = 1
                sadata(cnt).play = 1
                sadata(cnt).pattern = 0      ' No pattern
                sadata(cnt).usevol = 0 ' Do not use this volume
                sadata(cnt).volume = 1
                ' By default, only the Clock slot (index 0) has system repeating off.
                If cnt > 0 Then
                    sadata(cnt).repeating = 1
                Else
                    sadata(cnt).repeating = 0
                End If
            End Try
        Next
    End Sub
    Private Sub Pbtext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pbtext.Click
        ' Only taps at or to the right of the question-mark image open the file search. Taps
        ' elsewhere on the image do nothing.
        If mousex >= Pbqmdn.Left Then
            Pbqmdn.Show()
            System.Windows.Forms.Application.DoEvents()
            mode = modes.fileselection
            preparemode()
        End If
    End Sub
    Private Sub pbupdown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbupdown.Click
        Dim factor As Integer = 1
        ' Volume steps by 10 and other values by 1. The left half of the control decrements, so
        ' "50" becomes "40", and it stops at "0". The right half increments, and stops at "100"
        ' only for volume.
        If mode = modes.volumeentry Then factor = 10
        If mousex < pbupdown.Left + pbupdown.Width / 2 Then
            If tbupdown.Text <> "0" Then tbupdown.Text = (CDbl(tbupdown.Text) - factor).ToString
        Else
            If tbupdown.Text <> "100" Or mode <> modes.volumeentry Then tbupdown.Text = (CDbl(tbupdown.Text) + factor).ToString
        End If
        pbltdn.Hide()
        pbrtdn.Hide()
    End Sub
    Private Sub pbupdown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbupdown.MouseDown
        mousex = e.X
        mousey = e.Y
        ' Shows the pressed-arrow image for the half that was touched. The click handler hides
        ' both images again.
        If mousex < pbupdown.Left + pbupdown.Width / 2 Then
            pbltdn.Show()
        Else
            pbrtdn.Show()
        End If

    End Sub

    Private Sub updateitem(ByVal value As Integer)
        Select Case mode
            ' Yes/no answers arrive as 1 or 0. The additional-alert choice is stored as 1 or 2.
            ' Diminish is stored as 2 or 0, and escalate as 1 or 0, in the same pattern field.
            ' Volume is scaled from a percentage: 50 gives 127.5, which rounds to 128.
            Case modes.additionalyesno : sadata(selectedmenu).mode = value + 1
            Case modes.delay : sadata(selectedmenu).delay = value
            Case modes.interval : sadata(selectedmenu).interval = value
            Case modes.patterndiminish : sadata(selectedmenu).pattern = (value * 2)
            Case modes.patternescalate : sadata(selectedmenu).pattern = value
            Case modes.play : sadata(selectedmenu).play = value
            Case modes.repeat : sadata(selectedmenu).repeat = value
            Case modes.systemrepeatyesno : sadata(selectedmenu).repeating = value
            Case modes.volumeyesno : sadata(selectedmenu).usevol = value
            Case modes.volumeentry : sadata(selectedmenu).volume = (value / 100) * 255
        End Select
        ' Every answer is written to the registry immediately.
        setsetting(selectedmenu)
    End Sub

    ''' <summary>
    ''' While the on-screen keyboard is up, the text box, its image and the question mark are raised
    ''' 31 pixels. The small tick and back buttons are shown on top. preparemode puts everything
    ''' back on the next mode change.
    ''' </summary>
    Private Sub tbtext_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtext.GotFocus
        SIP.Visible = True
        Pbtext.Top = 130
        tbtext.Top = 145
        Pbqmdn.Top = 135
        mytext = "Please enter the file to open when an alarm goes off then click the tick or tap the ? for a list."
        pbtinyback.Show()
        pbtinyback.BringToFront()
        pbtinytick.Show()
        pbtinytick.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        Me.Invalidate()
        pbyesno.Invalidate()

    End Sub

    Private Sub Pbtext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pbtext.MouseDown
        mousex = e.X
        mousey = e.Y
    End Sub

End Class
