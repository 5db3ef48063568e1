' Stand-in for the PublishCenter host application and its type library PublishCenterLib, which
' these machines lack. It holds only the members that Automation and PCDevTest call, with plain
' behaviour: tasks keep their drawings in memory, and Export writes one line to standard output.
' On Windows with the host installed, the real type library takes its place.
Imports System.Runtime.InteropServices

Public Enum BPTaskType
    vbpTaskTypePDFConvert = 0
End Enum

Public Enum BPExportOption
    vbpExportOptionPDF = 1
End Enum

<ProgId("PublishCenter.Application")>
Public Class PublishCenterApplication
    Private ReadOnly OpenTasks As New TaskList()

    Public Function Tasks() As Tasks
        Return OpenTasks
    End Function

    Public Sub [Exit]()
        OpenTasks.Items.Clear()
    End Sub
End Class

Public Interface Tasks
    Function Item(index As Integer) As Task
    Function [New](name As String, type As BPTaskType) As Task
End Interface

Public Class TaskList
    Implements Tasks
    Friend ReadOnly Items As New List(Of Task)

    Public Function Item(index As Integer) As Task Implements Tasks.Item
        Return Items(index)
    End Function

    Public Function [New](name As String, type As BPTaskType) As Task Implements Tasks.New
        Dim t As New Task(name, Me)
        Items.Add(t)
        Return t
    End Function
End Class

Public Class Task
    Private ReadOnly Name As String
    Private ReadOnly Owner As TaskList
    Private ReadOnly Drawings As New List(Of String)

    Friend Sub New(name As String, owner As TaskList)
        Me.Name = name
        Me.Owner = owner
    End Sub

    Public Sub AddDrawing(fileName As String)
        Drawings.Add(fileName)
    End Sub

    Public Sub Rearrange()
        Drawings.Sort(Function(a, b) String.Compare(IO.Path.GetFileName(a), IO.Path.GetFileName(b), StringComparison.OrdinalIgnoreCase))
    End Sub

    Public Sub Export([option] As BPExportOption)
        Console.WriteLine("Task {0} exported with option {1}: {2}", Name, CInt([option]), String.Join(", ", Drawings))
    End Sub

    Public Sub Close()
        Owner.Items.Remove(Me)
    End Sub
End Class
