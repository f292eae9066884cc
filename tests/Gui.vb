Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

' Every test touches the program's default instances, so none run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test body on the one thread that owns the program's forms, and answers the dialogs
''' the program opens there, so that no test waits on a message box.
''' </summary>
Public Module Gui
    Private ReadOnly Work As New BlockingCollection(Of Action)()
    Private ReadOnly Handled As New HashSet(Of Form)()
    Private WithEvents Ticker As System.Windows.Forms.Timer
    Private Failure As Exception

    ''' <summary>The texts of the message boxes shown during the test, in order.</summary>
    Public ReadOnly Shown As New List(Of String)()
    ''' <summary>The button that answers a message box, where it has one; else OK.</summary>
    Public Reply As String
    ''' <summary>What the test does with any other dialog; without it the dialog is closed.</summary>
    Public OnDialog As Action(Of Form)

    Sub New()
        Dim UiThread As New Thread(
            Sub()
                AddHandler Application.ThreadException, Sub(s, e) Failure = e.Exception
                Ticker = New System.Windows.Forms.Timer With {.Interval = 100}
                Ticker.Start()
                For Each Job In Work.GetConsumingEnumerable()
                    Job()
                Next
            End Sub)
        UiThread.IsBackground = True
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
    End Sub

    Public Sub Run(ByVal Body As Action)
        Dim Done As New ManualResetEventSlim()
        Work.Add(
            Sub()
                Shown.Clear()
                Reply = "OK"
                OnDialog = Nothing
                Failure = Nothing
                Try
                    Body()
                Catch ex As Exception
                    If Failure Is Nothing Then Failure = ex
                End Try
                Done.Set()
            End Sub)
        If Not Done.Wait(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The test body did not finish.")
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>Lets the forms handle what is waiting for them.</summary>
    Public Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    Public Function Find(Of T As Control)(ByVal Owner As Control, ByVal Name As String) As T
        Return CType(Owner.Controls.Find(Name, True)(0), T)
    End Function

    Public Sub Click(ByVal Dialog As Form, ByVal Text As String)
        For Each b In AllControls(Dialog).OfType(Of Button)()
            If b.Text.Replace("&", "") = Text Then
                b.PerformClick()
                Return
            End If
        Next
        Throw New ArgumentException("No button " & Text & " on " & Dialog.Text)
    End Sub

    Public Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each Dialog In Application.OpenForms.Cast(Of Form)().ToList()
            If Dialog.Modal AndAlso Dialog.Visible AndAlso Handled.Add(Dialog) Then
                ' A dialog shown again, as the program's own dialogs are, is answered again.
                AddHandler Dialog.VisibleChanged, Sub() If Not Dialog.Visible Then Handled.Remove(Dialog)
                ' Answered from the dialog's own loop, so that what the answer opens is answered too.
                Dialog.BeginInvoke(New MethodInvoker(Sub() Answer(Dialog)))
            End If
        Next
    End Sub

    Private Sub Answer(ByVal Dialog As Form)
        Try
            If Dialog.GetType().Name = "MessageBoxForm" Then
                Shown.Add(CStr(Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)))
                Dim Buttons = AllControls(Dialog).OfType(Of Button)().Select(Function(b) b.Text.Replace("&", ""))
                Click(Dialog, If(Buttons.Contains(Reply), Reply, "OK"))
            ElseIf OnDialog IsNot Nothing Then
                OnDialog(Dialog)
            Else
                Dialog.Close()
            End If
        Catch ex As Exception
            If Failure Is Nothing Then Failure = ex
            Dialog.Close()
        End Try
    End Sub
End Module
