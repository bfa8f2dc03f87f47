Imports System.Reflection

''' <summary>
''' Drives Form1 as a user does: each test gets its own working folder, shows the form, sets the
''' boxes, leaves them, clicks the buttons and answers the message boxes the form opens.
''' </summary>
Public MustInherit Class FormDriver
    Implements IDisposable

    Protected Shared ReadOnly Stub As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PRJECT00.INI")
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "alritra-" & Path.GetRandomFileName())
    Protected Form As Form1
    ''' <summary>"caption: text" of every message box answered, in order.</summary>
    Protected ReadOnly Messages As New List(Of String)

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>Shows a new Form1; with no LIBRARY.PS04LIB in the folder its message is answered OK.</summary>
    Protected Sub Start()
        Form = New Form1()
        Answer(AddressOf Form.Show, "OK")
    End Sub

    Protected Sub LoadProject(ByVal file As String)
        Form.tbProject_filename.Text = file
        Answer(AddressOf Form.btLoad.PerformClick, "OK")
    End Sub

    ''' <summary>Runs action and presses the buttons named answers, in turn, on the message boxes it opens.</summary>
    Protected Sub Answer(ByVal action As Action, ByVal ParamArray answers As String())
        Dim queue As New Queue(Of String)(answers)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub() If queue.Count > 0 AndAlso Press(queue.Peek()) Then queue.Dequeue()
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    Protected Function Press(ByVal answer As String) As Boolean
        For Each box As Form In Application.OpenForms
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible AndAlso box.DialogResult = DialogResult.None Then
                Messages.Add(box.Text & ": " & CStr(Field(box, "msgbox_text")))
                For Each button As Button In CType(Field(box, "buttons"), Button())
                    If button IsNot Nothing AndAlso button.Text = answer Then button.PerformClick() : Return True
                Next
            End If
        Next
        Return False
    End Function

    Private Shared Function Field(ByVal box As Form, ByVal name As String) As Object
        Return box.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
    End Function

    ''' <summary>Focus leaving the box, which is when Form1 takes its text.</summary>
    Protected Shared Sub Leave(ByVal box As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    Protected Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of String)().ToArray()
    End Function

    Protected Function ProjectLists() As String()()
        Return {Form.lbGTR, Form.lbMIC, Form.lbLINE, Form.lbDUAL, Form.lbMAST, Form.lbSR}.Select(AddressOf Items).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub
End Class
