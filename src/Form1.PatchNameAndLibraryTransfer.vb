' Edits effect patches and moves them between the project's per-type patch arrays and a library of
' the same types, chosen by the string effSEL_TYPE. The name and comment boxes write into one side
' or the other when they lose focus: the library entry libSEL if libSELECTED is true, otherwise
' the project entry effSEL. The get button copies a library entry into the project. The insert
' button copies a project patch into the library by overwriting an entry, shifting entries to make
' room, or appending. Both buttons can step the selections forward when cbAdvance is checked. GTR,
' MIC, LINE, DUAL and MAST patches are handled as slots 1 to 100, with the name at 94 to 99; SR
' patches use slots 1 to 24, with the name at 18 to 23.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the name box loses focus. It pads the name to six characters, writes each
    ''' character's code into the patch being edited, redraws the matching list and sets the status
    ''' line. A name longer than six characters stays as typed in the box, but only its first six
    ''' characters are stored.
    ''' </summary>
    Private Sub tbPatch_name_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPatch_name.Leave
        'EVERYTHING OK!!!! TOUCH ONLY IF ADDING NEW SOURCES!!!

        Dim i As Integer
        ' Holds lbLIB's selection across refresh_LIB so the library list can be reselected
        ' afterwards. It is set and read only when libSELECTED is true.
        Dim libSELINDEX As Integer

        'selected library entry index
        If libSELECTED Then
            ' Taken here, before any refresh_LIB call below, so the value still reflects the
            ' user's selection when it is restored.
            libSELINDEX = lbLIB.SelectedIndex
        End If

        'complete with blanks up to 6 characters
        If Len(tbPatch_name.Text) < 6 Then
            For i = 1 To 6 - Len(tbPatch_name.Text)
                ' The padding is written back into the text box, so the visible name also gains
                ' trailing spaces.
                tbPatch_name.Text = tbPatch_name.Text + " "
            Next
        End If

        ' Only the six listed type strings store anything. Any other value falls through Case Else
        ' and only the status text changes.
        Select Case effSEL_TYPE
            Case "GTR"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        ' Name codes go to slots 94 to 99 (93 + i). With "AB    ", slot 94 gets
                        ' 65, slot 95 gets 66 and slots 96 to 99 get 32.
                        libGTR(libSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    ' Restores the library selection captured before refresh_LIB redrew the list.
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6
                        ' The project branch writes the same slots of the effect entry effSEL and
                        ' then refreshes that type's own listbox instead of the library.
                        effGTR(effSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_GTR()
                End If
            Case "MIC"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        libMIC(libSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6
                        effMIC(effSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_MIC()
                End If
            Case "LINE"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        libLINE(libSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6
                        effLINE(effSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_LINE()
                End If
            Case "DUAL"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        libDUAL(libSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6
                        effDUAL(effSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_DUAL()
                End If
            Case "MAST"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        libMAST(libSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6
                        effMAST(effSEL, 93 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_MAST()
                End If
            Case "SR"
                If libSELECTED Then
                    'SAVE PATCH NAME FOR CHARACTER i IN LIBRARY ITEM
                    For i = 1 To 6
                        ' SR patches keep their name at slots 18 to 23 (17 + i), inside the 24
                        ' slots that the copy routines below move for SR.
                        libSR(libSEL, 17 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    'NOW CALL LIBRARY DISPLAY
                    refresh_LIB()
                    lbLIB.SelectedIndex = libSELINDEX
                Else
                    'SAVE PATCH NAME FOR CHARACTER i IN EFFECTS LISTBOX
                    For i = 1 To 6 'effSR LENGTH (25)= 24+1
                        effSR(effSEL, 17 + i) = Asc(Mid(tbPatch_name.Text, i, 1))
                    Next
                    refresh_SR()
                End If
            Case Else
        End Select
        ' The two checks are exclusive, so exactly one status message is shown, matching the
        ' branch taken above.
        If Not libSELECTED Then
            labStatus.Text = "Project patch name changed."
        End If

        If libSELECTED Then
            labStatus.Text = "Library patch name changed."
        End If

    End Sub

    ''' <summary>
    ''' Stores the comment box text for the current patch when the box loses focus. Library comments
    ''' go into libCOMM, indexed by a row per type (0 GTR, 1 MIC, 2 LINE, 3 DUAL, 4 MAST, 5 SR) and
    ''' column libSEL. Project comments go into the per-type array at effSEL. Unlike the name, the
    ''' text is stored as typed and nothing is redrawn.
    ''' </summary>
    Private Sub tbPatch_comment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPatch_comment.Leave

        Select Case effSEL_TYPE
            Case "GTR"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(0, libSEL) = tbPatch_comment.Text
                Else
                    effGTRCOMM(effSEL) = tbPatch_comment.Text
                End If
            Case "MIC"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(1, libSEL) = tbPatch_comment.Text
                Else
                    effMICCOMM(effSEL) = tbPatch_comment.Text
                End If
            Case "LINE"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(2, libSEL) = tbPatch_comment.Text
                Else
                    effLINECOMM(effSEL) = tbPatch_comment.Text
                End If
            Case "DUAL"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(3, libSEL) = tbPatch_comment.Text
                Else
                    effDUALCOMM(effSEL) = tbPatch_comment.Text
                End If
            Case "MAST"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(4, libSEL) = tbPatch_comment.Text
                Else
                    effMASTCOMM(effSEL) = tbPatch_comment.Text
                End If
            Case "SR"
                If libSELECTED Then
                    'SAVE COMMENT FOR SELECTED ITEM
                    libCOMM(5, libSEL) = tbPatch_comment.Text
                Else
                    effSRCOMM(effSEL) = tbPatch_comment.Text
                End If
            Case Else
        End Select

        If Not libSELECTED Then
            ' This branch wrote only to the per-type project comment arrays, not to libCOMM, and
            ' the message tells the user so.
            labStatus.Text = "Project patch comment changed.   BEWARE: Only library patch comments are saved to files!"
        End If
        If libSELECTED Then
            labStatus.Text = "Library patch comment changed."
        End If

    End Sub


    ''' <summary>
    ''' Copies the selected library entry of the current type, with its comment, into the selected
    ''' project entry. It does nothing unless libSELECTED is true. Slot 0 is never copied: GTR to
    ''' MAST copy slots 1 to 100 and SR copies 1 to 24.
    ''' </summary>
    Private Sub btLIBget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLIBget.Click
        If libSELECTED Then
            Select Case effSEL_TYPE
                Case "GTR"
                    For n = 1 To 100    'SAVE PATCH IN EFFECTS ROM FROM LIB ROM
                        effGTR(effSEL, n) = libGTR(libSEL, n)
                    Next
                    effGTRCOMM(effSEL) = libCOMM(0, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nGTR And cbAdvance.Checked = True Then
                        ' With cbAdvance checked, the project selection moves on while effSEL is
                        ' below nGTR, so effSEL can end equal to nGTR. For example, effSEL 3 with
                        ' nGTR 5 becomes 4, and the next get fills entry 4.
                        effSEL = effSEL + 1
                    End If
                    ' The listbox follows effSEL whether or not it advanced, and is set before
                    ' refresh_GTR runs.
                    lbGTR.SelectedIndex = effSEL

                    refresh_GTR()
                    ' The library selection advances only when cbAdvance and cbInsert are both
                    ' checked and libSEL is below the last index libGTRnr - 1. For example, libSEL
                    ' 6 with libGTRnr 7 stays at 6.
                    If libSEL < libGTRnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case "MIC"
                    For n = 1 To 100    'SAVE PATCH IN EFFECTS ROM FROM LIB ROM
                        effMIC(effSEL, n) = libMIC(libSEL, n)
                    Next
                    effMICCOMM(effSEL) = libCOMM(1, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nMIC And cbAdvance.Checked = True Then
                        effSEL = effSEL + 1
                    End If
                    lbMIC.SelectedIndex = effSEL

                    refresh_MIC()
                    If libSEL < libMICnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case "LINE"
                    For n = 1 To 100    'SAVE PATCH IN EFFECTS ROM FROM LIB ROM
                        effLINE(effSEL, n) = libLINE(libSEL, n)
                    Next
                    effLINECOMM(effSEL) = libCOMM(2, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nLINE And cbAdvance.Checked = True Then
                        effSEL = effSEL + 1
                    End If
                    lbLINE.SelectedIndex = effSEL

                    refresh_LINE()
                    If libSEL < libLINEnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case "DUAL"
                    For n = 1 To 100    'SAVE PATCH IN EFFECTS ROM FROM LIB ROM
                        effDUAL(effSEL, n) = libDUAL(libSEL, n)
                    Next
                    effDUALCOMM(effSEL) = libCOMM(3, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nDUAL And cbAdvance.Checked = True Then
                        effSEL = effSEL + 1
                    End If
                    lbDUAL.SelectedIndex = effSEL

                    refresh_DUAL()
                    If libSEL < libDUALnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case "MAST"
                    For n = 1 To 100  'SAVE PATCH IN EFFECTS ROM FROM LIB ROM
                        effMAST(effSEL, n) = libMAST(libSEL, n)
                    Next
                    effMASTCOMM(effSEL) = libCOMM(4, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nMAST And cbAdvance.Checked = True Then
                        effSEL = effSEL + 1
                    End If
                    lbMAST.SelectedIndex = effSEL

                    refresh_MAST()
                    If libSEL < libMASTnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case "SR"
                    ' SR patches are 24 slots long, as the length note says, so only slots 1 to 24
                    ' are copied.
                    For n = 1 To 24 'effSR LENGTH (25) = 24+1
                        effSR(effSEL, n) = libSR(libSEL, n)
                    Next
                    effSRCOMM(effSEL) = libCOMM(5, libSEL)
                    'UPDATE EFFECTS LISTBOX
                    If effSEL < nSR And cbAdvance.Checked = True Then
                        effSEL = effSEL + 1
                    End If
                    lbSR.SelectedIndex = effSEL

                    refresh_SR()
                    If libSEL < libSRnr - 1 And cbAdvance.Checked = True And cbInsert.Checked Then
                        libSEL = libSEL + 1
                    End If
                Case Else
            End Select
            ' Shared tail, the same steps as btLIBget_sub: reselect libSEL in the library list,
            ' mark the library as selected, enable the library and insert controls, then call
            ' sel_LIB and print_eff_onscreen. It runs even when effSEL_TYPE matches no case, as
            ' long as libSELECTED was true.
            lbLIB.SelectedIndex = libSEL
            libSELECTED = True
            btLIBdelete.Enabled = True
            btLIBget.Enabled = True
            cbInsert.Enabled = True
            lbInsert.Enabled = True
            sel_LIB()
            print_eff_onscreen()
        End If

    End Sub
    ''' <summary>
    ''' Repeats the tail of btLIBget_Click without copying a patch. It reselects library entry
    ''' libSEL and re-enables the library controls, then calls sel_LIB and print_eff_onscreen in
    ''' that order.
    ''' </summary>
    Private Sub btLIBget_sub()
        lbLIB.SelectedIndex = libSEL
        libSELECTED = True
        btLIBdelete.Enabled = True
        btLIBget.Enabled = True
        cbInsert.Enabled = True
        lbInsert.Enabled = True
        sel_LIB()
        print_eff_onscreen()
    End Sub
    ''' <summary>
    ''' Copies the current project patch and its comment into the library of the same type. With a
    ''' library entry selected, it either overwrites that entry or, when cbInsert is checked, first
    ''' shifts later entries down one place and grows the count. With no library entry selected, it
    ''' appends at the end.
    ''' </summary>
    Private Sub btLIBinsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLIBinsert.Click
        Dim i As Integer

        Select Case effSEL_TYPE
            Case "GTR"
                ' The size check is bypassed only when overwriting a selected entry without
                ' insert, because that leaves libGTRnr unchanged. For example, with libGTRnr equal
                ' to lib_size, an overwrite still works, but an insert or append shows the message
                ' below.
                If libGTRnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            ' Walks from the current count down to one past the selection, copying
                            ' each entry and its comment from the entry before it. Going downward
                            ' means each source is read before it is overwritten. With libGTRnr 5
                            ' and selection 2, entries 4, 3 and 2 move to 5, 4 and 3, and entry 2
                            ' is freed for the new patch.
                            For eff = libGTRnr To lbLIB.SelectedIndex + 1 Step -1
                                For i = 1 To 100
                                    libGTR(eff, i) = libGTR(eff - 1, i)
                                Next
                                libCOMM(0, eff) = libCOMM(0, eff - 1)
                            Next
                            ' The count grows only after the shift, because the loop above treats
                            ' the old count as the first empty index.
                            libGTRnr += 1
                        End If
                        For n = 1 To 100
                            ' The source is the entry selected in lbGTR, not effSEL. The target is
                            ' libSEL, while the shift used lbLIB.SelectedIndex, so both must name
                            ' the same entry for the patch to land in the opened slot.
                            libGTR(libSEL, n) = effGTR(lbGTR.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        ' The comment is copied after refresh_LIB, from the same lbGTR entry as
                        ' the patch bytes.
                        libCOMM(0, libSEL) = effGTRCOMM(lbGTR.SelectedIndex)
                        ' With cbAdvance checked, both selections step forward: the project one
                        ' while below nGTR, and the library one while below the last index
                        ' libGTRnr - 1.
                        If cbAdvance.Checked And effSEL < nGTR Then
                            effSEL = effSEL + 1
                            lbGTR.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libGTRnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        ' Reapplies libSEL to the library list after refresh_LIB and any advance.
                        lbLIB.SelectedIndex = libSEL

                    Else
                        'LIBRARY NOT SELECTED
                        libGTRnr += 1
                        ' Append path: the count is raised first, so libGTRnr - 1 is the new last
                        ' index. For example, 7 entries become 8 and the patch is written at index
                        ' 7. Here the source is effSEL rather than the listbox selection.
                        For n = 1 To 100
                            libGTR(libGTRnr - 1, n) = effGTR(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(0, libGTRnr - 1) = effGTRCOMM(effSEL)
                        ' Only the project selection advances on append, since no library entry is
                        ' selected to move.
                        If cbAdvance.Checked And effSEL < nGTR Then
                            effSEL = effSEL + 1
                            lbGTR.SelectedIndex = effSEL
                        End If
                    End If


                Else
                    ' Str puts a space before a non-negative number, so the message shows the size
                    ' after a blank.
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            Case "MIC"
                ' Same flow as GTR, using libMICnr, lbMIC, nMIC and libCOMM row 1.
                If libMICnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            For eff = libMICnr To lbLIB.SelectedIndex + 1 Step -1
                                For i = 1 To 100
                                    libMIC(eff, i) = libMIC(eff - 1, i)
                                Next
                                libCOMM(1, eff) = libCOMM(1, eff - 1)
                            Next
                            libMICnr += 1
                        End If
                        For n = 1 To 100
                            libMIC(libSEL, n) = effMIC(lbMIC.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        libCOMM(1, libSEL) = effMICCOMM(lbMIC.SelectedIndex)
                        If cbAdvance.Checked And effSEL < nMIC Then
                            effSEL = effSEL + 1
                            lbMIC.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libMICnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        lbLIB.SelectedIndex = libSEL
                    Else
                        libMICnr += 1
                        For n = 1 To 100
                            libMIC(libMICnr - 1, n) = effMIC(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(1, libMICnr - 1) = effMICCOMM(effSEL)
                        If cbAdvance.Checked And effSEL < nMIC Then
                            effSEL = effSEL + 1
                            lbMIC.SelectedIndex = effSEL
                        End If
                    End If
                Else
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            Case "LINE"
                ' Same flow as GTR, using libLINEnr, lbLINE, nLINE and libCOMM row 2.
                If libLINEnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            For eff = libLINEnr To lbLIB.SelectedIndex + 1 Step -1
                                For i = 1 To 100
                                    libLINE(eff, i) = libLINE(eff - 1, i)
                                Next
                                libCOMM(2, eff) = libCOMM(2, eff - 1)
                            Next
                            libLINEnr += 1
                        End If
                        For n = 1 To 100
                            libLINE(libSEL, n) = effLINE(lbLINE.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        libCOMM(2, libSEL) = effLINECOMM(lbLINE.SelectedIndex)
                        If cbAdvance.Checked And effSEL < nLINE Then
                            effSEL = effSEL + 1
                            lbLINE.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libLINEnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        lbLIB.SelectedIndex = libSEL
                    Else
                        libLINEnr += 1
                        For n = 1 To 100
                            libLINE(libLINEnr - 1, n) = effLINE(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(2, libLINEnr - 1) = effLINECOMM(effSEL)
                        If cbAdvance.Checked And effSEL < nLINE Then
                            effSEL = effSEL + 1
                            lbLINE.SelectedIndex = effSEL
                        End If
                    End If
                Else
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            Case "DUAL"
                ' Same flow as GTR, using libDUALnr, lbDUAL, nDUAL and libCOMM row 3.
                If libDUALnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            For eff = libDUALnr To lbLIB.SelectedIndex + 1 Step -1
                                For i = 1 To 100
                                    libDUAL(eff, i) = libDUAL(eff - 1, i)
                                Next
                                libCOMM(3, eff) = libCOMM(3, eff - 1)
                            Next
                            libDUALnr += 1
                        End If
                        For n = 1 To 100
                            libDUAL(libSEL, n) = effDUAL(lbDUAL.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        libCOMM(3, libSEL) = effDUALCOMM(lbDUAL.SelectedIndex)
                        If cbAdvance.Checked And effSEL < nDUAL Then
                            effSEL = effSEL + 1
                            lbDUAL.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libDUALnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        lbLIB.SelectedIndex = libSEL
                    Else
                        libDUALnr += 1
                        For n = 1 To 100
                            libDUAL(libDUALnr - 1, n) = effDUAL(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(3, libDUALnr - 1) = effDUALCOMM(effSEL)
                        If cbAdvance.Checked And effSEL < nDUAL Then
                            effSEL = effSEL + 1
                            lbDUAL.SelectedIndex = effSEL
                        End If
                    End If
                Else
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            Case "MAST"
                ' Same flow as GTR, using libMASTnr, lbMAST, nMAST and libCOMM row 4.
                If libMASTnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            For eff = libMASTnr To lbLIB.SelectedIndex + 1 Step -1
                                For i = 1 To 100
                                    libMAST(eff, i) = libMAST(eff - 1, i)
                                Next
                                libCOMM(4, eff) = libCOMM(4, eff - 1)
                            Next
                            libMASTnr += 1
                        End If
                        For n = 1 To 100
                            libMAST(libSEL, n) = effMAST(lbMAST.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        libCOMM(4, libSEL) = effMASTCOMM(lbMAST.SelectedIndex)
                        If cbAdvance.Checked And effSEL < nMAST Then
                            effSEL = effSEL + 1
                            lbMAST.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libMASTnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        lbLIB.SelectedIndex = libSEL
                    Else
                        libMASTnr += 1
                        For n = 1 To 100
                            libMAST(libMASTnr - 1, n) = effMAST(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(4, libMASTnr - 1) = effMASTCOMM(effSEL)
                        If cbAdvance.Checked And effSEL < nMAST Then
                            effSEL = effSEL + 1
                            lbMAST.SelectedIndex = effSEL
                        End If
                    End If
                Else
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            Case "SR"
                ' Same flow as GTR, using libSRnr, lbSR, nSR and libCOMM row 5, but with 24-slot
                ' patches.
                If libSRnr < lib_size Or (Not cbInsert.Checked And libSELECTED) Then
                    If libSELECTED Then
                        If cbInsert.Checked Then
                            For eff = libSRnr To lbLIB.SelectedIndex + 1 Step -1
                                ' SR moves only slots 1 to 24, both in this shift and in the copy
                                ' that follows.
                                For i = 1 To 24 'effSR LENGTH (25)= 24+1 
                                    libSR(eff, i) = libSR(eff - 1, i)
                                Next
                                libCOMM(5, eff) = libCOMM(5, eff - 1)
                            Next
                            libSRnr += 1
                        End If
                        For n = 1 To 24
                            libSR(libSEL, n) = effSR(lbSR.SelectedIndex, n)
                        Next
                        refresh_LIB()
                        libCOMM(5, libSEL) = effSRCOMM(lbSR.SelectedIndex)
                        If cbAdvance.Checked And effSEL < nSR Then
                            effSEL = effSEL + 1
                            lbSR.SelectedIndex = effSEL
                        End If
                        If cbAdvance.Checked And libSEL < libSRnr - 1 Then
                            libSEL = libSEL + 1
                        End If
                        lbLIB.SelectedIndex = libSEL
                    Else
                        ' SR append: the count is raised first and the patch goes to the new last
                        ' index libSRnr - 1, copying 24 slots from effSEL.
                        libSRnr += 1
                        For n = 1 To 24
                            libSR(libSRnr - 1, n) = effSR(effSEL, n)
                        Next
                        refresh_LIB()
                        libCOMM(5, libSRnr - 1) = effSRCOMM(effSEL)
                        If cbAdvance.Checked And effSEL < nSR Then
                            effSEL = effSEL + 1
                            lbSR.SelectedIndex = effSEL
                        End If
                    End If
                Else
                    MsgBox("Library Size reached Maximum of " & Str(lib_size) & " !!!")
                End If
            ' An unmatched type string changes nothing here and shows no message.
            Case Else

        End Select

    End Sub

End Class
