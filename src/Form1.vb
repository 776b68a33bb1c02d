' Arranges other programs' top-level windows into screen layouts chosen on the form: left/right,
' top/bottom, four panes, and the T and ト shapes. SetPos turns the checked layout and the two size
' boxes into an ordered list of "x,y,width,height" slot strings. ActiveWinList rebuilds the list
' box and the title-to-handle collection of candidate windows. inOrder walks those windows, gives
' each one either a pinned slot from FixPos or the next slot in turn, and moves it with
' ReposWindow. Global hotkeys reach WndProc, either to run the whole arrangement or to send the
' foreground window to one slot. Settings, presets, exclusions and pinned slots round-trip through
' config.txt beside the executable: they are read at load and written on close.
Imports System.Text
Imports System.Runtime.InteropServices

Public Class Form1

#Region "定数、変数"
    ''' <summary>
    ''' All five hotkeys are registered under this one id, which keeps its default of 0. WndProc
    ''' therefore tells them apart by lParam rather than by id, and RemoveHotKey unregisters by this
    ''' id.
    ''' </summary>
    Private id As Integer
    ''' <summary>
    ''' Holds the WM_HOTKEY lParam expected for Ctrl+Alt+Space, which runs the full arrangement.
    ''' lParam1 to lParam4 hold the lParams for Ctrl+Alt+NumPad1 to NumPad4, which send the
    ''' foreground window to slots 1 to 4. SetRegisterHotKey fills all of them.
    ''' </summary>
    Private lParam As IntPtr
    Private lParam1 As IntPtr
    Private lParam2 As IntPtr
    Private lParam3 As IntPtr
    Private lParam4 As IntPtr

    '修飾キーの定数
    Private Const MOD_ALT As Byte = 1
    Private Const MOD_CONTROL As Byte = 2
    Private Const MOD_SHIFT As Byte = 4

    ''' <summary>
    ''' Handle of this program's own main window. It is recorded when ActiveWinList meets a process
    ''' whose main window title equals the form's caption.
    ''' </summary>
    Private AppWnd As IntPtr
    ''' <summary>
    ''' Size of the whole primary monitor, taskbar area included, taken once in Init. SetPos clamps
    ''' the pane sizes to it and derives every slot from it.
    ''' </summary>
    Private DeskTopH As Integer
    Private DeskTopW As Integer

    ''' <summary>
    ''' Set to True by EnumerateChildWindows when it meets a visible child window that has a title.
    ''' That callback never clears it.
    ''' </summary>
    Private ChildChk As Boolean

    ''' <summary>
    ''' The five layout radio buttons in a fixed order. SetPos, CreateListText and Button1_Click
    ''' each use the first checked one.
    ''' </summary>
    Private Col_Radio As New Collection
    ''' <summary>
    ''' Maps each display string shown in ListBox1 (the Collection key) to its window handle, so a
    ''' list entry's text is enough to find its window. Keys must be unique, which is why duplicate
    ''' titles get a trailing " *".
    ''' </summary>
    Public col_ViewWindows As New Collection
    ''' <summary>
    ''' Pinned-slot rules of the form "code$+$name". They are loaded from PosSet lines, written back
    ''' unchanged on close, and read by FixPos.
    ''' </summary>
    Public Col_PosSet As New Collection
    ''' <summary>
    ''' Window titles to leave out of the list. Each is compared exactly against a trimmed title.
    ''' </summary>
    Private Col_RemoveList As New Collection
    ''' <summary>
    ''' The current layout's slots as "x,y,width,height" strings, keyed "P1".."Pn" but read by
    ''' 1-based position. Every SetPos call rebuilds it.
    ''' </summary>
    Private Col_PosList As New Collection

