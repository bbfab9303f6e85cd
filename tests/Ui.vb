Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows on one UI thread, as the program does, and answers the modal
''' windows they open: message boxes are recorded and answered from Answers (Yes when empty),
''' other modal windows go to the handlers a test adds with WhenShown.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly handlers As New List(Of Func(Of Form, Boolean))
    Private host As Control

    Public Sub Run(ByVal action As Action)
        If host Is Nothing Then Start()
        Dim failure As Exception = Nothing
        host.Invoke(New Action(Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                               End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>Runs handler, from the message loop, on the first open form of type T that appears.</summary>
    Public Sub WhenShown(Of T As Form)(ByVal handler As Action(Of T))
        handlers.Add(Function(f As Form)
                         If TypeOf f IsNot T OrElse Not f.Visible Then Return False
                         f.BeginInvoke(handler, f)
                         Return True
                     End Function)
    End Sub

    ''' <summary>Runs handler on the first open form whose type is named typeName, for Mono's own windows such as a file dialog's "DialogForm".</summary>
    Public Sub WhenShown(ByVal typeName As String, ByVal handler As Action(Of Form))
        handlers.Add(Function(f As Form)
                         If f.GetType().Name <> typeName OrElse Not f.Visible Then Return False
                         f.BeginInvoke(handler, f)
                         Return True
                     End Function)
    End Sub

    ''' <summary>Clears the recorded messages and answers, and closes every open window.</summary>
    Public Sub Reset()
        Run(Sub()
                For Each f As Form In OpenForms()
                    f.Close()
                    f.Dispose()
                Next
                Messages.Clear()
                Answers.Clear()
                handlers.Clear()
            End Sub)
    End Sub

    ''' <summary>A Friend control or component of a window, found by name.</summary>
    Public Function Part(ByVal window As Object, ByVal name As String) As Object
        Return window.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(window)
    End Function

    ''' <summary>The shown text of one column of a grid, row by row.</summary>
    Public Function Column(ByVal grid As DataGridView, ByVal index As Integer) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataGridViewRow In grid.Rows
            list.Add(row.Cells(index).FormattedValue.ToString)
        Next
        Return list
    End Function

    Private Function OpenForms() As List(Of Form)
        Dim list As New List(Of Form)
        For Each f As Form In Application.OpenForms
            list.Add(f)
        Next
        Return list
    End Function

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Control
                                host.CreateControl()
                                Dim h = host.Handle
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler timer.Tick, AddressOf Tick
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In OpenForms()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Yes)
            End If
        Next
        For Each f As Form In OpenForms()
            For Each handler In handlers.ToArray()
                If handler(f) Then handlers.Remove(handler)
            Next
        Next
    End Sub
End Module
