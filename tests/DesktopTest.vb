<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Form1's default instance, as the program does, on a desktop file of the user32 stand-in
''' and with config.txt beside the runner; the form is closed, and so saves, after each test.
''' </summary>
Public MustInherit Class DesktopTest
    Implements IDisposable

    Protected Shared ReadOnly ConfigPath As String = Path.Combine(Application.StartupPath, "config.txt")
    Private Shared ReadOnly DesktopPath As String = Path.Combine(Application.StartupPath, "desktop.txt")

    ''' <summary>
    ''' Folder windows: Alpha in front, Beta minimized, Gamma maximized; Memo belongs to another
    ''' program.
    ''' </summary>
    Protected Shared ReadOnly Folders As String() = {
        "1 explorer 10 10 300 200 normal 1 1 Alpha",
        "2 explorer 20 20 300 200 minimized 1 0 Beta",
        "3 explorer 30 30 300 200 maximized 1 0 Gamma",
        "4 notepad 40 40 300 200 normal 1 0 Memo"}

    Protected Form As WindowOrder2.Form1

    Protected Sub New()
        File.Delete(ConfigPath)
        Environment.SetEnvironmentVariable("USER32_DESKTOP", DesktopPath)
    End Sub

    Protected Sub Start(ParamArray windows() As String)
        SetDesktop(windows)
        Form = WindowOrder2.My.MyProject.Forms.Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes the desktop: one window a line, "handle process x y width height state visible
    ''' foreground title".
    ''' </summary>
    Protected Shared Sub SetDesktop(ParamArray windows() As String)
        File.WriteAllLines(DesktopPath, windows)
    End Sub

    ''' <summary>
    ''' The window's bounds and state in the desktop file, as "x,y,width,height state".
    ''' </summary>
    Protected Shared Function Window(ByVal handle As Long) As String
        For Each line In File.ReadAllLines(DesktopPath)
            Dim fields = line.Split(" "c)
            If fields(0) = handle.ToString Then Return String.Join(",", fields, 2, 4) & " " & fields(6)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The windows' bounds, "x,y,width,height", joined by "|".
    ''' </summary>
    Protected Shared Function Bounds(ParamArray windows() As Long) As String
        Return String.Join("|", windows.Select(Function(h) Window(h).Split(" "c)(0)))
    End Function

    Protected Shared Function States(ParamArray windows() As Long) As String()
        Return windows.Select(Function(h) Window(h).Split(" "c)(1)).ToArray()
    End Function

    ''' <summary>
    ''' The split boxes 縦センター and 横センター, as "x y".
    ''' </summary>
    Protected Function Splits() As String
        Return Form.TextBox1.Text & " " & Form.TextBox2.Text
    End Function

    ''' <summary>
    ''' The check boxes 1 to 4.
    ''' </summary>
    Protected Function Checks() As Boolean()
        Return {Form.CheckBox1.Checked, Form.CheckBox2.Checked, Form.CheckBox3.Checked, Form.CheckBox4.Checked}
    End Function

    Protected Function List() As String
        Return String.Join("|", Form.ListBox1.Items.Cast(Of Object))
    End Function

    ''' <summary>
    ''' Enabled state of the list menu's slot entries 1 to 4.
    ''' </summary>
    Protected Function MenuState() As String
        Return String.Join(" ", Form.ContextMenuStrip2.Items.Cast(Of ToolStripItem).Take(4).Select(Function(item) item.Enabled))
    End Function

    ''' <summary>
    ''' The layout radios 左右, 上下, ４分割, T型 and ト型, numbered from 1.
    ''' </summary>
    Protected Function Radio(ByVal layout As Integer) As RadioButton
        Return {Form.RadioButton1, Form.RadioButton2, Form.RadioButton3, Form.RadioButton4, Form.RadioButton5}(layout - 1)
    End Function

    Protected Sub SetLayout(ByVal layout As Integer, ByVal x As String, ByVal y As String)
        Radio(layout).Checked = True
        Form.TextBox1.Text = x
        Form.TextBox2.Text = y
    End Sub

    Protected Sub SelectEntry(ByVal entry As String)
        Form.ListBox1.SelectedIndex = Form.ListBox1.Items.IndexOf(entry)
    End Sub

    ''' <summary>
    ''' Raises an event as Windows would, through the protected or private On... method.
    ''' </summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Hands WM_HOTKEY with the given lParam to the form's WndProc.
    ''' </summary>
    Protected Sub HotKey(ByVal lParam As Integer)
        Dim m = Message.Create(Form.Handle, &H312, IntPtr.Zero, New IntPtr(lParam))
        GetType(WindowOrder2.Form1).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {m})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        WindowOrder2.My.MyProject.Forms.Form2 = Nothing
    End Sub
End Class
