' Keeps the in-memory patch library for six patch types (GTR, MIC, LINE, DUAL, MAST, SR), reads
' and writes it as one binary file, and shows the selected patch as a byte dump.
' default_library_patches fills slot 0 of each type with a built-in patch and sets every count to
' 1. load_library replaces the arrays from a file and falls back to those defaults when a read
' fails, while save_library writes the same layout back in the same order. print_eff_onscreen
' reads either a library patch or a project patch depending on libSELECTED. sel_GTR and sel_MIC
' set effSEL and effSEL_TYPE, which that dump and refresh_LIB rely on.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only this prefix is checked on load, and save_library writes it at the start of a longer
    ''' header string, so the text must stay identical between the two or files already saved stop
    ''' loading.
    ''' </summary>
    Const library_header As String = "Fabrikam Zoom PS-04 Library File ver 1.0"

    ''' <summary>
    ''' Resets the library to one built-in patch per type. The libCOMM row index and the type order
    ''' are 0 GTR, 1 MIC, 2 LINE, 3 DUAL, 4 MAST and 5 SR, matching load_library, save_library and
    ''' print_eff_onscreen.
    ''' </summary>
    Public Sub default_library_patches()

        For eff = 0 To 5
            ' Starts at 1 because slot 0 of each row gets its default comment just below.
            For n = 1 To lib_size
                libCOMM(eff, n) = ""
            Next n
        Next eff
        libCOMM(0, 0) = "Default EMPTY patch - type GTR"
        libCOMM(1, 0) = "Default EMPTY patch - type MIC"
        libCOMM(2, 0) = "Default EMPTY patch - type LINE"
        libCOMM(3, 0) = "Default EMPTY patch - type DUAL"
        libCOMM(4, 0) = "Default EMPTY patch - type MAST"
        libCOMM(5, 0) = "Default EMPTY patch - type SR"
        For n = 1 To 100
            ' Each value is one three-digit group of the table: Mid takes four characters from
            ' position 4*n-3 and Val ignores the trailing space, so n = 3 reads characters 9 to
            ' 12, the third group. For n = 100 only three characters remain, which Val reads the
            ' same way. Only patch 0 of each type is filled here.
            libGTR(0, n) = Val(Mid("000 000 000 005 000 004 000 000 000 000 000 000 005 019 007 004 000 000 000 000 000 012 012 012 004 000 000 000 000 000 000 007 001 008 000 000 000 000 000 024 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 032 032 032 032 032 032 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n
        For n = 1 To 100
            libMIC(0, n) = Val(Mid("000 000 000 000 012 024 006 012 000 000 000 000 002 000 004 000 000 000 000 000 000 012 012 012 004 000 000 000 000 000 000 007 001 010 000 000 000 000 000 024 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 032 032 032 032 032 032 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n
        For n = 1 To 100
            libLINE(0, n) = Val(Mid("000 000 000 000 012 024 006 012 000 000 000 000 000 017 019 019 019 000 000 000 000 012 012 012 004 000 000 000 000 000 000 007 001 010 000 000 000 000 000 024 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 032 032 032 032 032 032 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n
        For n = 1 To 100
            libDUAL(0, n) = Val(Mid("000 000 000 000 012 024 006 012 000 000 000 000 002 005 003 000 000 000 000 000 000 012 012 012 004 000 000 000 000 000 049 005 010 000 000 000 000 000 000 000 012 024 006 012 000 000 000 000 002 005 003 000 000 000 000 000 000 012 012 014 004 000 000 000 000 000 000 000 000 000 000 000 000 000 000 024 000 000 000 000 000 000 000 000 000 032 032 032 032 032 032 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n
        For n = 1 To 100
            libMAST(0, n) = Val(Mid("000 000 000 000 017 000 000 000 019 000 019 000 012 000 000 000 000 000 000 000 000 012 012 012 004 000 000 000 000 000 006 005 000 000 000 000 000 000 000 024 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 000 032 032 032 032 032 032 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n
        ' SR patches are 24 values long rather than 100, so this table has 24 groups and the loop
        ' stops at 24.
        For n = 1 To 24
            libSR(0, n) = Val(Mid("000 000 000 000 000 000 000 000 000 018 000 018 000 030 000 032 032 069 077 080 084 089 032 000", 4 * n - 3, 4))
        Next n

        ' Each count is 1, so save_library writes only slot 0 of each type after a reset.
        libGTRnr = 1
        libMICnr = 1
        libLINEnr = 1
        libDUALnr = 1
        libMASTnr = 1
        libSRnr = 1
    End Sub

    ''' <summary>
    ''' Reads a file in the layout save_library writes: the header string, six Int32 counts, a
    ''' marker string, then for each type every patch's bytes followed by its comment string. On
    ''' success it sets library_Loaded; a missing file is handled separately depending on whether a
    ''' library was loaded before.
    ''' </summary>
    Public Sub load_library(ByVal stFilename As String)

        Dim i As Integer
        Dim st As String
        Dim fs As FileStream
        Dim br As BinaryReader

        If File.Exists(stFilename) Then

            fs = New FileStream(stFilename, FileMode.Open, _
                FileAccess.Read)
            br = New BinaryReader(fs)


            ' A file that ends early or holds a count past lib_size fails in a read below; it is
            ' reported like a bad header and the library falls back to the defaults.
            Try
                st = br.ReadString()
                ' Compares only the first Len(library_header) characters, because save_library
                ' appends counts and a version text after the header. On a mismatch it returns
                ' before any array is touched, so the library in memory stays as it was.
                If Not (Mid(st, 1, Len(library_header)) = library_header) Then
                    MsgBox("Not valid Fabrikam PS-04 library file:" & vbCrLf & vbCrLf & "'" & stFilename & "'", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "Error!")
                    labStatus.Text = "Error loading Fabrikam PS-04 Library file '" & stFilename & "'"
                    br.Close()
                    fs.Close()
                    Exit Sub
                End If
                ' The counts decide how many records each section holds, so they must be read
                ' before any patch data and in this type order.
                libGTRnr = br.ReadInt32
                libMICnr = br.ReadInt32
                libLINEnr = br.ReadInt32
                libDUALnr = br.ReadInt32
                libMASTnr = br.ReadInt32
                libSRnr = br.ReadInt32

                ' Reads and discards the marker string save_library writes after the counts;
                ' skipping it would shift every byte that follows.
                st = br.ReadString()
                For i = 0 To libGTRnr - 1
                    For n = 1 To 100
                        ' One byte per value, 100 values per patch, then the comment as a
                        ' length-prefixed string, which is the form ReadString expects.
                        libGTR(i, n) = br.ReadByte()
                    Next n
                    libCOMM(0, i) = br.ReadString()
                Next i
                For i = 0 To libMICnr - 1
                    For n = 1 To 100
                        libMIC(i, n) = br.ReadByte()
                    Next n
                    libCOMM(1, i) = br.ReadString()
                Next i
                For i = 0 To libLINEnr - 1
                    For n = 1 To 100
                        libLINE(i, n) = br.ReadByte()
                    Next n
                    libCOMM(2, i) = br.ReadString()
                Next i
                For i = 0 To libDUALnr - 1
                    For n = 1 To 100
                        libDUAL(i, n) = br.ReadByte()
                    Next n
                    libCOMM(3, i) = br.ReadString()
                Next i
                For i = 0 To libMASTnr - 1
                    For n = 1 To 100
                        libMAST(i, n) = br.ReadByte()
                    Next n
                    libCOMM(4, i) = br.ReadString()
                Next i
                For i = 0 To libSRnr - 1
                    ' SR records are 24 bytes long, unlike the 100 of the other types.
                    For n = 1 To 24
                        libSR(i, n) = br.ReadByte()
                    Next n
                    libCOMM(5, i) = br.ReadString()
                Next i
                ' On the success path the streams are closed here; after any read error the Catch
                ' closes them instead.
                br.Close()
                fs.Close()
                labStatus.Text = "Loaded Fabrikam PS-04 Library file: '" & stFilename & "'"
                library_Loaded = True
            Catch ex As Exception
                br.Close()
                fs.Close()
                MsgBox("Not valid Fabrikam PS-04 library file:" & vbCrLf & vbCrLf & "'" & stFilename & "'", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "Error!")
                labStatus.Text = "Error loading Fabrikam PS-04 Library file '" & stFilename & "'"
                ' Some arrays may already hold part of the file at this point, so the whole
                ' library is reset to the built-in patches and counts.
                default_library_patches()
            End Try
        Else
            ' A missing file is only reported as an error once a library has been loaded. On the
            ' first call it warns, marks the library as loaded and keeps whatever is already in
            ' the arrays.
            If library_Loaded Then
                MsgBox("Fabrikam Library File doesn't exist:" & vbCrLf & vbCrLf & "'" & stFilename & "'", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "Error!")
                labStatus.Text = "Error loading Fabrikam PS-04 Library file '" & stFilename & "'"
            Else
                MsgBox("Default Fabrikam Library File doesn't exist:" & vbCrLf & vbCrLf & "'" & stFilename & "'" & vbCrLf & vbCrLf & "EMPTY library will be used!", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "Error!")
                library_Loaded = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the library in the layout load_library reads. It asks before overwriting an existing
    ''' file, the question defaults to No, and any answer other than Yes leaves the file alone and
    ''' reports that nothing was saved.
    ''' </summary>
    Public Sub save_library(ByVal stFilename As String)

        Dim i As Integer
        Dim res As MsgBoxResult
        'FileStream to write to the binary file.
        Dim fs As FileStream
        'BinaryWriter object to write to the binary file.
        Dim bw As BinaryWriter

        If File.Exists(stFilename) Then
            res = MsgBox("File already exists! Do you want to overwrite it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.DefaultButton2, "File Exists!")
        Else
            res = MsgBoxResult.Yes
        End If

        If res = MsgBoxResult.Yes Then

            ' create the file using set the parameters so that the writing is possible.
            fs = New FileStream(stFilename, FileMode.Create, _
                FileAccess.Write)
            ' creates the object for BinaryWriter.
            bw = New BinaryWriter(fs)

            ' Builds the header string: the library_header text, then a readable summary of the
            ' counts and release_ver. Format with "00#" pads each count to at least three digits,
            ' so a count of 7 appears as GTR:007. load_library checks only the leading
            ' library_header part and never reads the rest back.
            stString = library_header & "       " 'padding to len(library_header)+7
            stString = stString & " GTR:" & Format(libGTRnr, "00#")
            stString = stString & " MIC:" & Format(libMICnr, "00#")
            stString = stString & " LIN:" & Format(libLINEnr, "00#")
            stString = stString & " DUA:" & Format(libDUALnr, "00#")
            stString = stString & " MAST:" & Format(libMASTnr, "00#")
            stString = stString & " SR:" & Format(libSRnr, "00#") & " "
            stString = stString & "****************"
            stString = stString & "PatchO version: " & release_ver
            stString = stString & "*"

            ' BinaryWriter writes the string with a length prefix, which ReadString on load uses
            ' to consume exactly this text.
            bw.Write(stString)
            ' Counts are written as Int32 in the same order load_library reads them.
            bw.Write(libGTRnr)
            bw.Write(libMICnr)
            bw.Write(libLINEnr)
            bw.Write(libDUALnr)
            bw.Write(libMASTnr)
            bw.Write(libSRnr)
            ' Marker string read and discarded by load_library; it must stay here to keep the two
            ' layouts aligned.
            bw.Write("*")
            ' Sections go out in the fixed order GTR, MIC, LINE, DUAL, MAST, SR, each patch's
            ' values followed by its comment from the matching libCOMM row. load_library reads
            ' each value back with ReadByte, so each must occupy one byte in the file.
            For i = 0 To libGTRnr - 1
                For n = 1 To 100
                    bw.Write(libGTR(i, n))
                Next n
                bw.Write(libCOMM(0, i))
            Next i
            For i = 0 To libMICnr - 1
                For n = 1 To 100
                    bw.Write(libMIC(i, n))
                Next n
                bw.Write(libCOMM(1, i))
            Next i
            For i = 0 To libLINEnr - 1
                For n = 1 To 100
                    bw.Write(libLINE(i, n))
                Next n
                bw.Write(libCOMM(2, i))
            Next i
            For i = 0 To libDUALnr - 1
                For n = 1 To 100
                    bw.Write(libDUAL(i, n))
                Next n
                bw.Write(libCOMM(3, i))
            Next i
            For i = 0 To libMASTnr - 1
                For n = 1 To 100
                    bw.Write(libMAST(i, n))
                Next n
                bw.Write(libCOMM(4, i))
            Next i
            For i = 0 To libSRnr - 1
                ' SR patches carry 24 values instead of 100.
                For n = 1 To 24
                    bw.Write(libSR(i, n))
                Next n
                bw.Write(libCOMM(5, i))
            Next i

            bw.Close()
            fs.Close()
            labStatus.Text = "Saved Fabrikam PS-04 Library file: '" & stFilename & "'"
        Else
            labStatus.Text = "Library NOT Saved!"
        End If

    End Sub
    ''' <summary>
    ''' Shows the selected patch as two text dumps: lbPATCHdec gets each value as a three-digit
    ''' decimal, and lbPATCHstr gets one character per value. libSELECTED chooses between the
    ''' library patch at libSEL and the project patch at effSEL, and effSEL_TYPE chooses the array,
    ''' so only the matching block below runs. It also fills the patch name and comment boxes.
    ''' </summary>
    Public Sub print_eff_onscreen()

        ' stString and stString1 are shared fields; they are cleared here so the text from a
        ' previous call is not appended to.
        stString = ""
        stString1 = ""

        If effSEL_TYPE = "GTR" Then
            For n = 1 To 100
                If libSELECTED Then
                    byt = libGTR(libSEL, n)
                Else
                    byt = effGTR(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                ' Values of 32 and up are shown with Chr and lower values as a dot, so control
                ' codes do not disturb the text.
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                ' The difference is zero only when n is a multiple of 10. At multiples of 20 both
                ' dumps start a new line, and at 10, 30, 50 and so on the decimal dump gets a
                ' two-space gap instead. Each line therefore holds 20 values in two groups of ten,
                ' and the character dump has 20 characters per line.
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If effSEL_TYPE = "MIC" Then
            For n = 1 To 100
                If libSELECTED Then
                    byt = libMIC(libSEL, n)
                Else
                    byt = effMIC(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If effSEL_TYPE = "LINE" Then
            For n = 1 To 100
                If libSELECTED Then
                    byt = libLINE(libSEL, n)
                Else
                    byt = effLINE(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If effSEL_TYPE = "DUAL" Then
            For n = 1 To 100
                If libSELECTED Then
                    byt = libDUAL(libSEL, n)
                Else
                    byt = effDUAL(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If effSEL_TYPE = "MAST" Then
            For n = 1 To 100
                If libSELECTED Then
                    byt = libMAST(libSEL, n)
                Else
                    byt = effMAST(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If effSEL_TYPE = "SR" Then
            For n = 1 To 24
                If libSELECTED Then
                    byt = libSR(libSEL, n)
                Else
                    byt = effSR(effSEL, n)
                End If
                stString = stString & Format(byt, "00#") & " "
                If byt > 31 Then
                    stString1 = stString1 & Chr(byt)
                Else
                    stString1 = stString1 & "."
                End If
                ' With only 24 values, the SR dump has one gap after value 10 and breaks after
                ' value 20, leaving 4 values on the last line.
                If (n / 10) - Int(n / 10) = 0 Then
                    If (n / 20) - Int(n / 20) = 0 Then
                        stString = stString & vbCrLf
                        stString1 = stString1 & vbCrLf
                    Else
                        stString = stString & "  "
                    End If
                End If
            Next n
        End If

        If libSELECTED Then
            ' Takes six characters starting at position 7 of the selected library list entry; Mid
            ' returns fewer if the entry is shorter.
            tbPatch_name.Text = Mid(lbLIB.SelectedItem, 7, 6)
        Else
            Select Case effSEL_TYPE
                Case "GTR"
                    tbPatch_name.Text = lbGTR.SelectedItem
                Case "MIC"
                    tbPatch_name.Text = lbMIC.SelectedItem
                Case "LINE"
                    tbPatch_name.Text = lbLINE.SelectedItem
                Case "DUAL"
                    tbPatch_name.Text = lbDUAL.SelectedItem
                Case "MAST"
                    tbPatch_name.Text = lbMAST.SelectedItem
                Case "SR"
                    tbPatch_name.Text = lbSR.SelectedItem
            End Select
            ' Project list entries are cut to six characters from position 6, one position earlier
            ' than library entries.
            tbPatch_name.Text = Mid(tbPatch_name.Text, 6, 6)
        End If
        ' The comment comes from libCOMM rows 0 to 5 for a library patch, in the same type order
        ' used by load and save, or otherwise from the per-type project comment array at effSEL.
        Select Case effSEL_TYPE
            Case "GTR"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(0, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effGTRCOMM(effSEL)
            Case "MIC"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(1, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effMICCOMM(effSEL)
            Case "LINE"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(2, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effLINECOMM(effSEL)
            Case "DUAL"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(3, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effDUALCOMM(effSEL)
            Case "MAST"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(4, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effMASTCOMM(effSEL)
            Case "SR"
                If libSELECTED Then tbPatch_comment.Text = libCOMM(5, libSEL)
                If Not libSELECTED Then tbPatch_comment.Text = effSRCOMM(effSEL)
        End Select

        lbPATCHdec.Text = stString
        lbPATCHstr.Text = stString1
    End Sub

    ''' <summary>
    ''' Makes the GTR project list the active one. It highlights the GTR label and list in white,
    ''' greys the other type labels and lists, the library list and the comment box, and takes
    ''' effSEL from the GTR list selection.
    ''' </summary>
    Public Sub sel_GTR()
        laSR.BorderStyle = BorderStyle.None
        laSR.BackColor = SystemColors.Control
        laSR2.BorderStyle = BorderStyle.None
        laSR2.BackColor = SystemColors.Control
        laINSERT.BorderStyle = BorderStyle.FixedSingle
        laINSERT.BackColor = Color.White

        laSR.BackColor = SystemColors.Control
        laGTR.BackColor = Color.White
        laMIC.BackColor = SystemColors.Control
        laLINE.BackColor = SystemColors.Control
        laDUAL.BackColor = SystemColors.Control
        laMAST.BackColor = SystemColors.Control
        laGTR.BorderStyle = BorderStyle.FixedSingle
        laMIC.BorderStyle = BorderStyle.None
        laLINE.BorderStyle = BorderStyle.None
        laDUAL.BorderStyle = BorderStyle.None
        laMAST.BorderStyle = BorderStyle.None
        lbSR.BackColor = SystemColors.Control
        lbGTR.BackColor = Color.White
        lbMIC.BackColor = SystemColors.Control
        lbLINE.BackColor = SystemColors.Control
        lbDUAL.BackColor = SystemColors.Control
        lbMAST.BackColor = SystemColors.Control
        lbLIB.BackColor = SystemColors.Control
        tbPatch_comment.BackColor = SystemColors.Control
        ' SelectedIndex is -1 when nothing is selected in the list, and that value is stored as it
        ' is.
        effSEL = lbGTR.SelectedIndex

        ' refresh_LIB runs only when the type changes, after effSEL_TYPE is updated, so picking
        ' another patch of the same type does not call it again.
        If effSEL_TYPE <> "GTR" Then
            effSEL_TYPE = "GTR"
            refresh_LIB()
        End If

        ' Str adds a leading space for non-negative numbers, so index 3 shows as nr. 3 with a
        ' space after the dot.
        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        labLIB.Text = ""

        ' Puts pbGTR in front of any overlapping controls.
        pbGTR.BringToFront()
    End Sub
    ''' <summary>
    ''' Same steps as sel_GTR for the MIC list: the MIC label and list are highlighted, effSEL is
    ''' taken from lbMIC, refresh_LIB is called only on a type change, and pbMIC is brought to the
    ''' front.
    ''' </summary>
    Public Sub sel_MIC()
        laSR.BorderStyle = BorderStyle.None
        laSR.BackColor = SystemColors.Control
        laSR2.BorderStyle = BorderStyle.None
        laSR2.BackColor = SystemColors.Control
        laINSERT.BorderStyle = BorderStyle.FixedSingle
        laINSERT.BackColor = Color.White

        laSR.BackColor = SystemColors.Control
        laGTR.BackColor = SystemColors.Control
        laMIC.BackColor = Color.White
        laLINE.BackColor = SystemColors.Control
        laDUAL.BackColor = SystemColors.Control
        laMAST.BackColor = SystemColors.Control
        laGTR.BorderStyle = BorderStyle.None
        laMIC.BorderStyle = BorderStyle.FixedSingle
        laLINE.BorderStyle = BorderStyle.None
        laDUAL.BorderStyle = BorderStyle.None
        laMAST.BorderStyle = BorderStyle.None
        lbSR.BackColor = SystemColors.Control
        lbGTR.BackColor = SystemColors.Control
        lbMIC.BackColor = Color.White
        lbLINE.BackColor = SystemColors.Control
        lbDUAL.BackColor = SystemColors.Control
        lbMAST.BackColor = SystemColors.Control
        lbLIB.BackColor = SystemColors.Control
        tbPatch_comment.BackColor = SystemColors.Control
        effSEL = lbMIC.SelectedIndex

        If effSEL_TYPE <> "MIC" Then
            effSEL_TYPE = "MIC"
            refresh_LIB()
        End If

        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        labLIB.Text = ""

        pbMIC.BringToFront()
    End Sub

End Class
