' Drives a PublishCenter automation object from a Windows Forms window to turn drawings into PDF.
' Connecting stores the application in PublishCenterApp, and later handlers reload its Tasks
' collection into the shared Tasks field and act on the task at index 0. Buttons are enabled step
' by step: connect, new task, add drawing, export; close task and disconnect disable the later
' steps again.
Imports PublishCenterLib.BPTaskType
Imports PublishCenterLib.BPExportOption
Imports PublishCenterLib

Public Class Form1

    ''' <summary>
    ''' Reachable only after a drawing was added; the task is rearranged again before the PDF
    ''' export.
    ''' </summary>
    Private Sub ExportPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPdf.Click
        Tasks = PublishCenterApp.Tasks
        Dim t As Task
        t = Tasks.Item(0)
        t.Rearrange()
        t.Export(vbpExportOptionPDF)
    End Sub

    Dim PublishCenterApp As PublishCenterLib.PublishCenterApplication
    Dim Tasks As PublishCenterLib.Tasks

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Connect stays enabled at start.
        On Error Resume Next
        AddDrawing.Enabled = False
        ExportPdf.Enabled = False
        newTask.Enabled = False
        closeTask.Enabled = False
        DisConnectPulishCenter.Enabled = False

    End Sub

    Private Sub ConnectPublishCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectPublishCenter.Click
        On Error Resume Next

        ' GetObject with no path attaches to a running instance; if that fails, a new one is
        ' created, and a second failure shows the message and leaves all buttons unchanged.
        PublishCenterApp = GetObject(, "PublishCenter.Application")

        If Err.Number <> 0 Then
            Err.Clear()
            PublishCenterApp = CreateObject("PublishCenter.Application")
            If Err.Number <> 0 Then
                MsgBox(Err.Description)
                Exit Sub
            End If
        End If

        newTask.Enabled = True
        DisConnectPulishCenter.Enabled = True

    End Sub

    Private Sub AddDrawing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDrawing.Click
        On Error Resume Next

        ' A cancelled dialog blanks the file name, which skips the add below.
        If OpenFileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then OpenFileDialog.FileName = ""

        Tasks = PublishCenterApp.Tasks

        Dim t As Task
        t = Tasks.Item(0)

        If OpenFileDialog.FileName <> "" Then
            t.AddDrawing(OpenFileDialog.FileName)
            ' Under On Error Resume Next this check is what stops a failed add from rearranging
            ' the task and enabling export.
            If Err.Number <> 0 Then
                MsgBox(Err.Description)
                Exit Sub
            End If
            t.Rearrange()
            ExportPdf.Enabled = True
        End If
    End Sub

    Private Sub newTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newTask.Click

        Tasks = PublishCenterApp.Tasks

        Dim t As PublishCenterLib.Task
        ' The returned task is not kept; other handlers reach a task by index.
        t = Tasks.New("MyTestTask", vbpTaskTypePDFConvert)

        AddDrawing.Enabled = True
        closeTask.Enabled = True

    End Sub

    Private Sub closeTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeTask.Click

        ' Remove the task that was created. 
        Tasks = PublishCenterApp.Tasks
        Dim t As Task
        t = Tasks.Item(0)
        t.Close()
        AddDrawing.Enabled = False
        ExportPdf.Enabled = False
        closeTask.Enabled = False

    End Sub

    Private Sub DisConnectPulishCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisConnectPulishCenter.Click

        ' Resets the buttons to the load state, leaving Connect enabled.
        PublishCenterApp.Exit()
        newTask.Enabled = False
        AddDrawing.Enabled = False
        ExportPdf.Enabled = False
        closeTask.Enabled = False
        DisConnectPulishCenter.Enabled = False

    End Sub

End Class