#End Region

    ''' <summary>
    ''' Fills lpdwProcessID with the id of the process that owns the window. FixPos and
    ''' EnumerateWindows use it to tell explorer's windows apart from other processes' windows.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As Integer, ByRef lpdwProcessID As Integer) As Integer

    <DllImport("user32", EntryPoint:="EnumChildWindows")> _
    Private Shared Function EnumChildWindows(ByVal hWnd As IntPtr, ByVal lpEnumFunc As EnumerateWindowsCallback, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Calls the callback once per top-level window until the callback returns zero. Both callbacks
    ''' here return -1, so the enumeration always runs to the end.
    ''' </summary>
    <DllImport("user32", EntryPoint:="EnumWindows")> _
    Private Shared Function EnumWindows(ByVal lpEnumFunc As EnumerateWindowsCallback, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Returns the number of characters copied, which is zero when the window has no title. Callers
    ''' use the result directly as a has-title test.
    ''' </summary>
    <DllImport("user32", EntryPoint:="GetWindowText", CharSet:=CharSet.Auto)> _
    Private Shared Function GetWindowText(ByVal hWnd As IntPtr, ByVal lpString As StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="IsWindowVisible")> _
    Private Shared Function IsWindowVisible(ByVal hWnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' 0x312 is WM_HOTKEY. Each branch compares the message lParam with a value stored at
    ''' registration, because the shared id cannot tell the keys apart. Anything else, including a
    ''' WM_HOTKEY whose lParam is not recognised, goes to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If ((m.Msg = &H312) AndAlso m.LParam.Equals(lParam)) Then
            Call inOrder()
        ElseIf ((m.Msg = &H312) AndAlso m.LParam.Equals(lParam1)) Then
            Call ActiveWinSet(1)
        ElseIf ((m.Msg = &H312) AndAlso m.LParam.Equals(lParam2)) Then
            Call ActiveWinSet(2)
        ElseIf ((m.Msg = &H312) AndAlso m.LParam.Equals(lParam3)) Then
            Call ActiveWinSet(3)
        ElseIf ((m.Msg = &H312) AndAlso m.LParam.Equals(lParam4)) Then
            Call ActiveWinSet(4)
        Else
            ' 他のメッセージは親の WndProc に渡す
            MyBase.WndProc(m)
        End If
    End Sub
    ''' <summary>
    ''' Moves the foreground window into slot TGTPos. A slot past the current layout's count is
    ''' ignored, for example NumPad3 while 左右 gives only two slots. A press while this form is
    ''' itself in front is ignored too.
    ''' </summary>
    Private Sub ActiveWinSet(ByVal TGTPos As Integer)
        If TGTPos > Col_PosList.Count Then
            Exit Sub
        End If
        Dim curWnd As IntPtr

        curWnd = Win32.GetForegroundWindow
        If curWnd = Me.Handle Then
            Exit Sub
        End If

        Debug.WriteLine("hWnd " & curWnd.ToString)
        Dim PosData As String
        ' An Integer index reads by position, so 1 returns the "P1" entry.
        PosData = Col_PosList(TGTPos)
        Debug.WriteLine(PosData)

        ReposWindow(curWnd, PosData)
    End Sub
    Private Sub SetHotKey()
        ' Registers Ctrl+Alt with Space, and with NumPad1 to NumPad4. Each call stores the
        ' matching expected lParam in its own field.
        SetRegisterHotKey(Me.Handle, Keys.Space, KeyModifiers.Alt Or KeyModifiers.Control, id, lParam)
        SetRegisterHotKey(Me.Handle, Keys.NumPad1, KeyModifiers.Alt Or KeyModifiers.Control, id, lParam1)
        SetRegisterHotKey(Me.Handle, Keys.NumPad2, KeyModifiers.Alt Or KeyModifiers.Control, id, lParam2)
        SetRegisterHotKey(Me.Handle, Keys.NumPad3, KeyModifiers.Alt Or KeyModifiers.Control, id, lParam3)
        SetRegisterHotKey(Me.Handle, Keys.NumPad4, KeyModifiers.Alt Or KeyModifiers.Control, id, lParam4)
    End Sub
    ''' <summary>
    ''' Registers the key for the form and sets hotKeyLParam to the lParam that WM_HOTKEY carries
    ''' for it: the modifier flags in the low word and the virtual key in the high word.
    ''' </summary>
    Private Sub SetRegisterHotKey(ByVal hWnd As IntPtr, ByVal vk As Keys, ByVal modifiers As KeyModifiers, ByVal hotKeyId As Integer, ByRef hotKeyLParam As IntPtr)
        Win32.RegisterHotKey(hWnd, hotKeyId, modifiers, vk)
        ' Worked example: Ctrl+Alt is 3 and Keys.NumPad1 is 0x61, so lParam1 becomes 0x00610003.
        ' Space (0x20) gives 0x00200003.
        hotKeyLParam = New IntPtr((vk << 16) Or modifiers)
    End Sub
    Private Sub RemoveHotKey()
        ' Called once, with the id shared by all five registrations.
        Win32.UnregisterHotKey(Me.Handle, id)
    End Sub
    ''' <summary>
    ''' Rebuilds the window list every time the form is activated, so titles and minimized markers
    ''' are current whenever it is shown.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call Me.ActiveWinList()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' With CheckBox3 on, the form hides whenever it loses focus. It is then reached again through
    ''' the tray icon via ViewForm.
    ''' </summary>
    Private Sub Form1_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Me.CheckBox3.Checked = True Then
            Me.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Unregisters the hotkeys and writes config.txt. Hiding the tray icon removes it from the
    ''' notification area right away instead of leaving it behind.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'ホットキーを終了
        Call RemoveHotKey()
        ConfigSave()
        Me.NotifyIcon1.Visible = False
    End Sub
    ''' <summary>
    ''' Order matters here. Init must run before ConfigLoad, because a last-used preset sets the
    ''' radio buttons and size boxes, and their change events call SetPos, which needs Col_Radio and
    ''' the desktop size. The final SetPos makes sure slots exist even when no preset was loaded.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ホットキー
        Call SetHotKey()
        '初期設定
        Call Init()
        '設定読み込み
        Call ConfigLoad()
        'アクティブウィンドウリスト取得
        Call Me.ActiveWinList()
        'ポジション設定
        Call SetPos()
    End Sub
    Private Sub Init()
        '初期設定
        Dim MonitorRes As Size
        ' Uses the full monitor size, not the working area, so every layout covers the whole
        ' screen.
        MonitorRes = SystemInformation.PrimaryMonitorSize
        DeskTopH = MonitorRes.Height
        DeskTopW = MonitorRes.Width

        ' Shows the resolution in the status bar, for example "@1920x1080". Button1_Click reuses
        ' this text.
        ToolStripStatusLabel1.Text = "@" & DeskTopW & "x" & DeskTopH

        ' The order added here decides which checked button wins. It matches the layout cases in
        ' SetPos.
        Col_Radio.Add(Me.RadioButton1)
        Col_Radio.Add(Me.RadioButton2)
        Col_Radio.Add(Me.RadioButton3)
        Col_Radio.Add(Me.RadioButton4)
        Col_Radio.Add(Me.RadioButton5)

    End Sub
    ''' <summary>
    ''' Reads config.txt from the startup folder, one "KEY#value" entry per CRLF-separated line, and
    ''' a missing file leaves the defaults. Lines without "#" are skipped, and only the text between
    ''' the first and second "#" is used, so a value containing "#" is cut short. Check boxes are
    ''' only ever set to checked here, never cleared.
    ''' </summary>
    Private Sub ConfigLoad()
        Dim DataArray() As String
        Dim Folder_spec, buf, fbuf As String
        Dim File As Scripting.FileSystemObjectClass
        Dim Stream As Scripting.TextStream
        Dim MyArray() As String
        Dim ChkKeyword As String
        Dim LastUseData As String = ""

        Folder_spec = System.Windows.Forms.Application.StartupPath & "\config.txt"
        File = New Scripting.FileSystemObjectClass
        If Not File.FileExists(Folder_spec) = True Then
            Exit Sub
        End If
        Stream = File.OpenTextFile(Folder_spec, Scripting.IOMode.ForReading)
        buf = Stream.ReadAll
        Stream.Close()
        File = Nothing
        DataArray = Split(buf, vbCrLf)
        For Each fbuf In DataArray
            If InStr(fbuf, "#") = 0 Then
                Continue For
            End If
            MyArray = fbuf.Split("#"c)
            Debug.Print(fbuf)
            ' Keys are uppercased before matching. ConfigSave writes mixed case such as "MinChk"
            ' and "PosSet", and this makes them match.
            ChkKeyword = Trim(MyArray(0).ToUpper)
            Select Case ChkKeyword


                Case "MINCHK"
                    ' Only the exact text "True", after trimming, checks the box. That is what
                    ' Boolean.ToString writes.
                    If Trim(MyArray(1)) = "True" Then
                        Me.CheckBox1.Checked = True
                    End If
                Case "LASTUSE"
                    LastUseData = MyArray(1)
                Case "PRESET"
                    Me.ComboBox1.Items.Add(MyArray(1))
                Case "REMOVE"
                    Col_RemoveList.Add(MyArray(1))
                Case "FOLDER"
                    If Trim(MyArray(1)) = "True" Then
                        Me.CheckBox2.Checked = True
                    End If
                Case "HIDDEN"
                    If Trim(MyArray(1)) = "True" Then
                        Me.CheckBox3.Checked = True
                    End If
                Case "POSFIX"
                    If Trim(MyArray(1)) = "True" Then
                        Me.CheckBox4.Checked = True
                    End If
                Case "POSSET"
                    Col_PosSet.Add(MyArray(1))
                Case Else
            End Select

        Next
        Debug.WriteLine(LastUseData)
        ' The preset is applied only after every line has been read. Its radio and size changes
        ' then fire SetPos through the change events.
        If Not LastUseData = "" Then
            Call PresetLoad(LastUseData)
        End If

    End Sub
    ''' <summary>
    ''' Rewrites config.txt completely, since the overwrite flag is True. It writes lastuse, the
    ''' four check boxes, then every preset, exclusion and pinned-slot rule, one "Key#value" line
    ''' each, in the form ConfigLoad parses. The current layout is saved through CreateListText, for
    ''' example "lastuse#左右 , 1200 , 1080".
    ''' </summary>
    Private Sub ConfigSave()
        Dim Folder_Spec, Buf As String
        Dim File As Scripting.FileSystemObjectClass = New Scripting.FileSystemObjectClass
        Dim Stream As Scripting.TextStream
        Dim buf_PresetItem As Object
        Folder_Spec = System.Windows.Forms.Application.StartupPath & "\config.txt"
        Buf = ""
        Buf &= "lastuse#" & CreateListText() & vbCrLf
        Buf &= "MinChk#" & Me.CheckBox1.Checked.ToString & vbCrLf
        Buf &= "Folder#" & Me.CheckBox2.Checked.ToString & vbCrLf
        Buf &= "Hidden#" & Me.CheckBox3.Checked.ToString & vbCrLf
        Buf &= "PosFix#" & Me.CheckBox4.Checked.ToString & vbCrLf
        For Each buf_PresetItem In Me.ComboBox1.Items
            Buf &= "Preset#" & buf_PresetItem.ToString & vbCrLf
        Next
        Dim buf_RemoveItem As Object
        For Each buf_RemoveItem In Col_RemoveList
            Buf &= "Remove#" & buf_RemoveItem.ToString & vbCrLf
        Next
        Dim buf_PosSetItem As Object
        For Each buf_PosSetItem In Col_PosSet
            Buf &= "PosSet#" & buf_PosSetItem.ToString & vbCrLf
        Next

        Stream = File.CreateTextFile(Folder_Spec, True)
        Stream.Write(Buf)
        Stream.Close()
        File = Nothing

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(Me.TextBox1.Text) Then
            Exit Sub
        End If
        If Not IsNumeric(Me.TextBox2.Text) Then
            Exit Sub
        End If

        Dim TextBoxWidth, TextBoxHeight As Integer
        TextBoxWidth = Me.TextBox1.Text
        TextBoxHeight = Me.TextBox2.Text
        Dim buf As String
        If TextBoxWidth < 10 Then
            Exit Sub
        End If
        If TextBoxHeight < 10 Then
            Exit Sub
        End If
        buf = ToolStripStatusLabel1.Text & ",X:" & Me.TextBox1.Text & ",Y:" & Me.TextBox2.Text

        Dim Radio_Item As RadioButton
        For Each Radio_Item In Col_Radio
            If Radio_Item.Checked = True Then
                buf &= " Type:" & Radio_Item.Text
                Exit For
            End If
        Next

        Me.ListBox1.Items.Add(buf)

    End Sub
    ''' <summary>
    ''' Rebuilds ListBox1 and col_ViewWindows from scratch: first one entry per process that has a
    ''' main window, then, unless CheckBox2 is checked, the visible titled explorer windows through
    ''' FolderList. Processes are skipped when they are this program (matched by caption), have no
    ''' main window, are explorer, or carry an excluded title. Minimized windows are shown as "*
    ''' title".
    ''' </summary>
    Private Sub ActiveWinList()
        Dim proc As Process
        Dim MainTitle As String
        Dim removeflg As Boolean

        For Each viewWndItem In col_ViewWindows
            col_ViewWindows.Remove(1)
        Next

        Me.ListBox1.Items.Clear()
        For Each proc In Process.GetProcesses()
            ' A process whose main window title equals the form's caption is taken to be this
            ' program: its handle goes into AppWnd and it is not listed.
            If Trim(proc.MainWindowTitle) = Trim(Me.Text) Then
                Me.AppWnd = proc.MainWindowHandle
                Continue For
            End If

            If proc.MainWindowHandle.Equals(IntPtr.Zero) Then
                'メインウィンドウがみつからない時
                Continue For
            End If
            ' explorer's folder windows are gathered separately by FolderList, one entry per
            ' visible window rather than per process.
            If proc.ProcessName = "explorer" Then
                '別チェックで
                Continue For
            End If
            MainTitle = Trim(proc.MainWindowTitle)

            removeflg = False
            Dim removeItem As Object
            ' Exclusions are checked against the trimmed title before any "* " prefix is added.
            ' That is why the exclusion menu strips the markers before storing a title.
            For Each removeItem In Col_RemoveList
                If MainTitle = removeItem.ToString Then
                    removeflg = True
                End If
            Next
            If removeflg = True Then
                Continue For
            End If

            If Win32.IsIconic(proc.MainWindowHandle) Then
                MainTitle = "* " & MainTitle
            End If
            Dim listboxitem As Object
            ' A duplicate display string would break the Collection key, so each clash appends "
            ' *". A third window titled "A" first meets "A" and becomes "A *", then meets "A *"
            ' and becomes "A * *".
            For Each listboxitem In Me.ListBox1.Items
                If listboxitem.ToString = MainTitle Then
                    MainTitle = MainTitle & " *"
                End If
            Next
            Debug.WriteLine(MainTitle)
            ' The handle is stored under the display string, the same text the list box shows.
            Me.col_ViewWindows.Add(proc.MainWindowHandle, MainTitle)
            Me.ListBox1.Items.Add(MainTitle)
        Next

        ' With CheckBox2 checked, folder windows are left out of the list.
        If Me.CheckBox2.Checked = False Then
            Call FolderList()
        End If

        Me.ListBox1.Refresh()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Call inOrder()

    End Sub
    ''' <summary>
    ''' Enables the first four entries of ContextMenuStrip2 in order, so the per-window menu offers
    ''' only the slots the current layout provides.
    ''' </summary>
    Private Sub SetContextMenuState(ByVal P1 As Boolean, ByVal P2 As Boolean, ByVal P3 As Boolean, ByVal P4 As Boolean)
        Me.ContextMenuStrip2.Items(0).Enabled = P1
        Me.ContextMenuStrip2.Items(1).Enabled = P2
        Me.ContextMenuStrip2.Items(2).Enabled = P3
        Me.ContextMenuStrip2.Items(3).Enabled = P4
    End Sub
    ''' <summary>
    ''' Builds Col_PosList for the checked layout. TextBox1 sets the width of the first column and
    ''' TextBox2 the height of the first row. Non-numeric text is replaced by the full desktop size,
    ''' and larger values are clamped to it. Each slot is "x,y,width,height" as MoveWindow takes it,
    ''' so the third and fourth numbers are sizes rather than corner coordinates.
    ''' </summary>
    Private Sub SetPos()
        Dim PosData As String = ""
        Dim radio_item As RadioButton
        Dim StartPos(2), EndPos(2), DeskTopWCH, DeskTopHCH As Integer

        'テキストボックスのデータ確認
        DeskTopWCH = DeskTopW
        DeskTopHCH = DeskTopH
        If Not IsNumeric(Me.TextBox1.Text) Then
            ' Writing the box fires TextChanged, which calls SetPos again with the corrected value
            ' before this call continues.
            Me.TextBox1.Text = DeskTopWCH
        End If
        If Not IsNumeric(Me.TextBox2.Text) Then
            Me.TextBox2.Text = DeskTopHCH
        End If

        DeskTopWCH = Me.TextBox1.Text
        DeskTopHCH = Me.TextBox2.Text
        ' Values above the desktop size are cut down. For example, 2500 on a 1920-wide screen
        ' becomes 1920, which leaves the second column zero wide.
        If DeskTopWCH > DeskTopW Then
            DeskTopWCH = DeskTopW
        End If
        If DeskTopHCH > DeskTopH Then
            DeskTopHCH = DeskTopH
        End If

        ' PosData briefly holds the name of the first checked radio button. If none is checked,
        ' the Case Else layout is built.
        For Each radio_item In Col_Radio
            If (radio_item.Checked = True) Then
                PosData = radio_item.Name
                Exit For
            End If
        Next
        Dim ColCount As Integer
        ColCount = 0
        ' Empties Col_PosList so the keys "P1" onward can be added again without a duplicate-key
        ' error.
        For Each PosDataItem In Col_PosList
            Col_PosList.Remove(1)
        Next
        Select Case PosData

            ' Left/right split. On 1920x1080 with width 1200, P1 is "0,0,1200,1080" and P2 is
            ' "1200,0,720,1080".
            Case "RadioButton1"
                ColCount = 1

                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = EndPos(0)  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - DeskTopWCH  'x2
                EndPos(1) = DeskTopH  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")
                SetContextMenuState(True, True, False, False)

            ' Top/bottom split. On 1920x1080 with height 700, P1 is "0,0,1920,700" and P2 is
            ' "0,700,1920,380".
            Case "RadioButton2"
                ColCount = 2

                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH)  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = 0  'x1
                StartPos(1) = EndPos(1)  'y1
                EndPos(0) = DeskTopW  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")

                SetContextMenuState(True, True, False, False)
            ' Four panes. With 1200x700 on 1920x1080, the slots are "0,0,1200,700",
            ' "1200,0,720,700", "0,700,1200,380" and "1200,700,720,380". All four menu entries are
            ' enabled.
            Case "RadioButton3"
                ColCount = 3
                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - DeskTopWCH  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH)  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")
                StartPos(0) = 0  'x1
                StartPos(1) = EndPos(1)  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P3")
                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y1
                EndPos(0) = DeskTopW - DeskTopWCH  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P4")
                SetContextMenuState(True, True, True, True)

            ' Three slots: a full-width top row of the given height (P1), then the bottom row
            ' split at the given width into left (P2) and right (P3).
            Case "RadioButton4"
                ColCount = 4
                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH)  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - DeskTopWCH 'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH)  'y2
                StartPos(0) = 0  'x1
                StartPos(1) = EndPos(1)  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")
                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y1
                EndPos(0) = DeskTopW - DeskTopWCH  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P3")
                SetContextMenuState(True, True, True, False)
            ' Three slots: a full-height left column of the given width (P1), then the right
            ' column split at the given height into top (P2) and bottom (P3).
            Case "RadioButton5"
                ColCount = 5
                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - DeskTopWCH 'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH)  'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")

                StartPos(0) = 0  'x1
                StartPos(1) = DeskTopH - DeskTopHCH  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2

                StartPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x1
                StartPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y1
                EndPos(0) = DeskTopW - DeskTopWCH  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P3")
                SetContextMenuState(True, True, True, False)
            ' Also used when no radio button is checked. It builds the same four panes as
            ' RadioButton3, but the fourth menu entry stays disabled.
            Case Else
                ColCount = 3
                StartPos(0) = 0  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P1")
                StartPos(0) = EndPos(0)  'x1
                StartPos(1) = 0  'y1
                EndPos(0) = DeskTopW - (DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P2")
                StartPos(0) = 0  'x1
                StartPos(1) = EndPos(1)  'y1
                EndPos(0) = DeskTopW - (DeskTopW - DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P3")
                StartPos(0) = EndPos(0)  'x1
                StartPos(1) = DeskTopH - (DeskTopH - DeskTopHCH) 'y1
                EndPos(0) = DeskTopW - (DeskTopWCH)  'x2
                EndPos(1) = DeskTopH - DeskTopHCH 'y2
                PosData = StartPos(0) & "," & StartPos(1) & "," & EndPos(0) & "," & EndPos(1)
                Col_PosList.Add(PosData, "P4")
                SetContextMenuState(True, True, True, False)
        End Select
    End Sub
    ''' <summary>
    ''' Parses "x,y,width,height" and moves the window there with repaint. Fewer than four parts, or
    ''' a part that is not a number, makes the index or CInt throw.
    ''' </summary>
    Private Sub ReposWindow(ByVal TgthWnd As IntPtr, ByVal PmsStr As String)
        Dim res As Long
        Dim buf() As String
        buf = PmsStr.Split(","c)
        ' A maximized window is first shown normally (ShowWindow 1, SW_SHOWNORMAL), so it leaves
        ' the maximized state before it is sized.
        If Win32.IsZoomed(TgthWnd) Then ' ウィンドウが最大化されている
            'ShowWindow関数によって、最大化が解除される
            res = Win32.ShowWindow(TgthWnd, 1)
        End If


        res = Win32.MoveWindow(TgthWnd, CInt(buf(0)), CInt(buf(1)), CInt(buf(2)), CInt(buf(3)), True)

    End Sub
    ''' <summary>
    ''' Returns the slot string this window is pinned to, or "" when CheckBox4 is off or no rule
    ''' applies. For a rule "code$+$name", a title match gives slot code-10 and a process-name match
    ''' gives slot code-20. For example, "12$+$Inbox" puts a window titled Inbox in slot 2, and
    ''' "21$+$notepad" puts a notepad process's window in slot 1.
    ''' </summary>
    Private Function FixPos(ByVal hWnd As IntPtr, ByVal PosListCnt As Integer) As String
        Dim FIXPOS_STR As String = ""
        Dim pid As Long
        Dim title As New StringBuilder(4096)
        Dim winProc As Process
        Dim WinProcess As String = ""
        Dim WinTitle As String = ""

        Dim RowData As Object
        Dim PosSetArray() As String
        Dim tagidx As Integer

        If CheckBox4.Checked = False Then
            Return FIXPOS_STR
        End If
        ' Explorer windows are matched by their own caption and other processes by their main
        ' window title. If the window has no title, both names stay empty.
        If GetWindowText(hWnd, title, 4096) Then
            GetWindowThreadProcessId(hWnd, pid)
            winProc = Process.GetProcessById(pid)
            WinProcess = winProc.ProcessName
            If winProc.ProcessName = "explorer" Then
                WinTitle = title.ToString
            Else
                WinTitle = winProc.MainWindowTitle
            End If
        End If

        For Each RowData In Col_PosSet
            ' Rows without the "$+$" separator are ignored.
            If InStr(RowData.ToString, "$+$") = 0 Then
                Continue For
            End If
            PosSetArray = Split(RowData.ToString, "$+$")
            If PosSetArray(1) = WinTitle Then
                tagidx = CInt(PosSetArray(0)) - 10
                ' A computed slot of zero or less lets the search go on. A positive slot stops it
                ' even if the layout has fewer slots, and in that case "" is returned.
                If tagidx > 0 Then
                    If PosListCnt >= tagidx Then
                        FIXPOS_STR = Col_PosList(tagidx)
                    End If
                    Exit For
                End If
            End If
            If PosSetArray(1) = WinProcess Then
                tagidx = CInt(PosSetArray(0)) - 20
                If tagidx > 0 Then
                    If PosListCnt >= tagidx Then
                        FIXPOS_STR = Col_PosList(tagidx)
                    End If
                    Exit For
                End If
            End If
        Next
        Return FIXPOS_STR
    End Function
    ''' <summary>
    ''' Full arrangement, run by the Space hotkey, Button4, Enter in either size box and the menu.
    ''' It recomputes the slots, rebuilds the window list, then places each listed window in its
    ''' FixPos slot if one applies, otherwise in the next slot in turn. Finally it rebuilds the
    ''' list, activates the form and shows a 3-second balloon.
    ''' </summary>
    Private Sub inOrder()
        Call SetPos()
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()
        '最小化されていないウィンドウのリストを取得

        Dim FixPosStr As String = ""
        Dim TgtIdx As Integer
        ' Every layout SetPos builds has at least two slots, so the round-robin always has a slot
        ' to read.
        Dim PosListCount As Integer = Col_PosList.Count
        TgtIdx = 1

        Dim rt As Long
        Dim ConfigWindows As Object
        For Each ConfigWindows In Me.col_ViewWindows
            'ターゲット配置データの設定
            FixPosStr = ""
            ' With CheckBox1 on, minimized windows are left alone and the others are shown
            ' normally first (ShowWindow 1). With it off, minimized windows are moved as well.
            If CheckBox1.Checked = True Then '最小化されたウィンドウは処理しない場合
                If (Win32.IsIconic(ConfigWindows)) Then
                    Continue For
                End If
                rt = Win32.ShowWindow(ConfigWindows, 1) '以外でも復活
            End If
            '1.セットされた順位より優先されるウィンドウポジションがある場合
            FixPosStr = Me.FixPos(ConfigWindows, PosListCount)
            ' Pinned windows do not advance the counter. With three slots and five unpinned
            ' windows, the slots used are 1, 2, 3, 1, 2.
            If FixPosStr = "" Then
                '2.セットされた順位のポジションを取得
                FixPosStr = Col_PosList(TgtIdx).ToString
                TgtIdx = TgtIdx + 1
                If TgtIdx > PosListCount Then
                    TgtIdx = 1
                End If
            End If

            Call Me.ReposWindow(ConfigWindows, FixPosStr)
        Next
        '再アクティブ化、ListBox作成
        Call Me.ActiveWinList()
        Me.Activate()
        Dim balloonstr As String

        balloonstr = "整列しました"
        Me.NotifyIcon1.ShowBalloonTip(3000, "", balloonstr, ToolTipIcon.None)
    End Sub
    Private Sub ListBox1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseClick

    End Sub
    ''' <summary>
    ''' Double-click toggles a window: a minimized one is restored (ShowWindow 1), and any other is
    ''' minimized (ShowWindow 2). The handle is found by the entry's text, the key used in
    ''' col_ViewWindows. The form is then activated so it stays in front.
    ''' </summary>
    Private Sub ListBox1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDoubleClick
        If Me.ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim res As Long
        Dim hWnd As IntPtr
        hWnd = Me.col_ViewWindows(Me.ListBox1.SelectedItem.ToString)
        If Win32.IsIconic(hWnd) Then
            '最小化されている
            res = Win32.ShowWindow(hWnd, 1)
        Else
            '普通に表示
            res = Win32.ShowWindow(hWnd, 2)
        End If
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()

        Me.Activate()
    End Sub
    ''' <summary>
    ''' Maximizes every listed window (ShowWindow 3), skipping minimized ones when CheckBox1 is on.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()
        '最小化されていないウィンドウのリストを取得
        For Each ConfigWindows In Me.col_ViewWindows
            If Me.CheckBox1.Checked = True Then '最小化されたウィンドウは処理しない
                If (Win32.IsIconic(ConfigWindows)) Then
                    Continue For
                End If
            End If
            Win32.ShowWindow(ConfigWindows, 3)
        Next
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()
        Me.Activate()
    End Sub
    ''' <summary>
    ''' Minimizes every listed window (ShowWindow 2), whatever CheckBox1 says.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()
        '最小化されていないウィンドウのリストを取得
        For Each ConfigWindows In Me.col_ViewWindows
            Win32.ShowWindow(ConfigWindows, 2)
        Next
        'フォームアクティブ化、ListBox作成
        Call Me.ActiveWinList()
        Me.Activate()
    End Sub
    ''' <summary>
    ''' Saves the current layout and sizes as a preset entry, for example "左右 , 1200 , 1080". An
    ''' identical entry is added again rather than skipped.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.ComboBox1.Items.Add(CreateListText)
    End Sub
    ''' <summary>
    ''' Returns "layout text , width , height", the form PresetLoad reads back. Non-numeric boxes
    ''' are first reset to 1024 and 768, which fires TextChanged and so SetPos. If no radio button
    ''' is checked, the layout part is empty.
    ''' </summary>
    Private Function CreateListText() As String
        Dim RadioType As String = ""
        Dim radio_item As RadioButton
        If Not IsNumeric(Me.TextBox1.Text) Then
            Me.TextBox1.Text = 1024
        End If
        If Not IsNumeric(Me.TextBox2.Text) Then
            Me.TextBox2.Text = 768
        End If

        For Each radio_item In Col_Radio
            If radio_item.Checked = True Then
                RadioType = radio_item.Text
                Exit For
            End If
        Next
        Return RadioType & " , " & Me.TextBox1.Text & " , " & Me.TextBox2.Text

    End Function
    ''' <summary>
    ''' An empty text is ignored. Otherwise the preset is applied, and its change events recompute
    ''' the slots.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text = "" Then
            Exit Sub
        End If
        Call PresetLoad(ComboBox1.Text)
    End Sub
    ''' <summary>
    ''' Splits on "," and checks the radio button whose label matches the trimmed first part. An
    ''' unknown label only shows a message box, and the sizes are still applied. At least three
    ''' parts are needed, because parts 1 and 2 are read unconditionally.
    ''' </summary>
    Private Sub PresetLoad(ByVal TGTString As String)
        Dim MyArray() As String
        MyArray = TGTString.Split(","c)

        Select Case Trim(MyArray(0))
            Case "左右"
                Me.RadioButton1.Checked = True
            Case "上下"
                Me.RadioButton2.Checked = True
            Case "４分割"
                Me.RadioButton3.Checked = True

            Case "T型"
                Me.RadioButton4.Checked = True

            Case "ト型"
                Me.RadioButton5.Checked = True
            Case Else
                MsgBox(MyArray(0) & "がありません")
        End Select
        Me.TextBox1.Text = Trim(MyArray(1))
        Me.TextBox2.Text = Trim(MyArray(2))
    End Sub
    ''' <summary>
    ''' Selecting the whole text on focus lets a new size be typed over the old one. TextBox1 does
    ''' the same on click and on focus.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        Me.TextBox2.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter in a size box runs the full arrangement with the value just typed.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call inOrder()
        End If
    End Sub
    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        Me.TextBox1.SelectAll()
    End Sub


    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        Me.TextBox1.SelectAll()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call inOrder()
        End If
    End Sub

    Private Sub 整列ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 整列ToolStripMenuItem.Click
        Call inOrder()
    End Sub

    Private Sub ContextMenuStrip1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ContextMenuStrip1.MouseDoubleClick
        Call ViewForm()
    End Sub

    Private Sub 表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示ToolStripMenuItem.Click
        Call ViewForm()
    End Sub
    ''' <summary>
    ''' Brings the form back from hidden or minimized and puts it in front. The tray icon and its
    ''' menus use it.
    ''' </summary>
    Private Sub ViewForm()
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub
    ''' <summary>
    ''' Child-window enumeration callback. For a visible child with a title, it sets ChildChk on the
    ''' Form1 default instance. Returning -1, which is nonzero, keeps the enumeration going over
    ''' every child.
    ''' </summary>
    Public Shared Function EnumerateChildWindows(ByVal hWnd As IntPtr, ByVal lParam As Int32) As Int32

        'タイトルを取得するためのバッファを確保する
        Dim title As New StringBuilder(4096)
        If IsWindowVisible(hWnd) Then
            'ウィンドウのタイトルを取得する
            If GetWindowText(hWnd, title, 4096) Then
                Debug.WriteLine("Child:" & title.ToString)
                Form1.ChildChk = True
            End If
        End If
        '止めなければ最後までやる
        Return -1
    End Function
    ''' <summary>
    ''' Adds one explorer window under its title, using the same exclusion check, "* " minimized
    ''' prefix and " *" duplicate suffix as ActiveWinList, so keys in col_ViewWindows stay unique.
    ''' Here the exclusion check stops at its first hit.
    ''' </summary>
    Private Sub SUB_EnumerateWindows(ByVal hWnd As IntPtr, ByVal pTitle As String)
        Dim removeflg As Boolean
        Dim removeItem As Object

        For Each removeItem In Col_RemoveList
            If Trim(pTitle) = removeItem.ToString Then
                removeflg = True
                Exit For
            End If
        Next
        If Not removeflg = True Then '削除フラグなし
            If Win32.IsIconic(hWnd) Then
                pTitle = "* " & pTitle
            End If
            Dim WinItem As Object
            For Each WinItem In Me.ListBox1.Items
                If WinItem.ToString = pTitle Then
                    pTitle = pTitle & " *"
                End If
            Next

            Me.col_ViewWindows.Add(hWnd, pTitle) 'コレクションに加える
            Me.ListBox1.Items.Add(pTitle)
        End If
    End Sub
    ''' <summary>
    ''' EnumWindows callback. It passes each visible, titled top-level window that belongs to
    ''' explorer on to SUB_EnumerateWindows. Being Shared, it reaches the form through the Form1
    ''' default instance, so the window lands in that instance's list.
    ''' </summary>
    Public Shared Function EnumerateWindows(ByVal hWnd As IntPtr, ByVal lParam As Integer) As Integer
        'タイトルを取得するためのバッファを確保する
        Dim title As New StringBuilder(4096)

        Dim pid As Integer
        Dim p As Process
        If IsWindowVisible(hWnd) Then
            'ウィンドウのタイトルを取得する
            If GetWindowText(hWnd, title, 4096) Then
                GetWindowThreadProcessId(hWnd, pid)
                p = Process.GetProcessById(pid)
                If p.ProcessName = "explorer" Then
                    Form1.SUB_EnumerateWindows(hWnd, title.ToString) 'ウィンドウのハンドルをコレクションに加える
                End If
            End If
        End If
        '止めなければ最後までやる
        Return -1
    End Function
    Private Sub FolderList()
        ' Enumerates every top-level window before returning. EnumerateWindows does the filtering.
        EnumWindows(AddressOf Form1.EnumerateWindows, 0)
    End Sub
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Call SetPos()
    End Sub


    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Call SetPos()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Call SetPos()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Call SetPos()
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        Call SetPos()
    End Sub

    ''' <summary>
    ''' A right-click opens the per-window slot menu, but only when an item is already selected. The
    ''' menu appears offset from the press point by its own width and one and a half times its
    ''' height.
    ''' </summary>
    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        If Me.ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        'メニュー表示
        Dim menuPos As Point = e.Location
        menuPos.X += ContextMenuStrip2.Width '押下した位置からメニュー表示
        menuPos.Y += ContextMenuStrip2.Height * 1.5 '押下した位置からメニュー表示
        '右クリック以外は表示しない
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip2.Show(Me, menuPos)
        End If

    End Sub
    ''' <summary>
    ''' Moves the window listed as TGTWinName to slot TGTId, and ids past the layout's count are
    ''' ignored. The name must be a current key in col_ViewWindows, which means the exact list box
    ''' text.
    ''' </summary>
    Private Sub OneWinSet(ByVal TGTId As Integer, ByVal TGTWinName As String)
        Dim PosData As String
        If TGTId > Col_PosList.Count Then
            Exit Sub
        End If
        Dim curWnd As IntPtr
        curWnd = Me.col_ViewWindows(TGTWinName)

        PosData = Col_PosList(TGTId)
        Debug.WriteLine(PosData)

        ReposWindow(curWnd, PosData)
    End Sub
    ''' <summary>
    ''' Sends the selected entry to slot 2. ToolStripMenuItem2, 4 and 5 do the same for slots 1, 3
    ''' and 4.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call OneWinSet(2, Me.ListBox1.SelectedItem.ToString)
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Call OneWinSet(1, Me.ListBox1.SelectedItem.ToString)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Call OneWinSet(3, Me.ListBox1.SelectedItem.ToString)
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Call OneWinSet(4, Me.ListBox1.SelectedItem.ToString)
    End Sub
    ''' <summary>
    ''' Double-clicking the tray icon brings the form back.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Call ViewForm()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        'ListBox内容を反映
        Form2.ListBox1.Items.Clear()
        Dim viewitem As Object

        For Each viewitem In Me.ListBox1.Items
            Form2.ListBox1.Items.Add(viewitem.ToString)
        Next
        'フォームの表示(モーダル画面)
        Form2.ShowDialog()

    End Sub

    ''' <summary>
    ''' Strips one leading and one trailing "*" together with the spaces next to them, so "* Report
    ''' *" is stored as "Report", the bare title ActiveWinList compares. Duplicates are not checked.
    ''' The exclusion takes effect at the next rebuild and is saved on close.
    ''' </summary>
    Private Sub 除外リストへ追加ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 除外リストへ追加ToolStripMenuItem.Click
        If Me.ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim RemoveList As String
        Dim BufPos As Integer
        '最小化と重複の「*」をとる
        RemoveList = Me.ListBox1.SelectedItem.ToString
        BufPos = InStr(RemoveList, "*")
        If BufPos > 0 Then
            If Strings.Left(RemoveList, 1) = "*" Then
                RemoveList = Trim(Strings.Right(RemoveList, Len(RemoveList) - 1))
            End If
            If Strings.Right(RemoveList, 1) = "*" Then
                RemoveList = Trim(Strings.Left(RemoveList, Len(RemoveList) - 1))
            End If
        End If
        Col_RemoveList.Add(RemoveList)
    End Sub
    ''' <summary>
    ''' Every edit of a size box recomputes the slots, so the hotkeys and the per-window menu use
    ''' the value as typed. Clearing a box makes SetPos fill it with the full desktop size.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Call SetPos()
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Call SetPos()
    End Sub

    ''' <summary>
    ''' user32 declarations. The ShowWindow styles used in this form are 1 (normal), 2 (minimized)
    ''' and 3 (maximized).
    ''' </summary>
    Public Class Win32
        Public Declare Auto Function SetForegroundWindow Lib "user32" (ByVal hwnd As Long) As Long
        Public Declare Auto Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal style As Integer) As Integer
        Public Declare Auto Function MoveWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Long
        Public Declare Auto Function IsIconic Lib "user32" (ByVal hWnd As IntPtr) As Boolean
        Public Declare Auto Function IsWindowVisible Lib "USER32" (ByVal hWnd As IntPtr) As Long
        Public Declare Auto Function IsZoomed Lib "USER32" (ByVal hWnd As IntPtr) As Long
        Public Declare Auto Function GetActiveWindow Lib "USER32" () As IntPtr
        Public Declare Auto Function GetForegroundWindow Lib "USER32" () As IntPtr
        Public Declare Auto Function RegisterHotKey Lib "User32" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifier As Integer, ByVal vk As Integer) As Integer
        Public Declare Auto Function UnregisterHotKey Lib "User32" (ByVal hWnd As IntPtr, ByVal id As Integer) As Integer
    End Class

    Private Delegate Function EnumerateChildWindowsCallback(ByVal hWnd As IntPtr, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Signature shared by both enumeration imports: a window handle plus the lParam given to the
    ''' enumeration call, returning nonzero to keep enumerating.
    ''' </summary>
    Private Delegate Function EnumerateWindowsCallback(ByVal hWnd As IntPtr, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' These are RegisterHotKey's modifier flags, the same bits as the MOD_ constants above. Alt Or
    ''' Control is 3, which also forms the low word of every expected hotkey lParam.
    ''' </summary>
    Private Enum KeyModifiers As Integer
        None = 0
        Alt = 1
        Control = 2
        Shift = 4
    End Enum
End Class
