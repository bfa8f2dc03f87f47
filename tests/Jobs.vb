''' <summary>One test per job of Form1, in the order of the jobs list.</summary>
Public Class Jobs
    Inherits FormDriver

    ''' <summary>
    ''' Form1.Main is called directly, and the test goes on only after it returns. A 50 ms timer
    ''' does the user's part: it answers the startup message, reads the title and status of the
    ''' visible main window, then closes that window so Main can finish.
    ''' </summary>
    <Fact> Sub Start_OpensMainWindowWithTheEmptyLibrary()
        Dim title As String = Nothing, status As String = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' More than one open form means a message box is showing over the main window.
                ' Press clicks its OK and records its text in Messages, and the main window is
                ' left open until a later tick.
                If Application.OpenForms.Count > 1 Then Press("OK") : Return
                ' ToArray copies OpenForms first, because Close removes the form from that
                ' collection while the loop is still walking it.
                For Each main As Form1 In Application.OpenForms.OfType(Of Form1)().ToArray()
                    If main.Visible Then title = main.Text : status = main.labStatus.Text : main.Close()
                Next
            End Sub
        timer.Start()
        Form1.Main()
        timer.Dispose()
        Assert.Equal("Jalsalio Zoom PS-04 PatchO   1.1 build 10", title)
        Assert.Equal("Load a Zoom PS-04 project file first!", status)
        ' Single fails unless exactly one message box was answered during startup. That box is the
        ' missing-library notice that Start also answers.
        Assert.EndsWith("'LIBRARY.PS04LIB'" & vbCrLf & vbCrLf & "EMPTY library will be used!", Messages.Single())
    End Sub

    ''' <summary>
    ''' Each list item is a space, the two-digit slot, a colon, a space, then the patch name padded
    ''' to six characters.
    ''' </summary>
    <Fact> Sub LoadProject_FillsTheSixListsAndSelectsSlotZero()
        Start()
        LoadProject(Stub)
        Assert.Equal("SONG00", Form.tbProject_name.Text)
        Assert.Equal(" 05: GTR05 ", Form.lbGTR.Items(5))
        Assert.Equal(" 29: MIC29 ", Form.lbMIC.Items(29))
        Assert.Equal(" 39: SR39  ", Form.lbSR.Items(39))
        Dim lists = {Form.lbGTR, Form.lbMIC, Form.lbLINE, Form.lbDUAL, Form.lbMAST, Form.lbSR}
        ' These six counts add up to 210 slots: 60 GTR, 30 MIC, 30 LINE, 30 DUAL, 20 MAST and 40
        ' SR.
        Assert.Equal({60, 30, 30, 30, 20, 40}, lists.Select(Function(l) l.Items.Count))
        Assert.All(lists, Sub(l) Assert.Equal(0, l.SelectedIndex))
        Assert.True(Form.btSave.Enabled And Form.btLIBinsert.Enabled And Form.tbPatch_name.Enabled)
        Assert.Equal("Loaded PS-04 Project file: '" & Stub & "'", Form.labStatus.Text)
    End Sub

    ''' <summary>
    ''' Picking a MIC slot fills the byte and text views and switches the library list to MIC. A new
    ''' library holds only the default EMPTY entry, so the count shows 1.
    ''' </summary>
    <Fact> Sub PickPatch_ShowsItsBytesNameAndTypeLibrary()
        Start()
        LoadProject(Stub)
        Form.lbMIC.SelectedIndex = 2
        Assert.Equal("Selected project patch: MIC nr. 2", Form.labSelected.Text)
        Assert.Equal("MIC02 ", Form.tbPatch_name.Text)
        ' lbPATCHdec writes each byte as three decimal digits separated by spaces.
        Assert.StartsWith("000 000 000 000 012 024 006 012 000 000   000 ", Form.lbPATCHdec.Text)
        Assert.Contains("MIC02 ", Form.lbPATCHstr.Text)
        Assert.Equal(Drawing.Color.White, Form.lbMIC.BackColor)
        Assert.Equal({" 001: EMPTY "}, Items(Form.lbLIB))
        Assert.Equal("Patch Library: MIC ( 1 )", Form.gbLIB.Text)
    End Sub

    ''' <summary>
    ''' The comment is committed with Leave before the move and checked after it, which shows the
    ''' comment travels with the patch. UP from 1 swaps slots 0 and 1. The first DOWN from 0
    ''' restores them, and the second swaps slots 1 and 2, leaving the selection on 2.
    ''' </summary>
    <Fact> Sub UpDown_SwapsTheProjectPatchWithItsNeighbour()
        Start()
        LoadProject(Stub)
        Form.lbGTR.SelectedIndex = 1
        Form.tbPatch_comment.Text = "lead"
        Leave(Form.tbPatch_comment)
        Form.btUP.PerformClick()
        Assert.Equal({" 00: GTR01 ", " 01: GTR00 "}, Items(Form.lbGTR).Take(2))
        Assert.Equal(0, Form.lbGTR.SelectedIndex)
        Assert.Equal("lead", Form.tbPatch_comment.Text)
        Form.btDOWN.PerformClick()
        Form.btDOWN.PerformClick()
        Assert.Equal({" 00: GTR00 ", " 01: GTR02 ", " 02: GTR01 "}, Items(Form.lbGTR).Take(3))
        Assert.Equal(2, Form.lbGTR.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Names are padded with spaces to six characters, so "AB" shows as "AB    ". Once lbLIB has a
    ''' selection, the same box renames the library entry instead of the project patch.
    ''' </summary>
    <Fact> Sub RenamePatch_WritesThePaddedNameToTheProjectOrLibraryPatch()
        Start()
        LoadProject(Stub)
        Form.lbSR.SelectedIndex = 3
        Form.tbPatch_name.Text = "AB"
        Leave(Form.tbPatch_name)
        Assert.Equal(" 03: AB    ", Form.lbSR.Items(3))
        Assert.Equal("Project patch name changed.", Form.labStatus.Text)
        Form.lbLIB.SelectedIndex = 0
        Form.tbPatch_name.Text = "LIBSR"
        Leave(Form.tbPatch_name)
        Assert.Equal({" 001: LIBSR "}, Items(Form.lbLIB))
        Assert.Equal(0, Form.lbLIB.SelectedIndex)
        Assert.Equal("Library patch name changed.", Form.labStatus.Text)
    End Sub

    ''' <summary>
    ''' Comments are kept per patch. Slot 5 shows an empty comment, returning to slot 4 brings back
    ''' "warm", and the library's default comment names the type it was made for.
    ''' </summary>
    <Fact> Sub CommentPatch_StoresTheCommentWithTheProjectOrLibraryPatch()
        Start()
        LoadProject(Stub)
        Form.lbLINE.SelectedIndex = 4
        Form.tbPatch_comment.Text = "warm"
        Leave(Form.tbPatch_comment)
        Assert.StartsWith("Project patch comment changed.", Form.labStatus.Text)
        Form.lbLIB.SelectedIndex = 0
        Assert.Equal("Default EMPTY patch - type LINE", Form.tbPatch_comment.Text)
        Form.tbPatch_comment.Text = "clean"
        Leave(Form.tbPatch_comment)
        Assert.Equal("Library patch comment changed.", Form.labStatus.Text)
        Form.lbMIC.SelectedIndex = 1
        Form.lbLINE.SelectedIndex = 5
        Assert.Equal("", Form.tbPatch_comment.Text)
        Form.lbLINE.SelectedIndex = 4
        Assert.Equal("warm", Form.tbPatch_comment.Text)
        Form.lbLIB.SelectedIndex = 0
        Assert.Equal("clean", Form.tbPatch_comment.Text)
    End Sub

    ''' <summary>
    ''' The file name has no folder, so the save lands in the test's current folder. Bytes 52 to 57
    ''' of that file hold the padded six-character project name.
    ''' </summary>
    <Fact> Sub RenameProject_IsSavedPaddedAtOffset52()
        Start()
        LoadProject(Stub)
        Form.tbProject_name.Text = "AB"
        Leave(Form.tbProject_name)
        Assert.Equal("Project name changed.", Form.labStatus.Text)
        Form.tbProject_filename.Text = "PRJECT01.INI"
        Form.btSave.PerformClick()
        Assert.Equal("AB    ", Text.Encoding.ASCII.GetString(File.ReadAllBytes("PRJECT01.INI"), 52, 6))
    End Sub

    ''' <summary>
    ''' Renaming slot 19 and moving it up puts "LAST" in slot 18. A saved project is always 20480
    ''' bytes, and loading it into a fresh form must give back all six lists unchanged.
    ''' </summary>
    <Fact> Sub SaveProject_WritesAFileThatLoadsBackTheSameLists()
        Start()
        LoadProject(Stub)
        Form.lbMAST.SelectedIndex = 19
        Form.tbPatch_name.Text = "LAST"
        Leave(Form.tbPatch_name)
        Form.btUP.PerformClick()
        Dim before = ProjectLists()
        Form.tbProject_filename.Text = "PRJECT02.INI"
        Form.btSave.PerformClick()
        Dim saved = Path.Combine(Folder, "PRJECT02.INI")
        Assert.Equal("Saved PS-04 Project file: '" & saved & "'", Form.labStatus.Text)
        Assert.Equal(20480, New FileInfo(saved).Length)
        Start()
        LoadProject(saved)
        Assert.Equal(" 18: LAST  ", Form.lbMAST.Items(18))
        Assert.Equal(before, ProjectLists())
    End Sub

    ''' <summary>
    ''' Insert appends GTR slot 3 to the library as entry 2, with its comment. New and Load each ask
    ''' for a yes-or-no confirmation. Load reads back the file named in tbLibrary_filename, comment
    ''' included.
    ''' </summary>
    <Fact> Sub Library_SaveNewAndLoadBack()
        Start()
        LoadProject(Stub)
        Form.lbGTR.SelectedIndex = 3
        Form.btLIBinsert.PerformClick()
        Form.lbLIB.SelectedIndex = 1
        Form.tbPatch_comment.Text = "from slot 3"
        Leave(Form.tbPatch_comment)
        Form.tbLibrary_filename.Text = "mine.PS04LIB"
        Form.btLIBsave.PerformClick()
        Assert.Equal("Saved Fabrikam PS-04 Library file: '" & Path.Combine(Folder, "mine.PS04LIB") & "'", Form.labStatus.Text)
        Answer(AddressOf Form.btLIBnew.PerformClick, "Yes")
        Assert.Equal({" 001: EMPTY "}, Items(Form.lbLIB))
        Answer(AddressOf Form.btLIBload.PerformClick, "Yes")
        Assert.Equal({" 001: EMPTY ", " 002: GTR03 "}, Items(Form.lbLIB))
        Form.lbLIB.SelectedIndex = 1
        Assert.Equal("from slot 3", Form.tbPatch_comment.Text)
    End Sub

    ''' <summary>
    ''' Each Insert appends the picked GTR slot and steps the project selection, so three clicks add
    ''' GTR00, GTR01 and GTR02. UP and DOWN act on the library while it has the selection. The
    ''' second DOWN moves GTR01 to index 3, which Delete then removes, and the selection drops back
    ''' to 2.
    ''' </summary>
    <Fact> Sub EditLibrary_MovesAndDeletesEntriesOfTheTypeShown()
        Start()
        LoadProject(Stub)
        For i = 1 To 3 : Form.btLIBinsert.PerformClick() : Next
        Form.lbLIB.SelectedIndex = 2
        Form.btUP.PerformClick()
        Assert.Equal({" 001: EMPTY ", " 002: GTR01 ", " 003: GTR00 ", " 004: GTR02 "}, Items(Form.lbLIB))
        Assert.Equal(1, Form.lbLIB.SelectedIndex)
        Form.btDOWN.PerformClick()
        Form.btDOWN.PerformClick()
        Assert.Equal({" 001: EMPTY ", " 002: GTR00 ", " 003: GTR02 ", " 004: GTR01 "}, Items(Form.lbLIB))
        Form.btLIBdelete.PerformClick()
        Assert.Equal({" 001: EMPTY ", " 002: GTR00 ", " 003: GTR02 "}, Items(Form.lbLIB))
        Assert.Equal(2, Form.lbLIB.SelectedIndex)
        Assert.Equal("Patch Library: GTR ( 3 )", Form.gbLIB.Text)
    End Sub

    ''' <summary>
    ''' Insert steps the project selection from 5 to 6, so repeated clicks copy consecutive slots.
    ''' The library copy keeps the project patch's bytes.
    ''' </summary>
    <Fact> Sub PutToLib_AppendsThePickedPatchAndSteps()
        Start()
        LoadProject(Stub)
        Form.lbDUAL.SelectedIndex = 5
        Form.btLIBinsert.PerformClick()
        Assert.Equal({" 001: EMPTY ", " 002: DUAL05"}, Items(Form.lbLIB))
        Assert.Equal(6, Form.lbDUAL.SelectedIndex)
        Form.lbLIB.SelectedIndex = 1
        Assert.StartsWith("000 000 000 000 012 024 006 012 000 000 ", Form.lbPATCHdec.Text)
    End Sub

    ''' <summary>
    ''' Get overwrites MIC slot 4 with the library entry, including its comment, then steps the
    ''' selection to slot 5.
    ''' </summary>
    <Fact> Sub GetFromLib_CopiesTheLibraryPatchIntoTheProjectSlot()
        Start()
        LoadProject(Stub)
        Form.lbMIC.SelectedIndex = 4
        Form.lbLIB.SelectedIndex = 0
        Form.btLIBget.PerformClick()
        Assert.Equal(" 04: EMPTY ", Form.lbMIC.Items(4))
        Assert.Equal(5, Form.lbMIC.SelectedIndex)
        Form.lbMIC.SelectedIndex = 4
        Assert.Equal("Default EMPTY patch - type MIC", Form.tbPatch_comment.Text)
    End Sub

    ''' <summary>
    ''' About opens a message box that is answered OK, so its text is the last one recorded.
    ''' </summary>
    <Fact> Sub About_ShowsTheRelease()
        Start()
        Answer(AddressOf Form.btAbout.PerformClick, "OK")
        Assert.Contains("Release version: 1.1 build 10   Release date: 21.2.2005", Messages.Last())
    End Sub

    ''' <summary>
    ''' Checking cbDebug makes the window 76 pixels taller, going from 550 to 626, and unchecking it
    ''' restores 550.
    ''' </summary>
    <Fact> Sub DebugPatch_TogglesTheWindowHeight()
        Start()
        LoadProject(Stub)
        Assert.Equal(550, Form.Height)
        Form.cbDebug.Checked = True
        Assert.Equal(626, Form.Height)
        Form.cbDebug.Checked = False
        Assert.Equal(550, Form.Height)
    End Sub
End Class
