' Handles form startup, loading and saving of the project and library files, selection in the six
' effect lists and the library list, and moving the selected entry up or down. Shared module state
' ties these handlers together: effSEL_TYPE names the effect category, effSEL and libSEL hold the
' selected rows, and libSELECTED decides whether the move buttons act on the project arrays or the
' library arrays. Loading a project runs load_project, then clears comments, decodes patches,
' refreshes the lists and selects a default. Saving runs encode_project_patches and then
' save_project. Each category keeps a parameter array plus a parallel comment array, and every
' move swaps both together.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the stored file names into the text boxes and loads the library named by
    ''' Library_FileName before the user can act.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = release_name & release_ver
        Me.cbDebug.Checked = False
        Me.tbProject_filename.Text = Project_FileName
        Me.tbLibrary_filename.Text = Library_FileName
        default_library_patches()
        load_library(Library_FileName)
        ' Mid(text, 1, 5) takes the first five characters and returns a shorter string without
        ' error when the status is short. If a load step already put a message starting with
        ' "Error" in the status, it stays visible. Otherwise the prompt to load a project replaces
        ' it.
        If library_Loaded And Mid(Me.labStatus.Text, 1, 5) <> "Error" Then
            Me.labStatus.Text = "Load a Zoom PS-04 project file first!"
        End If

    End Sub

    ' Load the Project from the file
    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        ' Cancelling the dialog leaves Project_FileName, the text box and all loaded data as they
        ' were.
        If OpenFileDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Project_FileName = OpenFileDialog2.FileName

            Me.tbProject_filename.Text = Project_FileName
            ' Project_FileName and the text box are updated before loading, so they show the new
            ' path even when the load is rejected.
            load_project(Project_FileName)
            ' Both flags must be set; if either is False the decode and refresh steps are skipped
            ' entirely.
            If Project_Loaded And project_fileok Then
                ' The order is kept: comments are cleared first, then decode_project_patches runs,
                ' and only then are the lists refreshed and a default entry selected, so the
                ' refresh and selection follow the decode.
                clear_project_comments()

                decode_project_patches()
                refresh_lists()
                select_default()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same load sequence as btBrowse_Click, but takes the path typed in the text box instead of
    ''' asking with a dialog.
    ''' </summary>
    Private Sub btLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLoad.Click
        ' GetFullPath turns a relative entry into an absolute path based on the process's current
        ' directory, and that absolute path is kept in Project_FileName.
        Project_FileName = Path.GetFullPath(Me.tbProject_filename.Text)
        load_project(Project_FileName)
        If Project_Loaded And project_fileok Then
            clear_project_comments()

            decode_project_patches()
            refresh_lists()
            select_default()
        End If

    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' Saving needs a loaded project; without one the user is told and nothing is written.
        If Not (Project_Loaded) Then
            MsgBox("Load a project first!")
            Exit Sub
        End If
        Project_FileName = Path.GetFullPath(Me.tbProject_filename.Text)
        ' Encoding runs before save_project so the file is written from the state that
        ' encode_project_patches has just produced.
        encode_project_patches()
        save_project(Project_FileName)
    End Sub

    ' Load the library from the .PS04LIB file
    Private Sub btLIBbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLIBbrowse.Click
        ' After a successful pick, the new library is loaded at once, with no confirmation, unlike
        ' btLIBload_Click.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Library_FileName = OpenFileDialog1.FileName
            Me.tbLibrary_filename.Text = Library_FileName
            ' After loading, the code below puts the form back into project-list mode, so no
            ' library row stays selected against the new data.
            load_library(Library_FileName)
            ' empty SEL_TYPE check fix
            If effSEL_TYPE = "" Then effSEL_TYPE = "GTR"
            ' unselect library and disable buttons / lists
            libSELECTED = False
            ' These four controls act on a selected library entry, so they are disabled while
            ' libSELECTED is False. lbLIB_SelectedIndexChanged enables them again.
            Me.btLIBdelete.Enabled = False
            Me.btLIBget.Enabled = False
            Me.cbInsert.Enabled = False
            Me.lbInsert.Enabled = False
            ' The Control background colour, together with the cleared label, is the visual sign
            ' that no library entry is active.
            Me.lbLIB.BackColor = System.Drawing.SystemColors.Control
            Me.labLIB.Text = ""
            refresh_LIB()
        End If
    End Sub

    Private Sub btLIBload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLIBload.Click
        ' Declared without a type, so it holds the MsgBoxResult returned by MsgBox as an Object.
        Dim msgdec
        ' DefaultButton2 makes "No" the default button.
        msgdec = MsgBox("Are You sure, You want to load library file?" & vbCrLf & "You'll loose any unsaved changes in current library!", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Are You Sure?")
        ' Any answer other than Yes leaves the current library and the form state unchanged.
        If msgdec = MsgBoxResult.Yes Then
            ' From here on the steps copy the post-load reset in btLIBbrowse_Click; a change to
            ' one should be made to both.
            Library_FileName = Path.GetFullPath(Me.tbLibrary_filename.Text)
            load_library(Library_FileName)
            ' empty SEL_TYPE check fix
            If effSEL_TYPE = "" Then effSEL_TYPE = "GTR"
            ' unselect library and disable buttons / lists
            libSELECTED = False
            Me.btLIBdelete.Enabled = False
            Me.btLIBget.Enabled = False
            Me.cbInsert.Enabled = False
            Me.lbInsert.Enabled = False
            Me.lbLIB.BackColor = System.Drawing.SystemColors.Control
            Me.labLIB.Text = ""
            refresh_LIB()
        End If
    End Sub

    ' Save the library to the .PS04LIB file
    Private Sub btLIBsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLIBsave.Click
        ' The library is written to the path in the text box with no confirmation and no check
        ' that a library was loaded.
        Library_FileName = Path.GetFullPath(Me.tbLibrary_filename.Text)
        save_library(Library_FileName)
    End Sub

    ' SELECTION
    ' effect selection for purposes of library effects expansion
    Private Sub lbGTR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbGTR.SelectedIndexChanged
        ' Clicking any project effect list switches to project mode: libSELECTED becomes False, so
        ' the move buttons act on project arrays, and the library-only controls are disabled.
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        ' sel_GTR runs after the flags are reset, so it always sees project mode. The five
        ' handlers below follow the same pattern for their own list.
        sel_GTR()
        print_eff_onscreen()
    End Sub

    Private Sub lbMIC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbMIC.SelectedIndexChanged
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        sel_MIC()
        print_eff_onscreen()
    End Sub

    Private Sub lbLINE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbLINE.SelectedIndexChanged
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        sel_LINE()
        print_eff_onscreen()
    End Sub

    Private Sub lbDUAL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDUAL.SelectedIndexChanged
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        sel_DUAL()
        print_eff_onscreen()
    End Sub

    Private Sub lbMAST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbMAST.SelectedIndexChanged
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        sel_MAST()
        print_eff_onscreen()
    End Sub

    Private Sub lbSR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSR.SelectedIndexChanged
        libSELECTED = False
        Me.btLIBdelete.Enabled = False
        Me.btLIBget.Enabled = False
        Me.cbInsert.Enabled = False
        Me.lbInsert.Enabled = False
        sel_SR()
        print_eff_onscreen()
    End Sub

    Private Sub lbLIB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbLIB.SelectedIndexChanged
        ' The reverse of the project-list handlers: libSELECTED becomes True, so btUP and btDOWN
        ' swap library rows, and the library controls are enabled.
        libSELECTED = True
        Me.btLIBdelete.Enabled = True
        Me.btLIBget.Enabled = True
        Me.cbInsert.Enabled = True
        Me.lbInsert.Enabled = True
        ' libSEL is stored before sel_LIB runs so that sel_LIB and print_eff_onscreen see the new
        ' row. A ListBox reports -1 when nothing is selected.
        libSEL = Me.lbLIB.SelectedIndex
        sel_LIB()
        print_eff_onscreen()
    End Sub

    ' CONTROLS
    Private Sub btUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUP.Click
        ' Swaps the selected entry with the one above it, either in the project array of the
        ' current category or in the matching library array. The selection then moves up one row
        ' so it stays on the moved entry.
        Dim nvar As Integer
        Dim svar As String
        ' Index 0 is the top row and cannot move up. The test for libSELECTED picks project mode
        ' here and library mode in the ElseIf branch. An unknown effSEL_TYPE falls to Case Else
        ' and does nothing.
        If (libSELECTED = False And effSEL > 0) Then ' Whether an effect is selected and I'm not at the top of the list
            Select Case effSEL_TYPE

                Case "GTR" ' GUITAR EFFECTS
                    ' The comment text is swapped along with the parameter row, so a name and its
                    ' settings always move together. With effSEL = 3, rows 2 and 3 trade places.
                    svar = effGTRCOMM(effSEL - 1)
                    effGTRCOMM(effSEL - 1) = effGTRCOMM(effSEL)
                    effGTRCOMM(effSEL) = svar
                    ' Only parameter columns 1 to 100 are exchanged; column 0 of each row is left
                    ' where it is.
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = effGTR(effSEL - 1, nvar)
                        effGTR(effSEL - 1, nvar) = effGTR(effSEL, nvar)
                        effGTR(effSEL, nvar) = t
                    Next
                    refresh_GTR()
                    ' Setting SelectedIndex raises lbGTR_SelectedIndexChanged, which runs sel_GTR
                    ' and print_eff_onscreen again for the moved entry, now one row higher.
                    Me.lbGTR.SelectedIndex -= 1

                Case "MIC" ' MIC EFFECT
                    svar = effMICCOMM(effSEL - 1)
                    effMICCOMM(effSEL - 1) = effMICCOMM(effSEL)
                    effMICCOMM(effSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = effMIC(effSEL - 1, nvar)
                        effMIC(effSEL - 1, nvar) = effMIC(effSEL, nvar)
                        effMIC(effSEL, nvar) = t
                    Next
                    refresh_MIC()
                    Me.lbMIC.SelectedIndex -= 1

                Case "LINE" ' LINE EFFECTS
                    svar = effLINECOMM(effSEL - 1)
                    effLINECOMM(effSEL - 1) = effLINECOMM(effSEL)
                    effLINECOMM(effSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = effLINE(effSEL - 1, nvar)
                        effLINE(effSEL - 1, nvar) = effLINE(effSEL, nvar)
                        effLINE(effSEL, nvar) = t
                    Next
                    refresh_LINE()
                    Me.lbLINE.SelectedIndex -= 1

                Case "DUAL" ' DUAL EFFECTS
                    svar = effDUALCOMM(effSEL - 1)
                    effDUALCOMM(effSEL - 1) = effDUALCOMM(effSEL)
                    effDUALCOMM(effSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = effDUAL(effSEL - 1, nvar)
                        effDUAL(effSEL - 1, nvar) = effDUAL(effSEL, nvar)
                        effDUAL(effSEL, nvar) = t
                    Next
                    refresh_DUAL()
                    Me.lbDUAL.SelectedIndex -= 1

                Case "MAST" ' MASTER EFFECTS
                    svar = effMASTCOMM(effSEL - 1)
                    effMASTCOMM(effSEL - 1) = effMASTCOMM(effSEL)
                    effMASTCOMM(effSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = effMAST(effSEL - 1, nvar)
                        effMAST(effSEL - 1, nvar) = effMAST(effSEL, nvar)
                        effMAST(effSEL, nvar) = t
                    Next
                    refresh_MAST()
                    Me.lbMAST.SelectedIndex -= 1

                Case "SR" ' SPEAKER EMULATOR EFFECTS
                    svar = effSRCOMM(effSEL - 1)
                    effSRCOMM(effSEL - 1) = effSRCOMM(effSEL)
                    effSRCOMM(effSEL) = svar
                    ' Speaker emulator rows are exchanged over columns 1 to 24 only, not 1 to 100
                    ' like the other categories.
                    For nvar = 1 To 24
                        Dim t As Integer
                        t = effSR(effSEL - 1, nvar)
                        effSR(effSEL - 1, nvar) = effSR(effSEL, nvar)
                        effSR(effSEL, nvar) = t
                    Next
                    refresh_SR()
                    Me.lbSR.SelectedIndex -= 1

                Case Else

            End Select
        ElseIf (libSELECTED = True And libSEL > 0) Then
            Select Case effSEL_TYPE

                Case "GTR" ' GUITAR EFFECTS
                    ' The first index of libCOMM picks the category: 0 for GTR, 1 for MIC, 2 for
                    ' LINE, 3 for DUAL, 4 for MAST and 5 for SR. The library array is chosen by
                    ' effSEL_TYPE, the same value the project branch uses.
                    svar = libCOMM(0, libSEL - 1)
                    libCOMM(0, libSEL - 1) = libCOMM(0, libSEL)
                    libCOMM(0, libSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = libGTR(libSEL - 1, nvar)
                        libGTR(libSEL - 1, nvar) = libGTR(libSEL, nvar)
                        libGTR(libSEL, nvar) = t
                    Next
                    ' The target row is read before refresh_LIB runs, so it does not depend on
                    ' what the refresh does to the list's current selection.
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    ' Assigning SelectedIndex raises lbLIB_SelectedIndexChanged, which stores the
                    ' new row in libSEL and keeps library mode on.
                    Me.lbLIB.SelectedIndex = nvar

                Case "MIC" ' MIC EFFECT
                    svar = libCOMM(1, libSEL - 1)
                    libCOMM(1, libSEL - 1) = libCOMM(1, libSEL)
                    libCOMM(1, libSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = libMIC(libSEL - 1, nvar)
                        libMIC(libSEL - 1, nvar) = libMIC(libSEL, nvar)
                        libMIC(libSEL, nvar) = t
                    Next
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    Me.lbLIB.SelectedIndex = nvar

                Case "LINE" ' LINE EFFECTS
                    svar = libCOMM(2, libSEL - 1)
                    libCOMM(2, libSEL - 1) = libCOMM(2, libSEL)
                    libCOMM(2, libSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = libLINE(libSEL - 1, nvar)
                        libLINE(libSEL - 1, nvar) = libLINE(libSEL, nvar)
                        libLINE(libSEL, nvar) = t
                    Next
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    Me.lbLIB.SelectedIndex = nvar

                Case "DUAL" ' DUAL EFFECTS
                    svar = libCOMM(3, libSEL - 1)
                    libCOMM(3, libSEL - 1) = libCOMM(3, libSEL)
                    libCOMM(3, libSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = libDUAL(libSEL - 1, nvar)
                        libDUAL(libSEL - 1, nvar) = libDUAL(libSEL, nvar)
                        libDUAL(libSEL, nvar) = t
                    Next
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    Me.lbLIB.SelectedIndex = nvar

                Case "MAST" ' MASTER EFFECT
                    svar = libCOMM(4, libSEL - 1)
                    libCOMM(4, libSEL - 1) = libCOMM(4, libSEL)
                    libCOMM(4, libSEL) = svar
                    For nvar = 1 To 100
                        Dim t As Integer
                        t = libMAST(libSEL - 1, nvar)
                        libMAST(libSEL - 1, nvar) = libMAST(libSEL, nvar)
                        libMAST(libSEL, nvar) = t
                    Next
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    Me.lbLIB.SelectedIndex = nvar

                Case "SR" ' SPEAKER EMULATOR EFFECTS
                    svar = libCOMM(5, libSEL - 1)
                    libCOMM(5, libSEL - 1) = libCOMM(5, libSEL)
                    libCOMM(5, libSEL) = svar
                    For nvar = 1 To 24
                        Dim t As Integer
                        t = libSR(libSEL - 1, nvar)
                        libSR(libSEL - 1, nvar) = libSR(libSEL, nvar)
                        libSR(libSEL, nvar) = t
                    Next
                    nvar = Me.lbLIB.SelectedIndex - 1
                    refresh_LIB()
                    Me.lbLIB.SelectedIndex = nvar

                Case Else

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of btUP_Click that swaps the selected entry with the one below it. Each case first
    ''' checks that a row exists below the current one.
    ''' </summary>
    Private Sub btDOWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDOWN.Click
        Dim nvar As Integer
        Dim svar As String

        ' In project mode there is no lower-bound check; each case only checks the upper limit.
        If libSELECTED = False Then
            Select Case effSEL_TYPE
                Case "GTR" ' GUITAR EFFECTS
                    ' The test lets effSEL + 1 reach nGTR, so nGTR is treated as the highest valid
                    ' index. If nGTR = 5, effSEL = 4 moves to 5 and effSEL = 5 stays put.
                    If (effSEL < nGTR) Then ' jeżeli nie na końcu listy
                        svar = effGTRCOMM(effSEL + 1)
                        effGTRCOMM(effSEL + 1) = effGTRCOMM(effSEL)
                        effGTRCOMM(effSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = effGTR(effSEL + 1, nvar)
                            effGTR(effSEL + 1, nvar) = effGTR(effSEL, nvar)
                            effGTR(effSEL, nvar) = t
                        Next
                        refresh_GTR()
                        Me.lbGTR.SelectedIndex += 1
                    End If

                Case "MIC" ' MIC EFFECT
                    ' nMIC = 29 is the last slot index, so the list holds slots 0 to 29.
                    If (effSEL < nMIC) Then ' jeżeli nie na końcu listy
                        svar = effMICCOMM(effSEL + 1)
                        effMICCOMM(effSEL + 1) = effMICCOMM(effSEL)
                        effMICCOMM(effSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = effMIC(effSEL + 1, nvar)
                            effMIC(effSEL + 1, nvar) = effMIC(effSEL, nvar)
                            effMIC(effSEL, nvar) = t
                        Next
                        refresh_MIC()
                        Me.lbMIC.SelectedIndex += 1
                    End If

                Case "LINE" ' LINE EFFECTS
                    If (effSEL < nLINE) Then ' jeżeli nie na końcu listy
                        svar = effLINECOMM(effSEL + 1)
                        effLINECOMM(effSEL + 1) = effLINECOMM(effSEL)
                        effLINECOMM(effSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = effLINE(effSEL + 1, nvar)
                            effLINE(effSEL + 1, nvar) = effLINE(effSEL, nvar)
                            effLINE(effSEL, nvar) = t
                        Next
                        refresh_LINE()
                        Me.lbLINE.SelectedIndex += 1
                    End If

                Case "DUAL" ' DUAL EFFECTS
                    If (effSEL < nDUAL) Then ' jeżeli nie na końcu listy
                        svar = effDUALCOMM(effSEL + 1)
                        effDUALCOMM(effSEL + 1) = effDUALCOMM(effSEL)
                        effDUALCOMM(effSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = effDUAL(effSEL + 1, nvar)
                            effDUAL(effSEL + 1, nvar) = effDUAL(effSEL, nvar)
                            effDUAL(effSEL, nvar) = t
                        Next
                        refresh_DUAL()
                        Me.lbDUAL.SelectedIndex += 1
                    End If

                Case "MAST" ' MASTER EFFECTS
                    If (effSEL < nMAST) Then ' jeżeli nie na końcu listy
                        svar = effMASTCOMM(effSEL + 1)
                        effMASTCOMM(effSEL + 1) = effMASTCOMM(effSEL)
                        effMASTCOMM(effSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = effMAST(effSEL + 1, nvar)
                            effMAST(effSEL + 1, nvar) = effMAST(effSEL, nvar)
                            effMAST(effSEL, nvar) = t
                        Next
                        refresh_MAST()
                        Me.lbMAST.SelectedIndex += 1
                    End If

                Case "SR" ' SPEAKER EMULATOR
                    If (effSEL < nSR) Then ' jeżeli nie na końcu listy
                        svar = effSRCOMM(effSEL + 1)
                        effSRCOMM(effSEL + 1) = effSRCOMM(effSEL)
                        effSRCOMM(effSEL) = svar
                        For nvar = 1 To 24
                            Dim t As Integer
                            t = effSR(effSEL + 1, nvar)
                            effSR(effSEL + 1, nvar) = effSR(effSEL, nvar)
                            effSR(effSEL, nvar) = t
                        Next
                        refresh_SR()
                        Me.lbSR.SelectedIndex += 1
                    End If

                Case Else

            End Select
        ElseIf (libSELECTED = True) Then
            Select Case effSEL_TYPE
                Case "GTR" ' GUITAR EFFECTS
                    ' Library limits are counts rather than last indices, hence the minus one.
                    ' With libGTRnr = 5, rows are 0 to 4: libSEL = 3 can move to 4, and libSEL = 4
                    ' is already the last.
                    If (libSEL < libGTRnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(0, libSEL + 1)
                        libCOMM(0, libSEL + 1) = libCOMM(0, libSEL)
                        libCOMM(0, libSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = libGTR(libSEL + 1, nvar)
                            libGTR(libSEL + 1, nvar) = libGTR(libSEL, nvar)
                            libGTR(libSEL, nvar) = t
                        Next
                        ' As in btUP_Click, the target row is computed before the list is rebuilt,
                        ' and assigning it re-runs the lbLIB selection handler.
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case "MIC" ' MIC EFFECT
                    If (libSEL < libMICnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(1, libSEL + 1)
                        libCOMM(1, libSEL + 1) = libCOMM(1, libSEL)
                        libCOMM(1, libSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = libMIC(libSEL + 1, nvar)
                            libMIC(libSEL + 1, nvar) = libMIC(libSEL, nvar)
                            libMIC(libSEL, nvar) = t
                        Next
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case "LINE" ' LINE EFFECTS
                    If (libSEL < libLINEnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(2, libSEL + 1)
                        libCOMM(2, libSEL + 1) = libCOMM(2, libSEL)
                        libCOMM(2, libSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = libLINE(libSEL + 1, nvar)
                            libLINE(libSEL + 1, nvar) = libLINE(libSEL, nvar)
                            libLINE(libSEL, nvar) = t
                        Next
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case "DUAL" ' DUAL EFFECTS
                    If (libSEL < libDUALnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(3, libSEL + 1)
                        libCOMM(3, libSEL + 1) = libCOMM(3, libSEL)
                        libCOMM(3, libSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = libDUAL(libSEL + 1, nvar)
                            libDUAL(libSEL + 1, nvar) = libDUAL(libSEL, nvar)
                            libDUAL(libSEL, nvar) = t
                        Next
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case "MAST" ' MASTER EFFECTS
                    If (libSEL < libMASTnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(4, libSEL + 1)
                        libCOMM(4, libSEL + 1) = libCOMM(4, libSEL)
                        libCOMM(4, libSEL) = svar
                        For nvar = 1 To 100
                            Dim t As Integer
                            t = libMAST(libSEL + 1, nvar)
                            libMAST(libSEL + 1, nvar) = libMAST(libSEL, nvar)
                            libMAST(libSEL, nvar) = t
                        Next
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case "SR" ' SPEAKER EMULATOR EFFECTS
                    If (libSEL < libSRnr - 1) Then ' whether element not the last on list
                        svar = libCOMM(5, libSEL + 1)
                        libCOMM(5, libSEL + 1) = libCOMM(5, libSEL)
                        libCOMM(5, libSEL) = svar
                        For nvar = 1 To 24
                            Dim t As Integer
                            t = libSR(libSEL + 1, nvar)
                            libSR(libSEL + 1, nvar) = libSR(libSEL, nvar)
                            libSR(libSEL, nvar) = t
                        Next
                        nvar = Me.lbLIB.SelectedIndex + 1
                        refresh_LIB()
                        Me.lbLIB.SelectedIndex = nvar
                    End If

                Case Else

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the name box and copies its text into Project_name, padded to at
    ''' least six characters.
    ''' </summary>
    Private Sub tbProject_name_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbProject_name.Leave
        Project_name = Me.tbProject_name.Text
        ' The loop adds one space for each missing character: "Rock" (4 characters) gets 2 spaces
        ' and becomes "Rock  ". For names of six characters or more the upper bound is zero or
        ' less, the loop does not run, and the text is kept whole, not cut.
        For n = 1 To 6 - Len(Project_name)
            Project_name += " "
        Next
        ' This status message is shown on every focus loss, even when the text did not change.
        Me.labStatus.Text = "Project name changed."
    End Sub

End Class
