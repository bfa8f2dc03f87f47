''' <summary>The rules, branches and error paths the jobs rest on, grouped by part.</summary>
Public Class ErrorPaths
    Inherits FormDriver

    ' Project file

    <Fact> Sub RejectedProjectFile_LeavesTheListsAsTheyWere()
        ' Each step runs on a fresh form, and a valid project is loaded before any bad one so that
        ' there is something for a failed load to disturb.
        Start()
        LoadProject(Stub)
        ' The project lists are captured after the good load so that each rejected file and the
        ' missing file below can be compared with them.
        Dim before = ProjectLists()
        Dim image = File.ReadAllBytes(Stub)
        ' long.INI is the stub plus one trailing zero byte. header.INI keeps the stub's length but
        ' has a changed first byte. Both carry the edited byte at 229+93.
        image(229 + 93) = Asc("X")
        File.WriteAllBytes("long.INI", image.Concat({CByte(0)}).ToArray())
        image(0) = Asc("z")
        File.WriteAllBytes("header.INI", image)
        For Each name In {"long.INI", "header.INI"}
            LoadProject(name)
            ' The message quotes the full path built from Folder, while the status line names no
            ' file.
            Assert.Equal("Error!: Not valid PS-04 project file:" & vbCrLf & vbCrLf & "'" & Path.Combine(Folder, name) & "'", Messages.Last())
            Assert.Equal("Error loading PS-04 Project file...   Load a valid Zoom PS-04 project file!", Form.labStatus.Text)
            Assert.Equal(before, ProjectLists())
        Next
        ' For a file that does not exist, the status line names the full path, unlike the status
        ' for an invalid file.
        LoadProject("missing.INI")
        Assert.StartsWith("Error!: File doesn't exist:", Messages.Last())
        Assert.Equal("Error loading PS-04 Project file '" & Path.Combine(Folder, "missing.INI") & "'", Form.labStatus.Text)
        Assert.Equal(before, ProjectLists())
    End Sub

    <Fact> Sub SaveOverAnExistingProject_AsksFirst()
        ' The stub is copied so that the save overwrites PRJECT00.INI and never the stub itself.
        File.Copy(Stub, "PRJECT00.INI")
        Start()
        LoadProject("PRJECT00.INI")
        Form.tbPatch_name.Text = "CHANGE"
        Leave(Form.tbPatch_name)
        ' Answering No to the overwrite prompt has to leave the copy identical, byte for byte, to
        ' the stub.
        Answer(AddressOf Form.btSave.PerformClick, "No")
        Assert.StartsWith("File Exists!: File already exists!", Messages.Last())
        Assert.Equal("Project NOT Saved!", Form.labStatus.Text)
        Assert.Equal(File.ReadAllBytes(Stub), File.ReadAllBytes("PRJECT00.INI"))
        Answer(AddressOf Form.btSave.PerformClick, "Yes")
        ' After Yes, the six ASCII bytes at 229+93 hold the name typed into tbPatch_name.
        Assert.Equal("CHANGE", Text.Encoding.ASCII.GetString(File.ReadAllBytes("PRJECT00.INI"), 229 + 93, 6))
    End Sub

    ' Moving patches

    <Fact> Sub UpAndDown_StopAtTheEnds()
        Start()
        LoadProject(Stub)
        ' The insert gives the library two entries, so it has both a top and a bottom to move
        ' against.
        Form.btLIBinsert.PerformClick()
        Dim before = ProjectLists()
        ' Up on the first GTR row and down on row 59, the last of 60, must change nothing, and the
        ' selection stays on 59.
        Form.lbGTR.SelectedIndex = 0
        Form.btUP.PerformClick()
        Form.lbGTR.SelectedIndex = 59
        Form.btDOWN.PerformClick()
        Assert.Equal(before, ProjectLists())
        Assert.Equal(59, Form.lbGTR.SelectedIndex)
        ' The library list obeys the same rule: up from 0 and down from 1 leave both the order and
        ' the selection alone.
        Form.lbLIB.SelectedIndex = 0
        Form.btUP.PerformClick()
        Form.lbLIB.SelectedIndex = 1
        Form.btDOWN.PerformClick()
        Assert.Equal({" 001: EMPTY ", " 002: GTR00 "}, Items(Form.lbLIB))
        Assert.Equal(1, Form.lbLIB.SelectedIndex)
    End Sub

    ' Library

    <Fact> Sub Start_ReadsTheLibraryInTheWorkingFolder()
        Start()
        LoadProject(Stub)
        Form.btLIBinsert.PerformClick()
        ' Saving under the default name writes LIBRARY.PS04LIB into the working folder, and the
        ' next Start reads that file.
        Form.btLIBsave.PerformClick()
        Form.Dispose()
        Start()
        Assert.Equal(1, Messages.Count)
        Assert.Equal("Load a Zoom PS-04 project file first!", Form.labStatus.Text)
        LoadProject(Stub)
        Assert.Equal({" 001: EMPTY ", " 002: GTR00 "}, Items(Form.lbLIB))
        Form.Dispose()
        ' BinaryWriter.Write(String) writes a length prefix followed by the text, so the file
        ' holds one short string and nothing more.
        Using w As New BinaryWriter(File.Create("LIBRARY.PS04LIB"))
            w.Write("Not a library")
        End Using
        Start()
        ' At startup the error status names the bare file name, whereas a failed load from the
        ' button names the full path.
        Assert.StartsWith("Error!: Not valid Fabrikam PS-04 library file:", Messages.Last())
        Assert.Equal("Error loading Fabrikam PS-04 Library file 'LIBRARY.PS04LIB'", Form.labStatus.Text)
    End Sub

    <Fact> Sub RejectedLibraryFile_KeepsTheLibraryInMemory()
        Start()
        LoadProject(Stub)
        Form.btLIBinsert.PerformClick()
        Using w As New BinaryWriter(File.Create("bad.PS04LIB"))
            w.Write("Jalsalio Zoom PS-04 Library File ver 1.0")
        End Using
        For Each name In {"bad.PS04LIB", "missing.PS04LIB"}
            Form.tbLibrary_filename.Text = name
            Answer(AddressOf Form.btLIBload.PerformClick, "Yes", "OK")
            Assert.Equal("Error loading Fabrikam PS-04 Library file '" & Path.Combine(Folder, name) & "'", Form.labStatus.Text)
            Assert.Equal({" 001: EMPTY ", " 002: GTR00 "}, Items(Form.lbLIB))
        Next
        ' The invalid-file error sits three messages back, and the missing-file error is the last
        ' message.
        Assert.StartsWith("Error!: Not valid Fabrikam PS-04 library file:", Messages(Messages.Count - 3))
        Assert.StartsWith("Error!: Fabrikam Library File doesn't exist:", Messages.Last())
    End Sub

    <Fact> Sub TruncatedLibraryFile_SaysSoReleasesItAndUsesTheDefaults()
        Using w As New BinaryWriter(File.Create("LIBRARY.PS04LIB"))
            w.Write("Fabrikam Zoom PS-04 Library File ver 1.0")
            ' The counts announce 2+1+1+1+1 rows of 101 bytes (100 bytes plus an empty string) and
            ' one row of 25, which comes to 631 bytes. Only 150 follow the '*', so the file ends
            ' early.
            For Each count In {2, 1, 1, 1, 1, 1} : w.Write(count) : Next
            w.Write("*")
            w.Write(New Byte(149) {})
        End Using
        Start()
        Assert.StartsWith("Error!: Not valid Fabrikam PS-04 library file:", Messages.Single())
        Assert.Equal("Error loading Fabrikam PS-04 Library file 'LIBRARY.PS04LIB'", Form.labStatus.Text)
        ' Opening with FileShare.None fails while any other handle is open, so success shows that
        ' the form released the file after rejecting it.
        File.Open("LIBRARY.PS04LIB", FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        LoadProject(Stub)
        ' After the rejection, the library holds only the single default entry.
        Assert.Equal({" 001: EMPTY "}, Items(Form.lbLIB))
    End Sub

    <Fact> Sub SaveOverAnExistingLibrary_AsksFirst()
        File.WriteAllText("mine.PS04LIB", "old")
        Start()
        LoadProject(Stub)
        Form.tbLibrary_filename.Text = "mine.PS04LIB"
        Answer(AddressOf Form.btLIBsave.PerformClick, "No")
        Assert.StartsWith("File Exists!: File already exists!", Messages.Last())
        Assert.Equal("Library NOT Saved!", Form.labStatus.Text)
        Assert.Equal("old", File.ReadAllText("mine.PS04LIB"))
        Answer(AddressOf Form.btLIBsave.PerformClick, "Yes")
        Assert.StartsWith("Saved Fabrikam PS-04 Library file", Form.labStatus.Text)
        Assert.NotEqual("old", File.ReadAllText("mine.PS04LIB"))
    End Sub

    <Fact> Sub DeletingTheOnlyLibraryEntry_EmptiesTheList()
        Start()
        LoadProject(Stub)
        Form.lbLIB.SelectedIndex = 0
        ' Deleting the only entry empties the list, and the group title count falls to 0. An
        ' insert then still works into the empty list.
        Form.btLIBdelete.PerformClick()
        Assert.Empty(Form.lbLIB.Items)
        Assert.Equal("Patch Library: GTR ( 0 )", Form.gbLIB.Text)
        Form.btLIBinsert.PerformClick()
        Assert.Equal({" 001: GTR00 "}, Items(Form.lbLIB))
        Assert.Equal("Patch Library: GTR ( 1 )", Form.gbLIB.Text)
    End Sub

    <Fact> Sub PutToLib_InsertsBeforeThePickedEntryOrOverwritesIt()
        Start()
        LoadProject(Stub)
        ' With library row 0 picked, the patch goes in before it. The selection follows the picked
        ' entry to index 1 and shows its comment, and the GTR selection advances from 2 to 3.
        Form.lbGTR.SelectedIndex = 2
        Form.lbLIB.SelectedIndex = 0
        Form.btLIBinsert.PerformClick()
        Assert.Equal({" 001: GTR02 ", " 002: EMPTY "}, Items(Form.lbLIB))
        Assert.Equal(1, Form.lbLIB.SelectedIndex)
        Assert.Equal("Default EMPTY patch - type GTR", Form.tbPatch_comment.Text)
        Assert.Equal(3, Form.lbGTR.SelectedIndex)
        ' With cbInsert cleared, GTR03 overwrites the selected entry instead of being inserted.
        Form.cbInsert.Checked = False
        Form.btLIBinsert.PerformClick()
        Assert.Equal({" 001: GTR02 ", " 002: GTR03 "}, Items(Form.lbLIB))
    End Sub

    <Fact> Sub PutToLib_FullLibrary_SaysSo()
        Using w As New BinaryWriter(File.Create("full.PS04LIB"))
            w.Write("Fabrikam Zoom PS-04 Library File ver 1.0")
            ' Type 0 gets 999 rows of 100 bytes each, type 5 gets rows of 24 bytes, and every row
            ' is followed by an empty string.
            Dim counts = {999, 1, 1, 1, 1, 1}
            For Each count In counts : w.Write(count) : Next
            w.Write("*")
            For type = 0 To 5
                For row = 1 To counts(type)
                    w.Write(New Byte(If(type = 5, 23, 99)) {})
                    w.Write("")
                Next
            Next
        End Using
        Start()
        LoadProject(Stub)
        Form.tbLibrary_filename.Text = "full.PS04LIB"
        Answer(AddressOf Form.btLIBload.PerformClick, "Yes")
        ' An insert into the full type 0 list shows the maximum message and leaves the count at
        ' 999.
        Answer(AddressOf Form.btLIBinsert.PerformClick, "OK")
        Assert.EndsWith("Library Size reached Maximum of  999 !!!", Messages.Last())
        Assert.Equal(999, Form.lbLIB.Items.Count)
    End Sub
End Class
