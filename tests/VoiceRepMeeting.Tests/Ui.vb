Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one STA thread, the forms' thread, behind the licence check: the VHash
''' stand-in is switched to licensed here, by the tests' own call. Modal boxes are answered by a
''' WinForms timer on that thread.
''' </summary>
Friend Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private hub As IDisposable

    Private ReadOnly uiThread As Thread = StartThread()

    Private Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(body As Action)
        VT_LIB.VHash.Licensed = 1
        If hub Is Nothing Then hub = MeetingHub.Program.Start(VoiceRepMeeting.My.Settings.ServerUrl)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            Assert.True(done.Wait(120000), "the test body did not end")
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Keeps the messages flowing until the condition holds or ten seconds pass.</summary>
    Public Function Pump(condition As Func(Of Boolean)) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not condition()
            If sw.ElapsedMilliseconds > 10000 Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>Creates FormMain as BtnLogin_Click does after its licence checks.</summary>
    Public Function OpenMain(user As String, cid As String) As FormMain
        Dim login As New FormLogin
        login.TextBUserName.Text = user
        login.TextBCNID.Text = cid
        login.limitdate = Date.Today.AddDays(14)
        Dim fmmain As New FormMain
        fmmain.grname = cid
        fmmain.uname = user
        Dim fmlicenseput As New FormLicensePut
        fmlicenseput.flogin = login
        fmmain.fmlicenseput = fmlicenseput
        fmmain.flogin = login
        fmmain.WindowState = FormWindowState.Normal
        fmmain.Show()
        fmmain.OpenTSMenuItem.Enabled = False
        Return fmmain
    End Function

    ''' <summary>Runs the body with one FormMain of user alice, closed afterwards.</summary>
    Public Sub RunMain(cid As String, body As Action(Of FormMain))
        Run(Sub()
                Dim fmmain As FormMain = OpenMain("alice", cid)
                Try
                    body(fmmain)
                Finally
                    CloseMain(fmmain)
                End Try
            End Sub)
    End Sub

    Public Sub CloseMain(fmmain As FormMain)
        fmmain.hubConnection.Stop()
        fmmain.flogin.Dispose()
        fmmain.Dispose()
    End Sub

    ''' <summary>Clicks a control of a form that is not shown (PerformClick needs a visible button).</summary>
    Public Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

End Module

''' <summary>
''' Answers every modal box while it lives: a message box with the given answer (its text is kept in
''' Messages), a file dialog with the file name FileName, any other modal form by closing it (its
''' type is kept in Forms).
''' </summary>
Friend Class Answerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Forms As New List(Of Form)
    Public Answer As DialogResult
    Public FileName As String
    Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New(Optional answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse f.DialogResult <> DialogResult.None Then Continue For
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(Field(f, "msgbox_text")))
                    f.DialogResult = Answer
                Case "DialogForm"
                    Dim all As List(Of Control) = Descendants(f)
                    all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Parent Is f).Text = FileName
                    all.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                Case Else
                    Forms.Add(f)
                    f.DialogResult = DialogResult.Cancel
            End Select
        Next
    End Sub

    Private Shared Function Descendants(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(Descendants(child))
        Next
        Return list
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
