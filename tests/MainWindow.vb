Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Begins behind the licence check: makes My.Forms.MainForm on the test's
''' own STA thread, takes MainForm_Load off the Load event, and does the steps MainForm_Load does
''' before the check and after it, so that each command's control event can then be fired.
''' </summary>
Friend Module MainWindow

    ''' <summary>
    ''' Runs body on a new STA thread, from the program's folder, and rethrows what it threw.
    ''' My.Forms is per thread, so each call gets a new main form.
    ''' </summary>
    Friend Sub RunSta(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim worker As New Thread(Sub()
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     Finally
                                         For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             open.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        worker.Start()
        ' A test left waiting (a dialog nobody answers) fails, naming the open forms, instead of
        ' holding up the whole run.
        If Not worker.Join(TimeSpan.FromMinutes(2)) Then
            Dim open As String = String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & " " & f.Text & "|" & MessageOf(f)).ToArray())
            worker.Abort()
            worker.Join(TimeSpan.FromSeconds(10))
            Throw New TimeoutException("The test did not end; open forms: " & open)
        End If
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Calls a private member of the form, as the program does from inside it.</summary>
    Friend Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>Reads or writes a private field of the form.</summary>
    Friend Function Field(target As Object, name As String) As FieldInfo
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
    End Function

    ''' <summary>The form's two private controls, FilterCombo and ChartView.</summary>
    Friend Function FilterCombo(form As MainForm) As ComboBox
        Return CType(GetType(MainForm).GetProperty("FilterCombo", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), ComboBox)
    End Function

    Friend Function ChartView(form As MainForm) As DataVisualization.Charting.Chart
        Return CType(GetType(MainForm).GetProperty("ChartView", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), DataVisualization.Charting.Chart)
    End Function

    ''' <summary>
    ''' The main form as MainForm_Load leaves it when the licence check passes. Unless firstRun,
    ''' the file named by Title holds the data-server choice, so the welcome dialog (MainForm_Shown,
    ''' on Shown) does not come, and the form is shown; a first run leaves Show to the test.
    ''' StartBoxes keeps what the start's message boxes said.
    ''' </summary>
    Friend Function Open(Optional firstRun As Boolean = False) As MainForm
        Dim form As MainForm = My.Forms.MainForm
        If firstRun Then File.Delete(form.Title) Else File.WriteAllText(form.Title, form.FooterText)
        Dim load As MethodInfo = GetType(MainForm).GetMethod("MainForm_Load", BindingFlags.Instance Or BindingFlags.NonPublic)
        RemoveHandler form.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), form, load), EventHandler)
        ' Before the check.
        form.Config = New AppSettings()
        form.Config.Load()
        Thread.CurrentThread.CurrentCulture = form.Config.Culture
        Thread.CurrentThread.CurrentUICulture = form.Config.Culture
        form.Icons = New IconIndexes(form.IconImages)
        form._license = New ScheduleState()
        CallPrivate(form, "LoadData")
        form.DataGrid.Columns(1).Visible = False
        form.Icon = ImageResources.GetIcon()
        form.ShowIcon = True
        form.ApplyLanguage()
        ' After the check, in MainForm_Load's order.
        CallPrivate(form, "SetupGrids")
        CallPrivate(form, "SetupCharts")
        form.IsBusy = False
        form.NavigationTree.ExpandAll()
        CallPrivate(form, "EnableControls")
        form.UpdateChartForSelection(form.Config.LastSymbol, StringResources.LookupString(1014469218))
        form.PictureBox03.Image = Image.FromFile(form.Config.ImageFolder & StringResources.LookupString(1014469242))
        form.PictureBox04.Image = Image.FromFile(form.Config.ImageFolder & StringResources.LookupString(1014469146))
        form.CheckBox01.Checked = My.Settings.showCorpActions_flag
        FilterCombo(form).SelectedIndex = My.Settings.chartType
        If My.Settings.SD_Form_maximized Then
            form.WindowState = FormWindowState.Maximized
        ElseIf My.Settings.formResized Then
            form.Width = My.Settings.SD_Form_width
            form.Height = My.Settings.SD_Form_height
            If My.Settings.SD_Form_top < -8 OrElse My.Settings.SD_Form_left < -8 Then
                If Screen.AllScreens.Length > 1 Then
                    form.Top = My.Settings.SD_Form_top
                    form.Left = My.Settings.SD_Form_left
                End If
            Else
                form.Top = My.Settings.SD_Form_top
                form.Left = My.Settings.SD_Form_left
            End If
        End If
        If Not form.HasChanges Then
            form.NavigationTree.SelectedNode = FileHelper.FindNode(form.PendingSelectPath, form.NavigationTree.Nodes)
            form.NavigationTree.Select()
        End If
        If Not File.Exists(form.Title) Then
            form.HasChanges = True
        Else
            Dim savedView As String = FileHelper.ReadText(form.Title, False, False)
            If savedView = StringResources.LookupString(1014485036) OrElse savedView = StringResources.LookupString(1014483309) Then
                form.FooterText = savedView
            Else
                form.FooterText = StringResources.LookupString(1014483309)
            End If
        End If
        CallPrivate(form, "NavigateToHtml", StringResources.LookupString(1014469176), String.Empty, String.Empty)
        form.WindowState = FormWindowState.Maximized
        form.WebBrowser02.Navigate(StringResources.LookupString(1014468070) & form.Config.PageId & StringResources.LookupString(1014468003))
        If form.Config.RunCount <= 1 OrElse form.Config.IsRegistered Then form.PictureBox05.Visible = False
        Using boxes As New Answers(Press(DialogResult.OK))
            Try
                If Microsoft.Win32.Registry.GetValue(StringResources.LookupString(1014467888), StringResources.LookupString(1014467739), Nothing) Is Nothing Then
                    Microsoft.Win32.Registry.SetValue(StringResources.LookupString(1014467888), StringResources.LookupString(1014467739), 10001)
                End If
            Catch regEx As Exception
                MessageBox.Show(StringResources.LookupString(1014467757), StringResources.LookupString(1014485551), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try
            StartBoxes = boxes.Seen
        End Using
        If Not firstRun Then
            form.Show()
            Application.DoEvents()
        End If
        Return form
    End Function

    Friend StartBoxes As List(Of String)

    ''' <summary>
    ''' Answers the modal dialogs and message boxes that open while it lives, one answer each, in
    ''' order, from a timer on the test's thread; Seen keeps each one's caption and message, and
    ''' also of those that came when no answer was left.
    ''' </summary>
    Friend NotInheritable Class Answers
        Implements IDisposable
        Private ReadOnly _timer As New Windows.Forms.Timer With {.Interval = 50}
        Private ReadOnly _answers As Queue(Of Action(Of Form))
        Private ReadOnly _answered As New List(Of Form)
        Friend ReadOnly Seen As New List(Of String)

        Friend Sub New(ParamArray answers As Action(Of Form)())
            _answers = New Queue(Of Action(Of Form))(answers)
            AddHandler _timer.Tick, AddressOf Answer
            _timer.Start()
        End Sub

        Private Sub Answer(sender As Object, e As EventArgs)
            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If open.Modal AndAlso open.Visible AndAlso Not _answered.Contains(open) Then
                    _answered.Add(open)
                    ' A dialog shown again (a default instance of My.Forms) is answered again.
                    AddHandler open.VisibleChanged, Sub() If Not open.Visible Then _answered.Remove(open)
                    Seen.Add(open.Text & "|" & MessageOf(open))
                    ' A dialog nobody expected is closed, so that the test fails instead of hanging.
                    If _answers.Count > 0 Then _answers.Dequeue()(open) Else open.Close()
                    Exit For
                End If
            Next
        End Sub

        Friend ReadOnly Property Pending As Integer
            Get
                Return _answers.Count
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>The text of a message box (Mono keeps it in the box's own field).</summary>
    Friend Function MessageOf(box As Form) As String
        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(text Is Nothing, String.Empty, CStr(text.GetValue(box)))
    End Function

    ''' <summary>An answer that clicks the dialog's button giving result.</summary>
    Friend Function Press(result As DialogResult) As Action(Of Form)
        Return Sub(dialog)
                   For Each button As Button In Buttons(dialog)
                       If button.DialogResult = result OrElse Equals(button.Tag, result) Then
                           button.PerformClick()
                           Return
                       End If
                   Next
                   dialog.DialogResult = result
               End Sub
    End Function

    Friend Function Buttons(parent As Control) As List(Of Button)
        Dim found As New List(Of Button)
        For Each child As Control In parent.Controls
            If TypeOf child Is Button Then found.Add(CType(child, Button))
            found.AddRange(Buttons(child))
        Next
        Return found
    End Function
End Module
