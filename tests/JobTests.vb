''' <summary>
''' One test for each thing the program does, done as a user does it.
''' </summary>
Public Class JobTests
    Inherits DesktopTest

    <Fact>
    Public Sub StartShowsScreenSizeWindowsAndLastLayout()
        ' A lastuse entry names the layout by its radio text and then the two splits, with " , "
        ' between parts, and the start should restore all three.
        File.WriteAllText(ConfigPath, "lastuse#上下 , 800 , 600" & vbCrLf)
        Start(Folders)
        ' The status label shows the screen size, 1920x1080 on this desktop, after an @.
        Assert.Equal("@1920x1080", Form.ToolStripStatusLabel1.Text)
        ' Memo, the only window not owned by explorer, is not listed, and minimized Beta carries a
        ' leading "* ".
        Assert.Equal("Alpha|* Beta|Gamma", List())
        Assert.True(Form.RadioButton2.Checked)
        Assert.Equal("800 600", Splits())
        ' 上下 has two slots, so only the first two slot entries of the list menu are enabled.
        Assert.Equal("True True False False", MenuState())
    End Sub

    <Fact>
    Public Sub WindowListMarksRepeatsAndLeavesWindowsOut()
        ' Titles on Remove lines are excluded, so Skip never reaches the list.
        File.WriteAllText(ConfigPath, "Remove#Skip" & vbCrLf)
        Start("1 explorer 0 0 9 9 normal 1 0 Report",
              "2 explorer 0 0 9 9 minimized 1 0 Report",
              "3 explorer 0 0 9 9 normal 1 0 Report",
              "4 explorer 0 0 9 9 maximized 1 0 Report",
              "5 explorer 0 0 9 9 normal 0 0 Hidden",
              "6 explorer 0 0 9 9 normal 1 0 Skip",
              "7 notepad 0 0 9 9 normal 1 0 Memo")
        ' Hidden window 5, excluded Skip and notepad Memo are missing. Minimized window 2 gets the
        ' leading "* ", and windows 3 and 4 get one and two trailing " *" markers, while maximized
        ' window 4 gets no mark of its own.
        Assert.Equal("Report|* Report|Report *|Report * *", List())

        Form.CheckBox2.Checked = True
        ' The list is rebuilt only on activation, so Activated is raised by hand after CheckBox2
        ' changes. With it checked, none of these windows is listed.
        Raise(Form, "OnActivated", EventArgs.Empty)
        Assert.Equal("", List())
    End Sub

    ''' <summary>
    ''' Four windows arranged in turn on 1920x1080 with the splits at 800 and 600; layout 0 is
    ''' none chosen.
    ''' </summary>
    <Theory>
    <InlineData(1, "0,0,800,1080|800,0,1120,1080|0,0,800,1080|800,0,1120,1080", "True True False False")>
    <InlineData(2, "0,0,1920,600|0,600,1920,480|0,0,1920,600|0,600,1920,480", "True True False False")>
    <InlineData(3, "0,0,800,600|800,0,1120,600|0,600,800,480|800,600,1120,480", "True True True True")>
    <InlineData(4, "0,0,1920,600|0,600,800,480|800,600,1120,480|0,0,1920,600", "True True True False")>
    <InlineData(5, "0,0,800,1080|800,0,1120,600|800,600,1120,480|0,0,800,1080", "True True True False")>
    <InlineData(0, "0,0,800,600|800,0,1120,600|0,600,800,480|800,600,1120,480", "True True True False")>
    Public Sub LayoutGivesItsSlotsAndMenu(ByVal layout As Integer, ByVal slots As String, ByVal menu As String)
        ' Four windows are more than layouts 4 and 5 have slots, so the fourth wraps round to slot
        ' 1 there, as the third and fourth wrap to slots 1 and 2 under layouts 1 and 2.
        Start("1 explorer 0 0 9 9 normal 1 0 W1", "2 explorer 0 0 9 9 normal 1 0 W2",
              "3 explorer 0 0 9 9 normal 1 0 W3", "4 explorer 0 0 9 9 normal 1 0 W4")
        For i = 1 To 5
            ' Every radio is set on each pass, so layout 0 leaves all five unchecked.
            Radio(i).Checked = (i = layout)
        Next
        Form.TextBox1.Text = "800"
        Form.TextBox2.Text = "600"
        ' With splits at 800 and 600 on 1920x1080, the right-hand width is 1920 - 800 = 1120 and
        ' the lower height is 1080 - 600 = 480, which are the figures in every row.
        Form.Button4.PerformClick()
        Assert.Equal(slots, Bounds(1, 2, 3, 4))
        ' With no layout chosen, the windows still go to the four-way slots, yet only three menu
        ' entries are enabled.
        Assert.Equal(menu, MenuState())
    End Sub

    <Fact>
    Public Sub ArrangeSkipsMinimizedAndRestoresTheRest()
        Start(Folders)
        SetLayout(1, "800", "600")
        ' CheckBox1 is the MinChk setting. With it on, minimized Beta keeps its place and state
        ' and takes no slot, so maximized Gamma is restored into slot 2.
        Form.CheckBox1.Checked = True
        Form.Button4.PerformClick()
        Assert.Equal("0,0,800,1080 normal", Window(1))
        Assert.Equal("20,20,300,200 minimized", Window(2))
        Assert.Equal("800,0,1120,1080 normal", Window(3))
        ' Memo belongs to notepad and is left where it was.
        Assert.Equal("40,40,300,200 normal", Window(4))
    End Sub

    <Fact>
    Public Sub EnterInEitherBoxAndTrayMenuArrange()
        Start(Folders)
        SetLayout(1, "800", "600")
        Dim triggers As Action() = {
            Sub() Raise(Form.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter)),
            Sub() Raise(Form.TextBox2, "OnKeyDown", New KeyEventArgs(Keys.Enter)),
            Sub() Form.整列ToolStripMenuItem.PerformClick()}
        For Each trigger In triggers
            ' The desktop is reset before each trigger, so each assertion sees a move made by that
            ' trigger and not one left by the trigger before.
            SetDesktop(Folders)
            trigger()
            Assert.Equal("0,0,800,1080 normal", Window(1))
        Next
    End Sub

    <Fact>
    Public Sub PositionFixSendsATitleToItsSlotWithoutUsingATurn()
        ' PosFix#True turns the position rows on. Row 13 names Beta, which goes to slot 3 of ４分割
        ' and stays minimized.
        File.WriteAllText(ConfigPath, "PosFix#True" & vbCrLf & "PosSet#13$+$Beta" & vbCrLf)
        Start(Folders)
        SetLayout(3, "800", "600")
        Form.Button4.PerformClick()
        Assert.Equal("0,0,800,600 normal", Window(1))
        Assert.Equal("0,600,800,480 minimized", Window(2))
        ' Gamma takes slot 2 because Beta's fixed move does not use a turn.
        Assert.Equal("800,0,1120,600 normal", Window(3))
    End Sub

    <Fact>
    Public Sub ListMenuSendsOneWindowToASlot()
        Start(Folders)
        SetLayout(1, "800", "600")
        SelectEntry("Gamma")
        ' Sending a window from the list menu restores it into the slot's bounds.
        Form.ToolStripMenuItem3.PerformClick()
        Assert.Equal("800,0,1120,1080 normal", Window(3))

        SelectEntry("Alpha")
        ' Under layout 1 this entry moves nothing, so Alpha keeps its bounds.
        Form.ToolStripMenuItem4.PerformClick()
        Assert.Equal("10,10,300,200 normal", Window(1))
    End Sub

    <Fact>
    Public Sub HotKeysMoveTheForegroundWindowToSlotsOneToFourAndArrange()
        Start(Folders)
        SetLayout(3, "800", "600")
        Dim slots = {"0,0,800,600", "800,0,1120,600", "0,600,800,480", "800,600,1120,480"}
        For n = 1 To 4
            ' WM_HOTKEY's lParam holds the modifier flags in its low word and the key code in its
            ' high word. For n = 1 the value is &H61 << 16 Or 3 = &H610003, and Alpha, the
            ' foreground window, lands in slot 1.
            HotKey(((&H60 + n) << 16) Or 3)
            Assert.Equal(slots(n - 1) & " normal", Window(1))
        Next

        ' Key code &H20 with the same modifiers arranges everything. Beta is placed in slot 2 but
        ' stays minimized.
        HotKey((&H20 << 16) Or 3)
        Assert.Equal("0,0,800,600 normal", Window(1))
        Assert.Equal("800,0,1120,600 minimized", Window(2))
        Assert.Equal("0,600,800,480 normal", Window(3))
    End Sub

    <Fact>
    Public Sub DoubleClickRestoresAMinimizedWindowAndMinimizesAnother()
        Start(Folders)
        ' The left button with two clicks at 5,5 makes the double-click that the list reacts to.
        Dim doubleClick As New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)
        SelectEntry("* Beta")
        Raise(Form.ListBox1, "OnMouseDoubleClick", doubleClick)
        Assert.Equal("20,20,300,200 normal", Window(2))

        SelectEntry("Alpha")
        ' Double-clicking a normal window minimizes it, and the list is redrawn at once with Alpha
        ' marked.
        Raise(Form.ListBox1, "OnMouseDoubleClick", doubleClick)
        Assert.Equal("10,10,300,200 minimized", Window(1))
        Assert.Equal("* Alpha|Beta|Gamma", List())
    End Sub

    <Fact>
    Public Sub MaximizeAllAndMinimizeAll()
        Start(Folders)
        Form.CheckBox1.Checked = True
        ' Button3 maximizes, and with MinChk on it skips minimized Beta.
        Form.Button3.PerformClick()
        Assert.Equal({"maximized", "minimized", "maximized"}, States(1, 2, 3))

        ' Button1 minimizes all three folder windows.
        Form.Button1.PerformClick()
        Assert.Equal({"minimized", "minimized", "minimized"}, States(1, 2, 3))

        Form.CheckBox1.Checked = False
        ' With MinChk off, Beta is maximized too.
        Form.Button3.PerformClick()
        Assert.Equal({"maximized", "maximized", "maximized"}, States(1, 2, 3))
    End Sub

    <Fact>
    Public Sub PresetIsSavedAndApplied()
        Start(Folders)
        SetLayout(3, "800", "600")
        ' Button2 stores the current layout and splits as a preset, written the same way lastuse
        ' is.
        Form.Button2.PerformClick()
        Assert.Equal("４分割 , 800 , 600", Form.ComboBox1.Items(0))

        SetLayout(1, "1000", "500")
        ' Choosing the preset puts back ４分割 and its splits over the 1000 and 500 just typed.
        Form.ComboBox1.SelectedIndex = 0
        Assert.True(Form.RadioButton3.Checked)
        Assert.Equal("800 600", Splits())
    End Sub

    <Fact>
    Public Sub UnknownPresetTypeIsShownAndItsSizesStillApply()
        Start(Folders)
        Form.ComboBox1.Items.Add("X型 , 700 , 500")
        Dim message As String = Nothing
        ' The message box waits for a reply, so the SelectedIndex line below would not return on
        ' its own. The timer ticks while the box is open, reads the box's text and closes it.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f IsNot Form).ToList()
                                           message = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            Form.ComboBox1.SelectedIndex = 0
        End Using
        Assert.Equal("X型 がありません", message)
        ' The type is unknown, yet its sizes still fill the boxes.
        Assert.Equal("700 500", Splits())
    End Sub

    <Fact>
    Public Sub ExcludedWindowLeavesTheListAndIsSaved()
        Start(Folders)
        SelectEntry("* Beta")
        ' The leading "* " is stripped, so the title Beta is excluded, and the list drops it on
        ' the next activation.
        Form.除外リストへ追加ToolStripMenuItem.PerformClick()
        Raise(Form, "OnActivated", EventArgs.Empty)
        Assert.Equal("Alpha|Gamma", List())

        ' Closing saves the settings, with the new exclusion written as a Remove line.
        Form.Close()
        Assert.Contains("Remove#Beta", File.ReadAllLines(ConfigPath))
    End Sub

    <Fact>
    Public Sub SettingsAreReadAtStartAndWrittenOnClose()
        ' There is one line per key, in the order the program writes them, so the saved file can
        ' be compared whole.
        Dim settings = String.Join(vbCrLf, "lastuse#上下 , 700 , 500", "MinChk#True", "Folder#False", "Hidden#True",
                                   "PosFix#True", "Preset#T型 , 900 , 400", "Remove#Gamma", "PosSet#12$+$Alpha") & vbCrLf
        File.WriteAllText(ConfigPath, settings)
        Start(Folders)
        Assert.True(Form.RadioButton2.Checked)
        Assert.Equal("700 500", Splits())
        ' The flags map in order to CheckBox1 to CheckBox4: MinChk, Folder, Hidden and PosFix.
        Assert.Equal({True, False, True, True}, Checks())
        Assert.Equal("T型 , 900 , 400", Form.ComboBox1.Items(0))
        ' Gamma is on a Remove line, so it is not listed.
        Assert.Equal("Alpha|* Beta", List())
        ' The only row read is found at index 1, so Col_PosSet counts from 1.
        Assert.Equal("12$+$Alpha", Form.Col_PosSet(1))

        Form.Close()
        ' Writing back gives the same text that was read.
        Assert.Equal(settings, File.ReadAllText(ConfigPath))
    End Sub

    <Fact>
    Public Sub FormHidesWhenInactiveAndTrayShowsIt()
        Start(Folders)
        ' CheckBox3 is the Hidden setting. With it on, the form hides when it loses activation.
        Form.CheckBox3.Checked = True
        Raise(Form, "OnDeactivate", EventArgs.Empty)
        Assert.False(Form.Visible)
        ' Double-clicking the tray icon shows the form again, and the 表示 tray entry does the same.
        Raise(Form.NotifyIcon1, "OnDoubleClick", EventArgs.Empty)
        Assert.True(Form.Visible)

        Raise(Form, "OnDeactivate", EventArgs.Empty)
        Form.表示ToolStripMenuItem.PerformClick()
        Assert.True(Form.Visible)
    End Sub

    <Fact>
    Public Sub PositionFixEditorAddsDeletesSavesAndResets()
        File.WriteAllText(ConfigPath, "PosSet#14$+$Old" & vbCrLf)
        Start(Folders)
        ' Dispose clears this default instance, so each test gets a fresh editor.
        Dim editor = WindowOrder2.My.MyProject.Forms.Form2
        Dim copy As String = Nothing, saved As String = Nothing, reset As String = Nothing
        ' All editing happens once the editor is shown, and Finally closes it even if a step
        ' throws. The captured strings are then checked after the link click returns.
        AddHandler editor.Shown, Sub()
                                     Try
                                         copy = String.Join("|", editor.ListBox1.Items.Cast(Of Object))
                                         editor.ListBox1.SelectedItem = "* Beta"
                                         editor.Button8.PerformClick()
                                         ' Button8 is clicked twice, yet Beta is saved once and
                                         ' without its "* ".
                                         editor.Button8.PerformClick()
                                         editor.Button12.PerformClick()
                                         ' Beta's program exits and takes its window along: プロセスで追加 4 adds nothing.
                                         SetDesktop(Folders(0), Folders(2), Folders(3))
                                         editor.Button9.PerformClick()
                                         editor.ListBox14.SelectedIndex = 0
                                         ' Delete in ListBox14 removes the Old row read from the
                                         ' config.
                                         Raise(editor.ListBox14, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                                         editor.Button1.PerformClick()
                                         saved = String.Join("|", Form.Col_PosSet.Cast(Of Object))
                                         editor.ListBox11.Items.Add("Unsaved")
                                         ' Button2 throws away the unsaved row and reloads the
                                         ' saved ones.
                                         editor.Button2.PerformClick()
                                         reset = String.Join("|", editor.ListBox11.Items.Cast(Of Object))
                                     Finally
                                         editor.Close()
                                     End Try
                                 End Sub
        Raise(Form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.Equal("Alpha|* Beta|Gamma", copy)
        ' Row 11 holds Beta's title and row 21 holds the process explorer from Button12. Old is
        ' gone, and Button9 added nothing.
        Assert.Equal("11$+$Beta|21$+$explorer", saved)
        Assert.Equal("Beta", reset)
    End Sub
End Class
