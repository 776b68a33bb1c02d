''' <summary>
''' Edits a set of string entries shared with Form1 through eight list boxes keyed "11" to "14" and
''' "21" to "24". On load, and again from Button2, Init fills each box from Form1's entries of the
''' form key$+$value. Button1 empties Form1's collection and writes the boxes back in that same
''' form. Boxes 11 to 14 take the window title selected in ListBox1, with an asterisk at either end
''' stripped. Boxes 21 to 24 take the name of the process that owns the selected window. Neither add
''' path lets a box hold the same text twice, and pressing Delete in a box removes its selected
''' entry.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' Set on load to Form1's own collection object, so both forms share it; the selected title in
    ''' ListBox1 is its key, and the value is passed on as a window handle.
    ''' </summary>
    Dim Col_WindowsList As New Microsoft.VisualBasic.Collection
    Dim Col_PosSet2 As New Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Holds the eight editable boxes under the two-digit key that ends each box's name. Init and
    ''' Button1 rely on that key.
    ''' </summary>
    Dim Col_ListBox As New Microsoft.VisualBasic.Collection

    Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As Integer, ByRef lpdwProcessID As Integer) As Integer

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Col_WindowsList = Form1.col_ViewWindows
        Col_PosSet2 = Form1.Col_PosSet
        Init()
    End Sub

    Private Sub Init()
        ' Adding a key that is already present raises an error, so entries left from an earlier
        ' Init are removed before the keyed adds below.
        For Each X As ListBox In Col_ListBox
            Col_ListBox.Remove(1)
        Next

        Col_ListBox.Add(ListBox11, "11")
        Col_ListBox.Add(ListBox12, "12")
        Col_ListBox.Add(ListBox13, "13")
        Col_ListBox.Add(ListBox14, "14")
        Col_ListBox.Add(ListBox21, "21")
        Col_ListBox.Add(ListBox22, "22")
        Col_ListBox.Add(ListBox23, "23")
        Col_ListBox.Add(ListBox24, "24")

        For Each X As ListBox In Col_ListBox
            X.Items.Clear()
        Next
        For Each X In Form1.Col_PosSet

            Debug.WriteLine(X.ToString)
            ' Entries without the separator are ignored rather than split.
            If InStr(X.ToString, "$+$") = 0 Then
                Continue For
            End If

            ' For example, "13$+$ Notepad " splits into "13" and " Notepad ", and ListBox13
            ' receives "Notepad".
            Dim PosSetArray() As String = Split(X.ToString, "$+$")
            Select Case CInt(PosSetArray(0))
                Case 11, 12, 13, 14, 21, 22, 23, 24
                    ' A string index looks the collection up by key, so "13" returns ListBox13.
                    Dim TempListBox As ListBox = CType(Col_ListBox(PosSetArray(0)), ListBox)
                    TempListBox.Items.Add(Trim(PosSetArray(1)))
                Case Else
            End Select
        Next

    End Sub


    Private Function ChkProcessName(ByVal TGThWnd As System.IntPtr) As String
        Dim TGTPid As Long
        Dim TGTProcess As System.Diagnostics.Process

        ' Fills TGTPid with the id of the process that owns the window. The returned thread id is
        ' not used.
        GetWindowThreadProcessId(TGThWnd, TGTPid)
        ' If the window's process has exited since the list was built, it has no name and "" is
        ' returned.
        Try
            TGTProcess = System.Diagnostics.Process.GetProcessById(TGTPid)
        Catch ex As ArgumentException
            Return ""
        End Try
        Return TGTProcess.ProcessName


    End Function

    Private Sub PNListAdd(ByRef ListBox_TGT As ListBox)
        Dim CheckProcessName As String

        If ListBox1.SelectedIndex < 0 Then Exit Sub

        ' The selected title is the key into the shared window collection, which yields the handle
        ' whose owning process is named.
        CheckProcessName = ChkProcessName(Col_WindowsList(ListBox1.SelectedItem.ToString()))
        ' An empty name means the process could not be found, so nothing is added.
        If CheckProcessName = "" Then Exit Sub

        For Each X In ListBox_TGT.Items
            '重複なし
            If CheckProcessName = X.ToString Then Exit Sub
        Next

        ListBox_TGT.Items.Add(CheckProcessName)

    End Sub

    ''' <summary>
    ''' Buttons 12 down to 9 feed ListBox21 up to ListBox24 respectively.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        PNListAdd(ListBox21)
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        PNListAdd(ListBox22)
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        PNListAdd(ListBox23)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        PNListAdd(ListBox24)
    End Sub

    ''' <summary>
    ''' Does nothing when the box has no selection.
    ''' </summary>
    Private Sub Delete_SelectItem(ByRef Listbox_TGT As ListBox)

        If Listbox_TGT.SelectedIndex < 0 Then Exit Sub
        Listbox_TGT.Items.RemoveAt(Listbox_TGT.SelectedIndex)

    End Sub


    ''' <summary>
    ''' All eight KeyDown handlers pass their own box as sender, so this one routine serves each of
    ''' them.
    ''' </summary>
    Private Sub ListBox14_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox14.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox13_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox13.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox12_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox12.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox11_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox11.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox24_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox24.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If

    End Sub

    Private Sub ListBox23_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox23.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox22_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox22.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    Private Sub ListBox21_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListBox21.KeyDown
        If e.KeyCode = Keys.Delete Then
            Delete_SelectItem(sender)
        End If
    End Sub

    ''' <summary>
    ''' Buttons 8 down to 5 feed ListBox11 up to ListBox14 respectively.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        TitleListAdd(ListBox11)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        TitleListAdd(ListBox12)

    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        TitleListAdd(ListBox13)

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        TitleListAdd(ListBox14)

    End Sub

    Private Sub TitleListAdd(ByRef ListBox_TGT As ListBox)
        Dim TitleString As String
        Dim FindWith As Integer


        If ListBox1.SelectedIndex < 0 Then Exit Sub

        TitleString = ListBox1.SelectedItem.ToString

        'With*処理
        FindWith = InStr(TitleString, "*")
        ' Strips at most one asterisk from each end and trims the rest. "* Untitled" becomes
        ' "Untitled", and "*Doc*" becomes "Doc*" and then "Doc". An asterisk in the middle is left
        ' as it is.
        If FindWith > 0 Then
            If Microsoft.VisualBasic.Left(TitleString, 1) = "*" Then TitleString = Trim(Microsoft.VisualBasic.Right(TitleString, Len(TitleString) - 1))
            If Microsoft.VisualBasic.Right(TitleString, 1) = "*" Then TitleString = Trim(Microsoft.VisualBasic.Left(TitleString, Len(TitleString) - 1))
        End If

        ' Compares the stripped title, so "*Doc" and "Doc" count as the same entry.
        For Each X In ListBox_TGT.Items
            If X.ToString = TitleString Then
                Exit Sub
            End If
        Next

        ListBox_TGT.Items.Add(TitleString)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim COLString As String
        Dim KeyString As String
        Dim TempList As ListBox

        ' Empties the shared collection first, so entries deleted from the boxes do not survive
        ' the rebuild.
        For Each X In Form1.Col_PosSet
            Form1.Col_PosSet.Remove(1)
        Next

        For Each TempList In Col_ListBox
            ' For example, ListBox23 holding "notepad" yields "23$+$notepad", which is the form
            ' Init parses. Entries are written box by box, in the order the boxes were added to
            ' Col_ListBox.
            KeyString = Microsoft.VisualBasic.Right(TempList.Name, 2)
            For Each Y In TempList.Items
                COLString = KeyString & "$+$" & Y.ToString
                Debug.WriteLine(COLString)
                Form1.Col_PosSet.Add(COLString)
            Next
        Next

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Rereads Form1's collection and discards any edits not yet written by Button1.
        Init()
    End Sub


    Private Sub GroupBox2_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
