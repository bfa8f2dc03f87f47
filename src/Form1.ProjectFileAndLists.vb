Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Project file OFFSET constants:
    Const of_Project_name As Integer = 52
    ''' <summary>
    ''' File layout with 1-based patch bytes: GTR 60 patches x 100 bytes = 6000, so 229 + 6000 =
    ''' 6229 where MIC starts. MIC, LINE and DUAL are 30 x 100 = 3000 bytes each, giving 9229, 12229
    ''' and 15229.
    ''' </summary>
    Const of_effGTR As Integer = 229
    Const of_effMIC As Integer = 6229
    Const of_effLINE As Integer = 9229
    Const of_effDUAL As Integer = 12229
    ''' <summary>
    ''' MAST is 20 x 100 = 2000 bytes, so it ends at 17228. SR starts at 18229, so bytes
    ''' 17229..18228 are never read or written here and pass from load to save unchanged.
    ''' </summary>
    Const of_effMAST As Integer = 15229
    ''' <summary>
    ''' SR is 40 x 24 = 960 bytes, ending at 19188, which is still inside the 20480-byte file.
    ''' </summary>
    Const of_effSR As Integer = 18229

    Private Sub btLIBdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLIBdelete.Click
        Dim j As Integer
        Dim libSELindex As Integer
        If libSELECTED Then 'something selected
            libSELindex = lbLIB.SelectedIndex
            Select Case effSEL_TYPE

                Case "GTR"

                    'General functioning algorithm (for deleting):

                    'copy everything above libeff one line up
                    'sample: libeff = 2
                    '0=>0
                    '1=>1
                    '2=>X (last one to copy - the one above libSEL)
                    '3=>2 (libSEL line itself)
                    '4=>3
                    '5=>4
                    '6=>5
                    '  libeff=GTRnr-1
                    '     eff = 0 to (GTRnr-1)

                    If libGTRnr > 0 Then
                        'delete from libGTR array:
                        'do for all GTR patches in library from eff to one effect up the end
                        For eff = 0 To (libGTRnr - 1)
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                ' The last pass reads row eff + 1 = libGTRnr, so the array needs
                                ' one row beyond the count.
                                For j = 1 To 100
                                    libGTR(eff, j) = libGTR(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(0, eff) = libCOMM(0, eff + 1)
                            End If
                        Next eff
                        ' The count drops only after the shift, so the loop above covers every old
                        ' row.
                        libGTRnr = libGTRnr - 1

                        'refresh the library list
                        refresh_LIB()
                        ' Keeps the same position, or steps back one when the last row was
                        ' removed. Example: with 5 patches, deleting index 4 leaves 4, so index 3
                        ' is selected. Deleting the only patch gives -1: nothing is selected, and
                        ' the library is unselected after the Select.
                        If libSELindex < libGTRnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                Case "MIC"

                    'copy everything above libeff one line up
                    If libMICnr > 0 Then
                        'delete from libMIC array:
                        'do for all MIC patches in library from eff to one effect up the end
                        For eff = 0 To libMICnr - 1
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                For j = 1 To 100
                                    libMIC(eff, j) = libMIC(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(1, eff) = libCOMM(1, eff + 1)
                            End If
                        Next eff
                        libMICnr = libMICnr - 1

                        'refresh the library list
                        refresh_LIB()
                        If libSELindex < libMICnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                Case "LINE"

                    'copy everything above libeff one line up
                    If libLINEnr > 0 Then
                        'delete from libLINE array:
                        'do for all LINE patches in library from eff to one effect up the end
                        For eff = 0 To libLINEnr - 1
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                For j = 1 To 100
                                    libLINE(eff, j) = libLINE(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(2, eff) = libCOMM(2, eff + 1)
                            End If
                        Next eff
                        libLINEnr = libLINEnr - 1

                        'refresh the library list
                        refresh_LIB()
                        If libSELindex < libLINEnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                Case "DUAL"

                    'copy everything above libeff one line up
                    If libDUALnr > 0 Then
                        'delete from libDUAL array:
                        'do for all DUAL patches in library from eff to one effect up the end
                        For eff = 0 To libDUALnr - 1
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                For j = 1 To 100
                                    libDUAL(eff, j) = libDUAL(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(3, eff) = libCOMM(3, eff + 1)
                            End If
                        Next eff
                        libDUALnr = libDUALnr - 1

                        'refresh the library list
                        refresh_LIB()
                        If libSELindex < libDUALnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                Case "MAST"

                    'copy everything above libeff one line up
                    If libMASTnr > 0 Then
                        'delete from libMAST array:
                        'do for all MAST patches in library from eff to one effect up the end
                        For eff = 0 To libMASTnr - 1
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                For j = 1 To 100
                                    libMAST(eff, j) = libMAST(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(4, eff) = libCOMM(4, eff + 1)
                            End If
                        Next eff
                        libMASTnr = libMASTnr - 1

                        'refresh the library list
                        refresh_LIB()
                        If libSELindex < libMASTnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                Case "SR"

                    'copy everything above libeff one line up
                    If libSRnr > 0 Then
                        'delete from libSR array:
                        'do for all SR patches in library from eff to one effect up the end
                        For eff = 0 To libSRnr - 1
                            'if eff>=libSEL then one up
                            If eff >= libSEL Then
                                ' SR rows are 24 bytes wide, not 100.
                                For j = 1 To 24
                                    libSR(eff, j) = libSR(eff + 1, j)
                                Next j
                                'copy comments
                                libCOMM(5, eff) = libCOMM(5, eff + 1)
                            End If
                        Next eff
                        libSRnr = libSRnr - 1

                        'refresh the library list
                        refresh_LIB()
                        If libSELindex < libSRnr Then
                            lbLIB.SelectedIndex = libSELindex
                        Else
                            lbLIB.SelectedIndex = libSELindex - 1
                        End If
                    End If

                ' An unknown type deletes nothing.
                Case Else

            End Select
            If lbLIB.SelectedIndex < 0 Then libSELECTED = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the about text line by line, with vbCrLf breaks, and shows it in one modal MsgBox.
    ''' </summary>
    Private Sub btAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAbout.Click

        Dim msg As String

        msg = ""

        msg = msg + "Jalsalio PatchO  - PATCH ORGANIZER for Zoom PS-04 by John Doe, 2005" & vbCrLf
        msg = msg + "~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "Release version: " & release_ver & "   Release date: " & release_date & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "This software is provided as 'Pick-a-ware' - You can try it freely for 3 days and" & vbCrLf
        msg = msg + "if You like it and want to use it after that, You should send me:" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "   - a postcard of town/country where You live and" & vbCrLf
        msg = msg + "   - 5 different guitar picks (if possible also of different gauges)" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "If You think that I ask for too much, You don't have to send me anything," & vbCrLf
        msg = msg + "and still use this software... But I'd really appreciate if You did the above ;)" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "But in ANY CASE You should know that:" & vbCrLf
        msg = msg + "THE SOFTWARE IS PROVIDED 'AS IS' WITHOUT WARRANTY OF ANY KIND!" & vbCrLf
        msg = msg + "USE IT AT YOUR OWN RISK. IT IS ADVISABLE TO BACKUP ANY PROJECT" & vbCrLf
        msg = msg + "FILES YOU WISH TO MANIPULATE WITH THIS SOFTWARE! IT CONTAINS" & vbCrLf
        msg = msg + "NO INTENTIONAL HARMFUL CODE, BUT I DON'T TAKE ANY RESPONSIBILITY" & vbCrLf
        msg = msg + "FOR ANY DAMAGE DUE TO POSSIBLE BUGS IN IT!" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "My address:   John Doe, Example Street 1, 1000 Exampletown, EXAMPLELAND" & vbCrLf
        msg = msg + "" & vbCrLf
        msg = msg + "              http://home.example/patcho       e-mail: john.doe@mail.example" & vbCrLf

        MsgBox(msg)

    End Sub

    ''' <summary>
    ''' Switches between two fixed form heights. The debug state adds 626 - 550 = 76 pixels.
    ''' </summary>
    Private Sub cbDebug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDebug.CheckedChanged
        If cbDebug.Checked Then
            Me.Height = 626
        Else
            Me.Height = 550
        End If
    End Sub

    ''' <summary>
    ''' The project name is shown first. refresh_LIB depends on effSEL_TYPE being set.
    ''' </summary>
    Public Sub refresh_lists()
        '*** refresh all lists

        'display project name
        Me.tbProject_name.Text = Project_name

        refresh_GTR()
        refresh_MIC()
        refresh_LINE()
        refresh_DUAL()
        refresh_MAST()
        refresh_SR()
        refresh_LIB()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from effGTR and restores the previous selection. When nothing was
    ''' selected, SelectedIndex is -1 and setting it back keeps the list unselected.
    ''' </summary>
    Public Sub refresh_GTR()
        '*** refresh GTR list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbGTR.SelectedIndex

        lbGTR.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nGTR
            'first data byte in adress eff= 94
            bufs = ""
            ' "0#" pads to two digits, e.g. 5 becomes "05: ". Project slots are numbered from 0.
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                ' Patch name bytes 94..99, one character per byte.
                bufs = bufs & Chr(effGTR(i, 93 + j))
            Next j
            lbGTR.Items.Add(" " + bufs)
        Next i
        ' Select the remembered item.
        lbGTR.SelectedIndex = buft

    End Sub

    Public Sub refresh_MIC()
        '*** refresh MIC list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbMIC.SelectedIndex

        lbMIC.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nMIC
            'first data byte in adress eff= 94
            bufs = ""
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                bufs = bufs & Chr(effMIC(i, 93 + j))
            Next j
            lbMIC.Items.Add(" " + bufs)
        Next i

        ' Select the remembered item.
        lbMIC.SelectedIndex = buft

    End Sub

    Public Sub refresh_LINE()
        '*** refresh LINE list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbLINE.SelectedIndex

        lbLINE.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nLINE
            'first data byte in adress eff= 94
            bufs = ""
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                bufs = bufs & Chr(effLINE(i, 93 + j))
            Next j
            lbLINE.Items.Add(" " + bufs)
        Next i

        ' Select the remembered item.
        lbLINE.SelectedIndex = buft

    End Sub

    Public Sub refresh_DUAL()
        '*** refresh DUAL list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbDUAL.SelectedIndex

        lbDUAL.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nDUAL
            'first data byte in adress eff= 94
            bufs = ""
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                bufs = bufs & Chr(effDUAL(i, 93 + j))
            Next j
            lbDUAL.Items.Add(" " + bufs)
        Next i

        ' Select the remembered item.
        lbDUAL.SelectedIndex = buft

    End Sub

    Public Sub refresh_MAST()
        '*** refresh MAST list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbMAST.SelectedIndex

        lbMAST.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nMAST
            'first data byte in adress eff= 94
            bufs = ""
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                bufs = bufs & Chr(effMAST(i, 93 + j))
            Next j
            lbMAST.Items.Add(" " + bufs)
        Next i

        ' Select the remembered item.
        lbMAST.SelectedIndex = buft

    End Sub

    Public Sub refresh_SR()
        '*** refresh SR list
        Dim i, j As Integer
        Dim bufs As String
        Dim buft As Integer

        'remember selected item index
        buft = lbSR.SelectedIndex

        lbSR.Items.Clear() 'clear listbox

        'add effects
        For i = 0 To nSR
            'first data byte in adress eff= 18
            bufs = ""
            bufs = Format(i, "0#") + ": "
            For j = 1 To 6
                ' SR names are at bytes 18..23.
                bufs = bufs & Chr(effSR(i, 17 + j))
            Next j
            lbSR.Items.Add(" " + bufs)
        Next i

        ' Select the remembered item.
        lbSR.SelectedIndex = buft

    End Sub

    ''' <summary>
    ''' Shows only the category named by effSEL_TYPE. For any other value the list is left empty and
    ''' the group title keeps its old text.
    ''' </summary>
    Public Sub refresh_LIB()
        Dim j, eff As Integer
        Dim bufs As String

        'LIBRARY load selected effect type list

        lbLIB.Items.Clear() 'clear listbox
        'reload the list box with effects and their data
        Select Case effSEL_TYPE
            Case "GTR"
                'add effects
                For eff = 0 To libGTRnr - 1
                    'first data byte in adress eff= 94
                    bufs = ""
                    ' Library entries are numbered from 1 with three digits, e.g. row 0 shows as
                    ' "001: ".
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libGTR(eff, 93 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                ' Str adds a leading space for positive numbers, so 5 patches display as "GTR ( 5
                ' )".
                gbLIB.Text = "Patch Library: GTR (" + Str(libGTRnr) + " )"
            Case "MIC"
                'add effects
                For eff = 0 To libMICnr - 1
                    'first data byte in adress eff= 94
                    bufs = ""
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libMIC(eff, 93 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                gbLIB.Text = "Patch Library: MIC (" + Str(libMICnr) + " )"
            Case "LINE"
                'add effects
                For eff = 0 To libLINEnr - 1
                    'first data byte in adress eff= 94
                    bufs = ""
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libLINE(eff, 93 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                gbLIB.Text = "Patch Library: LINE (" + Str(libLINEnr) + " )"
            Case "DUAL"
                'add effects
                For eff = 0 To libDUALnr - 1
                    'first data byte in adress eff= 94
                    bufs = ""
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libDUAL(eff, 93 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                gbLIB.Text = "Patch Library: DUAL (" + Str(libDUALnr) + " )"
            Case "MAST"
                'add effects
                For eff = 0 To libMASTnr - 1
                    'first data byte in adress eff= 94
                    bufs = ""
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libMAST(eff, 93 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                gbLIB.Text = "Patch Library: MAST (" + Str(libMASTnr) + " )"
            Case "SR"
                'add effects
                For eff = 0 To libSRnr - 1
                    'first data byte in adress eff= 18
                    bufs = ""
                    bufs = Format(eff + 1, "00#") + ": "
                    For j = 1 To 6
                        bufs = bufs & Chr(libSR(eff, 17 + j))
                    Next j
                    lbLIB.Items.Add(" " + bufs)
                Next eff
                gbLIB.Text = "Patch Library: SR (" + Str(libSRnr) + " )"
            Case Else
                'unknown effect type
        End Select

    End Sub

    ''' <summary>
    ''' SetSelected(0, True) needs at least one item in each list, so this must follow
    ''' refresh_lists.
    ''' </summary>
    Public Sub select_default()
        lbMIC.SetSelected(0, True)
        lbLINE.SetSelected(0, True)
        lbDUAL.SetSelected(0, True)
        lbMAST.SetSelected(0, True)
        lbSR.SetSelected(0, True)
        lbGTR.SetSelected(0, True)
    End Sub

    ''' <summary>
    ''' Accepts only a file of exactly 20480 bytes whose first 31 bytes equal project_header. The
    ''' project buffer changes only on success, so a rejected file leaves the loaded project intact.
    ''' This does not decode; decode_project_patches must follow.
    ''' </summary>
    Public Sub load_project(ByVal stFilename As String)
        Dim j As Integer
        Dim bufp() As Byte 'Project buffer
        Dim bufst As String
        Dim bufproject As IO.FileInfo

        bufproject = New IO.FileInfo(stFilename)

        bufst = ""
        ' 20481 elements, indices 0..20480. Only 0..20479 are filled.
        ReDim bufp(project_filesize)

        If IO.File.Exists(stFilename) Then
            Dim FileStream As New IO.FileStream(stFilename, IO.FileMode.Open, IO.FileAccess.Read)
            Dim binRead As New IO.BinaryReader(FileStream)
            labStatus.Text = "Loading Project file " & stFilename & " (size:" & Str(bufproject.Length) & ")"

            '*********************************************************
            If bufproject.Length <> project_filesize Then
                project_fileok = False
                binRead.Close()
                FileStream.Close()
            Else
                'read all project data
                For offset = 0 To bufproject.Length - 1
                    bufp(offset) = binRead.ReadByte 'read 1 byte from binRead pointed by offset
                Next offset 'do the above for next offset up to "End"
                binRead.Close()
                FileStream.Close()

                'look for the file header
                For j = 0 To Len(project_header) - 1
                    bufst = bufst & Chr(bufp(j))
                Next j

                'and check if it is the proper file type
                If bufst = project_header Then
                    project_fileok = True
                Else
                    project_fileok = False
                End If
            End If
            '*********************************************************

            If project_fileok = False Then
                MsgBox("Not valid PS-04 project file:" & vbCrLf & vbCrLf & "'" & stFilename & "'", MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Error!")
                Me.labStatus.Text = "Error loading PS-04 Project file..."
                Me.labStatus.Text += "   Load a valid Zoom PS-04 project file!"
            Else
                ' Expects project to be sized for indices 0..20479.
                For offset = 0 To project_filesize - 1
                    project(offset) = bufp(offset)
                Next offset
                Me.labStatus.Text = "Loaded PS-04 Project file: '" & stFilename & "'"
                ' The controls are enabled only here, so they stay disabled until a valid project
                ' has loaded.
                Project_Loaded = True 'enable all buttons and controls
                btSave.Enabled = True
                tbProject_name.Enabled = True
                cbDebug.Enabled = True
                btUP.Enabled = True
                btDOWN.Enabled = True
                btLIBnew.Enabled = True
                btLIBbrowse.Enabled = True
                btLIBload.Enabled = True
                btLIBsave.Enabled = True
                tbPatch_name.Enabled = True
                tbPatch_comment.Enabled = True
                tbLibrary_filename.Enabled = True
                btLIBinsert.Enabled = True
                cbAdvance.Enabled = True

            End If
        Else
            project_fileok = False
            MsgBox("File doesn't exist:" & vbCrLf & vbCrLf & "'" & stFilename & "'", MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Error!")
            Me.labStatus.Text = "Error loading PS-04 Project file '" & stFilename & "'"
        End If

    End Sub

    ''' <summary>
    ''' Writes the whole project buffer as it is now, all 20480 bytes. Edits made in the eff arrays
    ''' reach the file only if encode_project_patches ran first.
    ''' </summary>
    Public Sub save_project(ByVal stFilename As String)
        Dim DIALOG_result As MsgBoxResult

        'File Saving: Project file save

        If IO.File.Exists(stFilename) Then
            'if the file exists then open it for resaving or rewritting
            DIALOG_result = MsgBox("File already exists! Do you want to overwrite it?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "File Exists!")

        Else
            'if the file doesn't exist then make a new one
            DIALOG_result = MsgBoxResult.Yes
        End If

        ' Any answer other than Yes writes nothing. FileMode.Create truncates an existing file, so
        ' the overwrite question is the only guard.
        If DIALOG_result = MsgBoxResult.Yes Then
            Dim FileStream As New IO.FileStream(stFilename, IO.FileMode.Create, IO.FileAccess.Write)
            '    make a new file access stream connected to theProject file
            Dim binWrite As New IO.BinaryWriter(FileStream)
            '    make a new file binary data access dealer for our strem
            'write all project data
            For offset = 0 To project_filesize - 1 'One project consists of this many bytes
                binWrite.Write(project(offset))
            Next offset
            binWrite.Close()
            FileStream.Close()

            '    close the operations and free the memory
            Me.labStatus.Text = "Saved PS-04 Project file: '" & stFilename & "'"
        Else
            Me.labStatus.Text = "Project NOT Saved!"
        End If

    End Sub

    ''' <summary>
    ''' The bounds match the eff arrays: 0..nGTR, 0..nMIC, 0..nLINE, 0..nDUAL, 0..nMAST and 0..nSR.
    ''' </summary>
    Public Sub clear_project_comments()
        'clear all comments in the active project
        For n = 0 To nGTR : effGTRCOMM(n) = "" : Next n
        For n = 0 To nMIC : effMICCOMM(n) = "" : Next n
        For n = 0 To nLINE : effLINECOMM(n) = "" : Next n
        For n = 0 To nDUAL : effDUALCOMM(n) = "" : Next n
        For n = 0 To nMAST : effMASTCOMM(n) = "" : Next n
        For n = 0 To nSR : effSRCOMM(n) = "" : Next n
    End Sub

    ''' <summary>
    ''' Must run after load_project and before any refresh, because the lists read the eff arrays
    ''' and never the raw project buffer. offset, n and eff are form fields, so this overwrites
    ''' whatever another routine left in them.
    ''' </summary>
    Public Sub decode_project_patches()
        'decode_project_patches

        'project name
        offset = of_Project_name

        Project_name = ""
        For n = 1 To 6
            Project_name = Project_name + Chr(project(offset))
            offset = offset + 1
        Next n


        'GENERAL EFFECTS

        'GTR project patches
        offset = of_effGTR
        ' Each GTR patch takes 100 consecutive bytes, stored in columns 1..100. Column 0 is never
        ' filled, and the name lives in columns 94..99.
        For eff = 0 To nGTR
            For n = 1 To 100
                effGTR(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff

        'MIC project patches
        offset = of_effMIC
        For eff = 0 To nMIC
            For n = 1 To 100
                effMIC(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff

        'LINE project patches
        offset = of_effLINE
        For eff = 0 To nLINE
            For n = 1 To 100
                effLINE(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff

        'DUAL project patches
        offset = of_effDUAL
        For eff = 0 To nDUAL
            For n = 1 To 100
                effDUAL(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff

        'MAST project patches
        offset = of_effMAST
        For eff = 0 To nMAST
            For n = 1 To 100
                effMAST(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff

        'SR project patches
        offset = of_effSR
        ' SR patches are only 24 bytes, columns 1..24. Their name sits in columns 18..23, which is
        ' why SR lists use 17 + j instead of 93 + j.
        For eff = 0 To nSR
            For n = 1 To 24
                effSR(eff, n) = project(offset) : offset = offset + 1
            Next n
        Next eff
    End Sub

    ''' <summary>
    ''' This is the exact mirror of decode_project_patches. Offsets and sizes must stay identical in
    ''' both, or a save will shift patches. It has to run before save_project, because save writes
    ''' only the project buffer.
    ''' </summary>
    Public Sub encode_project_patches()
        'encode_project_patches

        'project name
        offset = of_Project_name
        ' Every character becomes one byte, e.g. "SONG01" becomes six bytes at offsets 52..57.
        For n = 1 To 6
            project(offset) = Asc(Mid(Project_name, n, 1))
            offset = offset + 1
        Next n


        'GENERAL EFFECTS

        'GTR project patches
        offset = of_effGTR
        For eff = 0 To nGTR
            For n = 1 To 100
                project(offset) = effGTR(eff, n) : offset = offset + 1
            Next n
        Next eff

        'MIC project patches
        offset = of_effMIC
        For eff = 0 To nMIC
            For n = 1 To 100
                project(offset) = effMIC(eff, n) : offset = offset + 1
            Next n
        Next eff

        'LINE project patches
        offset = of_effLINE
        For eff = 0 To nLINE
            For n = 1 To 100
                project(offset) = effLINE(eff, n) : offset = offset + 1
            Next n
        Next eff

        'DUAL project patches
        offset = of_effDUAL
        For eff = 0 To nDUAL
            For n = 1 To 100
                project(offset) = effDUAL(eff, n) : offset = offset + 1
            Next n
        Next eff

        'MAST project patches
        offset = of_effMAST
        For eff = 0 To nMAST
            For n = 1 To 100
                project(offset) = effMAST(eff, n) : offset = offset + 1
            Next n
        Next eff

        'SR project patches
        offset = of_effSR
        For eff = 0 To nSR
            For n = 1 To 24
                project(offset) = effSR(eff, n) : offset = offset + 1
            Next n
        Next eff
    End Sub


End Class
