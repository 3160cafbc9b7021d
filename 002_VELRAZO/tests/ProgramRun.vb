Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as its start does (My.MyApplication, whose main form is the MDIform default
''' instance) on an STA thread of its own. The steps run once the main form is shown and the
''' program ends when they are done. Each modal dialog the program opens is recorded, by its
''' message or its form's name, and handed to Answer.
''' </summary>
Public Class ProgramRun
    Public Form As MDIform
    Public ReadOnly Dialogs As New List(Of String)
    Public Answer As Action(Of Form) = Sub(dialog) dialog.Close()
    Private ReadOnly open As New HashSet(Of Form)
    Private ReadOnly answering As New HashSet(Of Form)

    Public Shared Function Start(ByVal steps As Action(Of ProgramRun)) As ProgramRun
        Dim run As New ProgramRun
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim ran As Boolean = False
        Dim thread As New Thread(
            Sub()
                Try
                    Dim watch As New Windows.Forms.Timer With {.Interval = 200}
                    AddHandler watch.Tick, AddressOf run.AnswerDialog
                    run.Form = Global.VELRAZO.My.MyProject.Forms.MDIform
                    AddHandler run.Form.Shown,
                        Sub()
                            ran = True
                            Try
                                steps(run)
                            Catch ex As Exception
                                failure = ExceptionDispatchInfo.Capture(ex)
                            End Try
                            If Not run.Form.IsDisposed Then run.Form.Close()
                        End Sub
                    watch.Start()
                    Call New Global.VELRAZO.My.MyApplication().Run(New String() {})
                    watch.Stop()
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then failure.Throw()
        Assert.True(ran, "The main form was never shown.")
        Return run
    End Function

    ''' <summary>Records each dialog that has opened since the last tick, and answers the topmost
    ''' one when it is not already being answered.</summary>
    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim current As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
        For Each dialog As Form In current.Where(Function(f) open.Add(f))
            ' A MessageBox keeps its message in a field of Mono's own.
            Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dialogs.Add(If(message Is Nothing, dialog.Name, CStr(message.GetValue(dialog))))
            AddHandler dialog.FormClosed, Sub() open.Remove(dialog)
        Next
        Dim top As Form = current.LastOrDefault()
        If top Is Nothing OrElse answering.Contains(top) Then Return
        answering.Add(top)
        ' Posted, so that the timer, which does not tick again while its handler runs, can answer
        ' a dialog that this answer opens.
        top.BeginInvoke(Sub()
                            Answer(top)
                            answering.Remove(top)
                        End Sub)
    End Sub
End Class
