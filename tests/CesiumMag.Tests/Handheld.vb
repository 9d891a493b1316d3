Imports System.Reflection

''' <summary>
''' Runs the program as Form1.Main starts it, on a UI thread of its own, in the handheld's folders,
''' and works it as a user does: buttons, keypad codes through the Hotkey2Event FIFO, and answers
''' to its message boxes and file dialogs.
''' </summary>
Public Class Handheld
    Implements IDisposable

    Public Const IniPath As String = "/DiskOnChip/Cmag/Cmag.ini"
    Public Form As CesiumMag.Form1
    Private ReadOnly uiThread As Thread

    ''' <summary>Makes the handheld's folders empty and writes Cmag.ini (the shipped one when ini is Nothing).</summary>
    Public Shared Sub Prepare(Optional ByVal ini As String = Nothing)
        For Each folder As String In {"/TempMag Data", "/DiskOnChip/DataBackup", "/DiskOnChip/WP"}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
        Next
        For Each folder As String In {"/Hard Disk", "/Windows"}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Directory.CreateDirectory("/DiskOnChip/Cmag")
        If ini Is Nothing Then ini = File.ReadAllText(Path.Combine(Repo, "src/Cmag.ini"))
        File.WriteAllText(IniPath, ini)
    End Sub

    Public Shared ReadOnly Property Repo As String
        Get
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        End Get
    End Property

    ''' <summary>The shipped Cmag.ini with the values of some of its lines replaced: label, value, label, value…</summary>
    Public Shared Function IniWith(ParamArray ByVal labelsAndValues As String()) As String
        Dim lines = File.ReadAllLines(Path.Combine(Repo, "src/Cmag.ini"))
        For i As Integer = 0 To lines.Length - 1
            For j As Integer = 0 To labelsAndValues.Length - 1 Step 2
                If lines(i).StartsWith(labelsAndValues(j)) Then lines(i) = lines(i).Substring(0, 14) & labelsAndValues(j + 1)
            Next
        Next
        Return String.Join(vbCrLf, lines) & vbCrLf
    End Function

    ''' <summary>
    ''' Starts the program as Form1.Main does and waits for its window (or for the first box it
    ''' shows). Only withSplash runs Main itself: its splash runs a second UI thread, and fontconfig
    ''' under libgdiplus is not safe for two at once, so the other tests run Main's Application.Run
    ''' alone.
    ''' </summary>
    Public Sub New(Optional ByVal ini As String = Nothing, Optional ByVal prepareFolders As Boolean = True, Optional ByVal withSplash As Boolean = False)
        If prepareFolders Then Prepare(ini)
        uiThread = If(withSplash, New Thread(AddressOf CesiumMag.Form1.Main), New Thread(Sub() Application.Run(New CesiumMag.Form1())))
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        WaitUntil(Function()
                      Form = Application.OpenForms.OfType(Of CesiumMag.Form1)().LastOrDefault()
                      Return Form IsNot Nothing AndAlso Form.IsHandleCreated
                  End Function, "Form1 did not start")
        ' a round trip through the message loop: the window is up, or Load shows a box
        WaitUntil(Function() Dialog() IsNot Nothing OrElse Ui(Function() Form.Visible), "Form1 did not show")
    End Sub

    Public Shared Sub WaitUntil(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Throw New TimeoutException(what)
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Asserts that f comes to give expected within a few seconds.</summary>
    Public Shared Sub Eventually(Of T)(ByVal expected As T, ByVal f As Func(Of T))
        Dim until As Date = Now.AddSeconds(10)
        While Not Equals(f(), expected) AndAlso Now < until
            Thread.Sleep(50)
        End While
        Assert.Equal(expected, f())
    End Sub

    ''' <summary>Runs f on the UI thread and returns its result.</summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Form.Invoke(a)
    End Sub

    ''' <summary>Clicks without waiting, so the handler may show a box that the test then answers.</summary>
    Public Sub Press(ByVal name As String)
        Dim b As Button = Member(Of Button)(name)
        Form.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
    End Sub

    ''' <summary>A key of the handheld's keypad: 1001 is F1 … 1006 is F6.</summary>
    Public Shared Sub Key(ByVal code As Integer)
        Using fifo As New FileStream("Hotkey2Event", FileMode.Open, FileAccess.Write)
            Dim bytes = System.Text.Encoding.ASCII.GetBytes(code & vbLf)
            fifo.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>A tap on a control: its MouseDown with the given button at x, y.</summary>
    Public Sub Tap(ByVal control As Control, ByVal button As MouseButtons, Optional ByVal x As Integer = 1, Optional ByVal y As Integer = 1)
        control.BeginInvoke(New MethodInvoker(Sub() EventMethod("OnMouseDown").Invoke(control, {New MouseEventArgs(button, 1, x, y, 0)})))
    End Sub

    ''' <summary>
    ''' Raises a control's event through its protected On… method on the control's thread, for the
    ''' events a test can't give through a public member (a hidden button's Click, a pointer move).
    ''' </summary>
    Public Shared Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal args As EventArgs)
        control.Invoke(New MethodInvoker(Sub() EventMethod(onEvent).Invoke(control, {args})))
    End Sub

    Private Shared Function EventMethod(ByVal name As String) As MethodInfo
        Return GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>Whether the measure timer runs.</summary>
    Public Function Measuring() As Boolean
        Return Ui(Function() Member(Of Windows.Forms.Timer)("TimerMeasur").Enabled)
    End Function

    ''' <summary>Clicks a button of any open window without waiting for its handler.</summary>
    Public Shared Sub Click(ByVal b As Button)
        b.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
    End Sub

    ''' <summary>Waits for a window of type T that the program opened.</summary>
    Public Shared Function Window(Of T As Form)() As T
        Dim w As T = Nothing
        WaitUntil(Function()
                      w = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                      Return w IsNot Nothing
                  End Function, "no " & GetType(T).Name)
        Return w
    End Function

    ''' <summary>A field or control of Form1, whatever its access.</summary>
    Public Function Member(Of T)(ByVal name As String) As T
        Return CType([Get](Form, name), T)
    End Function

    Public Shared Function [Get](ByVal target As Object, ByVal name As String) As Object
        Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim p = t.GetProperty(name, Flags)
            If p IsNot Nothing Then Return p.GetValue(target)
            Dim f = t.GetField(name, Flags)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        End While
        Throw New MissingMemberException(name)
    End Function

    Public Function Text(ByVal name As String) As String
        Return Ui(Function() Member(Of Control)(name).Text)
    End Function

    Public Sub SetText(ByVal name As String, ByVal value As String)
        Ui(Sub() Member(Of Control)(name).Text = value)
    End Sub

    Public Property Tab As Integer
        Get
            Return Ui(Function() Member(Of TabControl)("TabControl1").SelectedIndex)
        End Get
        Set(ByVal value As Integer)
            Ui(Sub() Member(Of TabControl)("TabControl1").SelectedIndex = value)
        End Set
    End Property

    ''' <summary>The box or dialog the program shows now, if any.</summary>
    Public Shared Function Dialog() As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(
            Function(f) f.Visible AndAlso {"MessageBoxForm", "DialogForm"}.Contains(f.GetType().Name))
    End Function

    ''' <summary>Waits for a message box, clicks the named button and returns the box's message.</summary>
    Public Shared Function Answer(ByVal button As String) As String
        Dim box As Form = Nothing
        WaitUntil(Function()
                      box = Dialog()
                      Return box IsNot Nothing AndAlso box.GetType().Name = "MessageBoxForm"
                  End Function, "no message box to answer " & button)
        Dim message As String = CStr([Get](box, "msgbox_text"))
        Dim b As Button = CType([Get](box, "buttons"), Button()).First(Function(x) x IsNot Nothing AndAlso x.Text.Replace("&", "") = button)
        box.Invoke(New MethodInvoker(AddressOf b.PerformClick))
        WaitUntil(Function() Not box.Visible, "the box stayed open")
        Return message
    End Function

    ''' <summary>
    ''' Waits for a file dialog and confirms a file: its name typed in or, fromList, its item picked
    ''' from the dialog's list. Nothing cancels the dialog.
    ''' </summary>
    Public Shared Sub ChooseFile(ByVal fileName As String, Optional ByVal fromList As Boolean = False)
        Dim dialogForm As Form = Nothing
        WaitUntil(Function()
                      dialogForm = Dialog()
                      Return dialogForm IsNot Nothing AndAlso dialogForm.GetType().Name <> "MessageBoxForm"
                  End Function, "no file dialog: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & "/" & f.Visible & "/" & f.Text)))
        Dim all = CType(dialogForm.Invoke(Function() Descendants(dialogForm)), List(Of Control))
        Dim listed = Function() CType(dialogForm.Invoke(Function() all.OfType(Of ListView)().First().Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = fileName)), ListViewItem)
        If fromList Then
            WaitUntil(Function() listed() IsNot Nothing, fileName & " is not listed")
            dialogForm.Invoke(New MethodInvoker(Sub() listed().Selected = True))
        ElseIf fileName IsNot Nothing Then
            dialogForm.Invoke(New MethodInvoker(Sub() all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = fileName))
        End If
        Click(all.OfType(Of Button)().First(Function(b) If(fileName Is Nothing, {"Cancel"}, {"Open", "Save"}).Contains(b.Text.Replace("&", ""))))
        ' an existing file is confirmed in a box of its own, which the test answers
        WaitUntil(Function() Not dialogForm.Visible OrElse Dialog() IsNot dialogForm, "the file dialog stayed open")
    End Sub

    Private Shared Function Descendants(ByVal c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In c.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' a key still in the FIFO goes to this window's keypad thread, not to the next test's
        Thread.Sleep(600)
        For Each other As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            If other IsNot Form AndAlso Not other.IsDisposed Then other.Invoke(New MethodInvoker(AddressOf other.Close))
        Next
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.BeginInvoke(New MethodInvoker(AddressOf Form.Close))
        If Not uiThread.Join(20000) Then Throw New TimeoutException("Form1 did not close: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & "/" & f.Visible)))
        Thread.Sleep(600)
        ' the closed window's fonts and bitmaps are freed now, while no UI thread draws: libgdiplus
        ' is not safe to use from the finalizer and a UI thread at once
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
