''' <summary>
''' The rules that the program's work rests on: position fixes, hot key targets, settings and
''' exclusions.
''' </summary>
Public Class RuleTests
    Inherits DesktopTest

    ''' <summary>
    ''' Alpha, Beta and Gamma arranged with the given rows; "|" separates config lines and bounds.
    ''' </summary>
    <Theory>
    <InlineData("PosFix#True|PosSet#22$+$explorer", 3, "800,0,1120,600|800,0,1120,600|800,0,1120,600")>
    <InlineData("PosFix#True|PosSet#14$+$Beta", 1, "0,0,800,1080|800,0,1120,1080|0,0,800,1080")>
    <InlineData("PosFix#True|PosSet#21$+$Beta|PosSet#12$+$Beta", 3, "0,0,800,600|800,0,1120,600|0,600,800,480")>
    <InlineData("PosFix#False|PosSet#13$+$Beta", 3, "0,0,800,600|800,0,1120,600|0,600,800,480")>
    Public Sub PositionFixRows(ByVal config As String, ByVal layout As Integer, ByVal expected As String)
        ' Each "|" becomes a line break, so one string holds a whole config file.
        File.WriteAllText(ConfigPath, config.Replace("|", vbCrLf))
        Start(Folders)
        SetLayout(layout, "800", "600")
        ' The second digit of a row picks the slot: 22 sends every explorer window to slot 2.
        ' Under layout 1, row 14 names a slot that layout lacks and changes nothing. The rows 21
        ' and 12 for Beta give the same bounds as PosFix#False.
        Form.Button4.PerformClick()
        Assert.Equal(expected, Bounds(1, 2, 3))
    End Sub

    <Fact>
    Public Sub HotKeyLeavesTheToolAndAMissingSlotAlone()
        Start(Folders)
        SetLayout(1, "800", "600")
        ' 左右 has no slot 3, so this hot key leaves Alpha unmoved.
        HotKey((&H63 << 16) Or 3)
        Assert.Equal("10,10,300,200 normal", Window(1))

        ' The foreground window is now the form itself, which the hot key leaves alone.
        SetDesktop(Form.Handle.ToInt64 & " notepad 5 5 9 9 normal 1 1 Tool")
        HotKey((&H61 << 16) Or 3)
        Assert.Equal("5,5,9,9 normal", Window(Form.Handle.ToInt64))
    End Sub

    <Fact>
    Public Sub ConfigKeysIgnoreCaseAndSpacesFlagsNeedTrueAndTheLastLastuseWins()
        ' Keys ignore case and spaces, and values are trimmed. Still, only an exact True sets a
        ' flag, so Hidden#true and PosFix#Yes stay off.
        File.WriteAllText(ConfigPath, String.Join(vbCrLf, " minchk #True", "FOLDER# True ", "Hidden#true", "PosFix#Yes",
                                                  "lastuse#左右 , 100 , 100", "LastUse#ト型 , 800 , 600#note", "no separator"))
        Start(Folders)
        Assert.Equal({True, True, False, False}, Checks())
        ' The later LastUse line wins. The #note after it and the line without a # are ignored.
        Assert.True(Form.RadioButton5.Checked)
        Assert.Equal("800 600", Splits())
    End Sub

    <Fact>
    Public Sub StartWithoutConfigKeepsTheDefaults()
        Start(Folders)
        ' Without a config, the splits default to the screen size.
        Assert.Equal("1920 1080", Splits())
        Assert.Equal({False, False, False, False}, Checks())
        Assert.Empty(Form.ComboBox1.Items)
    End Sub

    <Fact>
    Public Sub ExclusionStripsTheMarkersOfARepeatedTitle()
        Start("1 explorer 0 0 9 9 normal 1 0 Report", "2 explorer 0 0 9 9 normal 1 0 Report", "3 explorer 0 0 9 9 normal 1 0 Other")
        ' Excluding "Report *" strips its marker, so the title Report is excluded and both Report
        ' windows leave the list.
        SelectEntry("Report *")
        Form.除外リストへ追加ToolStripMenuItem.PerformClick()
        Raise(Form, "OnActivated", EventArgs.Empty)
        Assert.Equal("Other", List())
    End Sub
End Class
