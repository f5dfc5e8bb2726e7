Imports System.Collections.Generic
Imports System.Reflection

' The program's code works on shared module state: its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the message boxes that the program shows while a test runs, in the order given (the
''' last answer repeats), and records their texts. Other modal forms go to OnModal.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Friend ReadOnly Messages As New List(Of String)
    Friend OnModal As Action(Of Form)
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private lastAnswer As DialogResult = DialogResult.OK
    Private WithEvents tmr As New Timer With {.Interval = 100}

    Friend Sub New(ByVal ParamArray answer() As DialogResult)
        For Each a As DialogResult In answer
            answers.Enqueue(a)
        Next
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms
            If Not f.Modal OrElse Not f.Visible OrElse Not f.Enabled Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                If answers.Count > 0 Then lastAnswer = answers.Dequeue()
                f.DialogResult = lastAnswer
            ElseIf OnModal IsNot Nothing Then
                OnModal(f)
            End If
            Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
