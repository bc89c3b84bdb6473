Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Draws circuits on a 7×7 scratch the way the editor's symbol menus do.
''' </summary>
Module Ladder
    Function NewScr() As uRealLadCell(,)
        Dim s(6, 6) As uRealLadCell
        InitScr(s)
        DrawLeftLineOnScr(s)
        Return s
    End Function

    ''' <summary>A contact ("A", "B") or a line ("L") at (x, y), linked to the cell on its right.</summary>
    Sub Cell(s(,) As uRealLadCell, x As Integer, y As Integer, sym As String, Optional addr As String = "")
        s(x, y).Sym = sym
        s(x, y).Addr = addr
        s(x, y).Right = "R"
        s(x + 1, y).Left = "L"
    End Sub

    Sub Lines(s(,) As uRealLadCell, y As Integer, x1 As Integer, x2 As Integer)
        For x = x1 To x2
            Cell(s, x, y, "L")
        Next
    End Sub

    Sub Coil(s(,) As uRealLadCell, y As Integer, addr As String)
        s(6, y).Sym = "C"
        s(6, y).Right = "R"
        s(6, y).Addr = addr
    End Sub

    ''' <summary>The vertical link at the left edge of column x, between rows y and y + 1.</summary>
    Sub Link(s(,) As uRealLadCell, x As Integer, y As Integer)
        s(x, y).Down = "D"
        s(x, y + 1).Up = "U"
    End Sub

    ''' <summary>A rung of one contact row: contacts from column 0, lines on to the coil.</summary>
    Function Rung(coilAddr As String, ParamArray contacts() As String) As uRealLadCell(,)
        Dim s = NewScr()
        For x = 0 To contacts.Length - 1
            Cell(s, x, 0, "A", contacts(x))
        Next
        Lines(s, 0, contacts.Length, 5)
        Coil(s, 0, coilAddr)
        Return s
    End Function

    ''' <summary>The IL lines of a circuit, joined by ", ", or "False" and the error code.</summary>
    Function IL(s(,) As uRealLadCell) As String
        Dim bb(98) As uILLine
        If Not CnvLadScrToILScr(s, bb) Then Return "False " & s(0, 0).Code
        Return String.Join(", ", bb.Take(bb(0).Last).Select(Function(l) l.IL))
    End Function
End Module

''' <summary>
''' Drives the main window's default instance: menu items, keys, and the modal dialogs it opens
''' (InputBox, MsgBox, file dialogs, the program's own dialogs), each answered from a timer with the
''' next reply.
''' </summary>
Module Ui
    Private ReadOnly Replies As New Queue(Of Object)
    ''' <summary>Title and message of every dialog answered.</summary>
    Public ReadOnly Seen As New List(Of String)
    Private WithEvents Clock As New Timer With {.Interval = 50}
    Private ReadOnly Answered As New HashSet(Of Form)
    Private Failure As Exception
    Private Deadline As Date = Date.MaxValue

    ReadOnly Property F As frmLadder
        Get
            Return Global.ldcv2.My.MyProject.Forms.frmLadder
        End Get
    End Property

    Sub NewProgram()
        F.Show()
        gCngLadPrgFlag = False
        Click(F.mnuFileNew)
        Seen.Clear()
    End Sub

    ''' <summary>
    ''' Clicks a menu item; a reply is the text to type and OK (a file dialog takes a full path),
    ''' "!Cancel", "!Yes", "!No", or a Sub(d As <form>) that works the dialog and closes it (the
    ''' dialogs it opens take the next replies). A dialog with no reply left is cancelled.
    ''' </summary>
    Sub Click(item As ToolStripMenuItem, ParamArray answers() As Object)
        For Each a In answers
            Replies.Enqueue(a)
        Next
        Deadline = Now.AddSeconds(30)
        Clock.Start()
        item.PerformClick()
        Deadline = Date.MaxValue
        Replies.Clear()
        If Failure IsNot Nothing Then
            Dim e = Failure
            Failure = Nothing
            Throw New Exception("A dialog's reply failed.", e)
        End If
    End Sub

    Sub Press(key As Keys)
        GetType(frmLadder).GetMethod("frmLadder_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(F, {F, New KeyEventArgs(key)})
    End Sub

    ''' <summary>A keyboard message (WM_KEYDOWN, WM_CHAR) as the control receives it.</summary>
    Sub Send(c As Control, msg As Integer, wParam As Integer)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(wParam), IntPtr.Zero)})
    End Sub

    ''' <summary>Types text into the control, a WM_CHAR for each character.</summary>
    Sub Type(c As Control, text As String)
        For Each ch In text
            Send(c, &H102, AscW(ch))
        Next
    End Sub

    ''' <summary>Lets the program's own timers run until done holds, five seconds at most.</summary>
    Sub WaitFor(done As Func(Of Boolean))
        Dim limit = Now.AddSeconds(5)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Insert mode at the cursor: contact, line, coil (or the coil column's item given), then
    ''' 書込後、読出ﾓｰﾄﾞに戻る.
    ''' </summary>
    Sub AddRung(contact As String, coil As String, Optional item As ToolStripMenuItem = Nothing)
        Click(F.mnuEditInsMode)
        Click(F.mnuSymA, contact)
        Click(F.mnuSymLine)
        Click(If(item, F.mnuSymCoil), coil)
        Click(F.mnuEditExit, "")
    End Sub

    Sub AddEnd()
        Click(F.mnuEditInsMode)
        Click(F.mnuSymLine)
        Click(F.mnuSymEnd)
        Click(F.mnuEditExit, "")
    End Sub

    ''' <summary>The I/O numbers shown in column 0 of the rows on screen.</summary>
    Function Contacts() As String
        Return String.Join(" ", Enumerable.Range(0, 7).Select(Function(r) F.Controls("lblIONo" & 7 * r).Text).Where(Function(t) t <> ""))
    End Function

    ''' <summary>The program row at the cursor (the cyan row number).</summary>
    Function CursorRow() As String
        Return Enumerable.Range(0, 7).Select(Function(r) F.Controls("lblLineNo" & r)).Single(Function(l) l.BackColor = Drawing.Color.Cyan).Text
    End Function

    ''' <summary>The lines of the 命令語表示 window.</summary>
    Function ViewerIL() As String
        Return String.Join(", ", Global.ldcv2.My.MyProject.Forms.frmIL.lstIL.Items.Cast(Of String))
    End Function

    Function LineNoColor(row As Integer) As Drawing.Color
        Return F.Controls("lblLineNo" & row).BackColor
    End Function

    ''' <summary>A path in a new temporary folder.</summary>
    Function TempPath(name As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Return IO.Path.Combine(dir, name)
    End Function

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        If Now > Deadline Then
            Failure = If(Failure, New TimeoutException("A dialog was left open."))
            For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                d.Close()
            Next
            Return
        End If
        For Each d As Form In Application.OpenForms
            If d.Modal AndAlso d.Visible AndAlso Answered.Add(d) Then
                AddHandler d.VisibleChanged, AddressOf Forget
                Dim msg = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(d.Text & " " & If(msg Is Nothing, "", CStr(msg.GetValue(d))))
                Dim reply = If(Replies.Count > 0, Replies.Dequeue(), "!Cancel")
                ' Answered from the dialog's own loop, so that a dialog the answer opens gets the
                ' next reply.
                d.BeginInvoke(New MethodInvoker(Sub() Answer(d, reply)))
                Exit For
            End If
        Next
    End Sub

    Private Sub Answer(d As Form, reply As Object)
        Try
            If TypeOf reply Is [Delegate] Then
                reply.DynamicInvoke(d)
                If d.Visible Then Throw New Exception(d.Text & " is still open.")
            ElseIf reply.StartsWith("!") Then
                d.DialogResult = [Enum].Parse(GetType(DialogResult), reply.Substring(1))
            Else
                For Each c As Control In d.Controls
                    If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = reply
                Next
                If d.AcceptButton Is Nothing Then d.DialogResult = DialogResult.OK Else d.AcceptButton.PerformClick()
            End If
        Catch ex As Exception
            Failure = If(ex.InnerException, ex)
            d.Close()
        End Try
    End Sub

    Private Sub Forget(sender As Object, e As EventArgs)
        Dim d = CType(sender, Form)
        If d.Visible Then Return
        RemoveHandler d.VisibleChanged, AddressOf Forget
        Answered.Remove(d)
    End Sub
End Module
