Imports System.IO
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(MaxParallelThreads:=1)>

''' <summary>
''' xUnit builds a new instance for each test, so every test starts from a freshly shown Form1 and
''' disposes it afterwards.
''' </summary>
Public Class Form1Tests
    Implements IDisposable
    Private ReadOnly Form As New Form1()

    Public Sub New()
        ' The form must be shown because PerformClick does nothing on a button that cannot be
        ' selected, and an unshown form's buttons are not visible.
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    Private Sub Click(name As String)
        ' Clicking a disabled button does nothing, so tests can call this without checking the
        ' button state first.
        CType(Form.Controls(name), Button).PerformClick()
    End Sub

    Private Function EnabledButtons() As String
        ' Every enabled control is counted, not only buttons, and the names are sorted so the
        ' result does not depend on the order of Form.Controls.
        Return String.Join(" ", Form.Controls.Cast(Of Control)().Where(Function(c) c.Enabled).Select(Function(c) c.Name).OrderBy(Function(n) n))
    End Function

    ' Clicks AddDrawing and answers the file dialog: opens the file, or cancels where it is Nothing.
    Private Sub AddDrawing(file As String)
        ' The WinForms timer ticks on the UI thread while the modal dialog runs its own message
        ' loop, which lets it answer the dialog that Click is blocked on.
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Form)
                ' Ticks that come before the dialog appears do nothing and wait for the next tick.
                If dialog Is Nothing Then Return
                If file Is Nothing Then
                    dialog.CancelButton.PerformClick()
                Else
                    ' The path is typed into whichever control has focus when the dialog opens.
                    dialog.ActiveControl.Text = file
                    CType(dialog.AcceptButton, Button).PerformClick()
                End If
            End Sub
        timer.Start()
        Click("AddDrawing")
        ' Click returns only after the dialog closes, so the timer is no longer needed.
        timer.Dispose()
    End Sub

    Private Function Drawing(name As String) As String
        ' Each test writes its file into the test output directory, so the dialog is given a path
        ' that exists.
        Dim file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
        IO.File.WriteAllText(file, "")
        Return file
    End Function

    Private Function Export() As String
        Dim output As New StringWriter()
        Dim original = Console.Out
        ' Export output goes to the console, so it is captured here, and Finally restores the
        ' console even if the click throws.
        Console.SetOut(output)
        Try
            Click("ExportPdf")
        Finally
            Console.SetOut(original)
        End Try
        ' Trim drops the trailing newline so the text can be compared with a single line.
        Return output.ToString().Trim()
    End Function

    <Fact>
    Public Sub TheProgramStartsAndStaysOpen()
        Dim program = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PCDevTest.exe") & """")
        ' WaitForExit returns False when the process is still running after three seconds, which
        ' is what the test requires.
        Assert.False(program.WaitForExit(3000))
        program.Kill()
    End Sub

    <Fact>
    Public Sub OpeningEnablesOnlyConnect()
        Assert.Equal("ConnectPublishCenter", EnabledButtons())
    End Sub

    <Fact>
    Public Sub ConnectEnablesNewTaskAndDisconnect()
        Click("ConnectPublishCenter")
        Assert.Equal("ConnectPublishCenter DisConnectPulishCenter newTask", EnabledButtons())
    End Sub

    <Fact>
    Public Sub NewTaskEnablesAddDrawingAndCloseTask()
        Click("ConnectPublishCenter")
        Click("newTask")
        Assert.Equal("AddDrawing closeTask ConnectPublishCenter DisConnectPulishCenter newTask", EnabledButtons())
    End Sub

    <Fact>
    Public Sub CancellingTheDialogAddsNothing()
        Click("ConnectPublishCenter")
        Click("newTask")
        AddDrawing(Nothing)
        Assert.False(Form.Controls("ExportPdf").Enabled)
    End Sub

    <Fact>
    Public Sub ExportNamesTheAddedDrawingsInOrderOfFileName()
        Click("ConnectPublishCenter")
        Click("newTask")
        ' b is added before a, yet the export lists a first, which shows the drawings are sorted
        ' by file name rather than kept in the order they were added.
        Dim b = Drawing("b.dwg"), a = Drawing("a.dxf")
        AddDrawing(b)
        Assert.True(Form.Controls("ExportPdf").Enabled)
        AddDrawing(a)
        Assert.Equal("Task MyTestTask exported with option 1: " & a & ", " & b, Export())
    End Sub

    <Fact>
    Public Sub CloseTaskRemovesItAndDisablesItsButtons()
        Click("ConnectPublishCenter")
        Click("newTask")
        AddDrawing(Drawing("a.dwg"))
        Click("closeTask")
        Assert.Equal("ConnectPublishCenter DisConnectPulishCenter newTask", EnabledButtons())
        Click("newTask")
        Dim b = Drawing("b.dwg")
        AddDrawing(b)
        ' Only b appears because the closed task and its drawing a are gone.
        Assert.Equal("Task MyTestTask exported with option 1: " & b, Export())
    End Sub

    <Fact>
    Public Sub DisconnectDisablesAllButConnect()
        Click("ConnectPublishCenter")
        Click("newTask")
        Click("DisConnectPulishCenter")
        Assert.Equal("ConnectPublishCenter", EnabledButtons())
    End Sub
End Class
