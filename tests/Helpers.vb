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
''' (InputBox, MsgBox, file dialogs), each answered from a timer with the next reply.
''' </summary>
Module Ui
    Private ReadOnly Replies As New Queue(Of String)
    ''' <summary>Title and message of every dialog answered.</summary>
    Public ReadOnly Seen As New List(Of String)
    Private WithEvents Clock As New Timer With {.Interval = 50}
    Private Last As Form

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
    ''' Clicks a menu item; a reply is the text to type and OK, or "!Cancel", "!Yes", "!No". A
    ''' dialog with no reply left is cancelled.
    ''' </summary>
    Sub Click(item As ToolStripMenuItem, ParamArray answers() As String)
        For Each a In answers
            Replies.Enqueue(a)
        Next
        Clock.Start()
        item.PerformClick()
        Replies.Clear()
    End Sub

    Sub Press(key As Keys)
        GetType(frmLadder).GetMethod("frmLadder_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(F, {F, New KeyEventArgs(key)})
    End Sub

    ''' <summary>The lines of the 命令語表示 window.</summary>
    Function ViewerIL() As String
        Return String.Join(", ", Global.ldcv2.My.MyProject.Forms.frmIL.lstIL.Items.Cast(Of String))
    End Function

    Function LineNoColor(row As Integer) As Drawing.Color
        Return F.Controls("lblLineNo" & row).BackColor
    End Function

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each d As Form In Application.OpenForms
            If d.Modal AndAlso d IsNot Last Then
                Last = d
                Dim msg = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(d.Text & " " & If(msg Is Nothing, "", CStr(msg.GetValue(d))))
                Dim reply = If(Replies.Count > 0, Replies.Dequeue(), "!Cancel")
                Select Case reply
                    Case "!Cancel" : d.DialogResult = DialogResult.Cancel
                    Case "!Yes" : d.DialogResult = DialogResult.Yes
                    Case "!No" : d.DialogResult = DialogResult.No
                    Case Else
                        For Each c As Control In d.Controls
                            If TypeOf c Is TextBox Then c.Text = reply
                        Next
                        d.DialogResult = DialogResult.OK
                End Select
                Exit For
            End If
        Next
    End Sub
End Module
