' Handles which patch list is active on the form. Each sel_ routine (LINE, DUAL, MAST, SR)
' highlights its own project list and labels and dims the rest. It then stores that list's index
' in effSEL and its kind in effSEL_TYPE, refreshes the library only when the kind changes, and
' updates the selection labels. sel_LIB then adds the library highlight on top, using the
' effSEL_TYPE left by the last sel_ call. The new-library button asks for confirmation, reloads
' the default patches, refreshes the library list and selects its first entry.
Imports System.Convert
Imports System.Threading
Imports System.Timers

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' handle selection and displaying

    Public Sub sel_LINE()
        ' Each sel_ routine repaints the whole panel instead of only the old and new choice, so
        ' the result never depends on which list was lit before. Only the chosen kind's la and lb
        ' controls end up white, and laINSERT is highlighted for the LINE, DUAL and MAST group.
        laSR.BorderStyle = BorderStyle.None
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laSR2.BorderStyle = BorderStyle.None
        laSR2.BackColor = Color.FromKnownColor(KnownColor.Control)
        laINSERT.BorderStyle = BorderStyle.FixedSingle
        laINSERT.BackColor = Color.White
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        laLINE.BackColor = Color.White
        laDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BorderStyle = BorderStyle.None
        laMIC.BorderStyle = BorderStyle.None
        laLINE.BorderStyle = BorderStyle.FixedSingle
        laDUAL.BorderStyle = BorderStyle.None
        laMAST.BorderStyle = BorderStyle.None
        laSR.BorderStyle = BorderStyle.None
        ' lbGTR and lbMIC are dimmed by every sel_ routine in this file. The library list and
        ' comment box stay dimmed until sel_LIB lights them.
        lbSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLINE.BackColor = Color.White
        lbDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLIB.BackColor = Color.FromKnownColor(KnownColor.Control)
        tbPatch_comment.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' SelectedIndex is zero-based and is -1 when nothing in the list is chosen, so effSEL can
        ' hold -1.
        effSEL = lbLINE.SelectedIndex
        ' refresh_LIB runs only when the patch kind changes. Moving within the same list only
        ' updates effSEL and the label.
        If effSEL_TYPE = "LINE" Then
            ' do nothing
        Else
            effSEL_TYPE = "LINE"
            refresh_LIB()
        End If
        ' Str puts a leading space before a non-negative number, so index 2 reads "LINE nr. 2". An
        ' empty selection reads "LINE nr.-1".
        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        ' Clearing labLIB means no library patch shows as selected right after a project patch is
        ' picked.
        labLIB.Text = ""
        ' Raises pbLINE above its sibling controls in the z-order.
        pbLINE.BringToFront()
    End Sub

    Public Sub sel_DUAL()
        laSR.BorderStyle = BorderStyle.None
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laSR2.BorderStyle = BorderStyle.None
        laSR2.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Same steps as sel_LINE with DUAL as the chosen kind, including the laINSERT highlight.
        laINSERT.BorderStyle = BorderStyle.FixedSingle
        laINSERT.BackColor = Color.White
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        laLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        laDUAL.BackColor = Color.White
        laMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BorderStyle = BorderStyle.None
        laMIC.BorderStyle = BorderStyle.None
        laLINE.BorderStyle = BorderStyle.None
        laDUAL.BorderStyle = BorderStyle.FixedSingle
        laMAST.BorderStyle = BorderStyle.None
        laSR.BorderStyle = BorderStyle.None
        lbSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbDUAL.BackColor = Color.White
        lbMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLIB.BackColor = Color.FromKnownColor(KnownColor.Control)
        tbPatch_comment.BackColor = Color.FromKnownColor(KnownColor.Control)

        effSEL = lbDUAL.SelectedIndex
        If effSEL_TYPE = "DUAL" Then
            ' do nothing
        Else
            effSEL_TYPE = "DUAL"
            refresh_LIB()
        End If
        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        labLIB.Text = ""
        pbDUAL.BringToFront()
    End Sub

    Public Sub sel_MAST()
        laSR.BorderStyle = BorderStyle.None
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laSR2.BorderStyle = BorderStyle.None
        laSR2.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Same steps as sel_LINE with MAST as the chosen kind.
        laINSERT.BorderStyle = BorderStyle.FixedSingle
        laINSERT.BackColor = Color.White
        laSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        laLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        laDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMAST.BackColor = Color.White
        laGTR.BorderStyle = BorderStyle.None
        laMIC.BorderStyle = BorderStyle.None
        laLINE.BorderStyle = BorderStyle.None
        laDUAL.BorderStyle = BorderStyle.None
        laMAST.BorderStyle = BorderStyle.FixedSingle
        laSR.BorderStyle = BorderStyle.None
        lbSR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMAST.BackColor = Color.White
        lbLIB.BackColor = Color.FromKnownColor(KnownColor.Control)
        tbPatch_comment.BackColor = Color.FromKnownColor(KnownColor.Control)

        effSEL = lbMAST.SelectedIndex
        If effSEL_TYPE = "MAST" Then
            ' do nothing
        Else
            effSEL_TYPE = "MAST"
            refresh_LIB()
        End If
        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        labLIB.Text = ""
        pbMAST.BringToFront()
    End Sub


    Public Sub sel_SR()
        ' The SR kind highlights both laSR and laSR2 and clears laINSERT, the reverse of the other
        ' three routines.
        laSR.BorderStyle = BorderStyle.FixedSingle
        laSR.BackColor = Color.White
        laSR2.BorderStyle = BorderStyle.FixedSingle
        laSR2.BackColor = Color.White
        laINSERT.BorderStyle = BorderStyle.None
        laINSERT.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        laLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        laDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        laMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        laGTR.BorderStyle = BorderStyle.None
        laMIC.BorderStyle = BorderStyle.None
        laLINE.BorderStyle = BorderStyle.None
        laDUAL.BorderStyle = BorderStyle.None
        laMAST.BorderStyle = BorderStyle.None
        laSR.BorderStyle = BorderStyle.FixedSingle
        lbSR.BackColor = Color.White
        lbGTR.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMIC.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLINE.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbDUAL.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbMAST.BackColor = Color.FromKnownColor(KnownColor.Control)
        lbLIB.BackColor = Color.FromKnownColor(KnownColor.Control)
        tbPatch_comment.BackColor = Color.FromKnownColor(KnownColor.Control)

        effSEL = lbSR.SelectedIndex
        If effSEL_TYPE = "SR" Then
            ' do nothing
        Else
            effSEL_TYPE = "SR"
            refresh_LIB()
        End If
        labSelected.Text = "Selected project patch: " & effSEL_TYPE & " nr." & Str(effSEL)
        labLIB.Text = ""
        ' SR raises pbBLANK rather than a picture named after its kind.
        pbBLANK.BringToFront()
    End Sub

    Public Sub sel_LIB()
        ' Adds the library highlight without resetting the project lists, so the project list
        ' chosen last stays white next to it.
        lbLIB.BackColor = Color.White
        tbPatch_comment.BackColor = Color.White
        ' Unlike the project label this one is one-based: libSEL 0 shows "nr. 1" after Str's
        ' leading space. The kind shown is whatever the last sel_ routine stored in effSEL_TYPE.
        labLIB.Text = "Selected library patch:  " & effSEL_TYPE & " nr." & Str(libSEL + 1)
    End Sub

    Public Sub gotoSleep(ByVal waitTime As Integer)
        ' Blocks the calling thread for waitTime milliseconds. Called on the form's thread, the
        ' window neither repaints nor handles input until it returns.
        Thread.Sleep(waitTime)
    End Sub

    Public Sub OnTimer(ByVal source As Object, ByVal e As ElapsedEventArgs)
        ' The handler only raises the shared timed flag, so any effect of the timer depends on
        ' code that reads timed.
        timed = True
    End Sub

    Private Sub btTEST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTEST.Click
    End Sub

    Private Sub tbPatch_name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPatch_name.TextChanged

    End Sub

    Private Sub lbDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDebug.Click

    End Sub

    Private Sub btLIBnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLIBnew.Click
        ' DefaultButton2 makes No the default, so pressing Enter does not clear the library.
        Dim st As Object = MsgBox("Are You sure, You want to clear the library in memory?" & vbCrLf & "You'll loose any unsaved changes in current library!", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Are You Sure?")
        ' MsgBox is given YesNo, so the only other answer is No, the default. Anything but Yes
        ' leaves the library in memory unchanged.
        If Not st = MsgBoxResult.Yes Then
            'do nothing
        Else
            ' The defaults are loaded before refresh_LIB so the list is rebuilt from the new
            ' patches, not the cleared ones.
            default_library_patches()
            refresh_LIB()
            ' Setting SelectedIndex to 0 throws on an empty ListBox, so default_library_patches
            ' must leave at least one patch for this line to succeed.
            lbLIB.SelectedIndex = 0
            labStatus.Text = "Initialized new |<amac PS-04 Library"
        End If
    End Sub

    ''' <summary>
    ''' Typing in the comment box has no handler effect here. Its colour is changed only by the sel_
    ''' routines.
    ''' </summary>
    Private Sub tbPatch_comment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPatch_comment.TextChanged

    End Sub
End Class
