Imports System.IO

''' <summary>The main window and the tray (jobs 5, 9-11, 13-16).</summary>
Public Class MainWindowTests
    ''' <summary>Three notes, A, B and C, made by the program, each with a title, priority and goal date.</summary>
    Private Shared Function ThreeNotes() As FormTag()
        ' Starts with no data file and the FreshStart password pass1234, so the file saved below
        ' holds just these three notes and ReadBack can find it.
        FreshStart()
        Dim made As New List(Of FormTag)
        ' The priority order (A 5, C 3, B 1) and the goal-day order (B in 1 day, C in 5, A in 10)
        ' put different notes first, which the stacking test relies on: A should win by priority
        ' and B by days.
        For Each n In {New With {.Title = "A", .Priority = 5, .Days = 10},
                       New With {.Title = "B", .Priority = 1, .Days = 1},
                       New With {.Title = "C", .Priority = 3, .Days = 5}}
            Dim note As FormTag = NewNote()
            note.tbItem.Text = n.Title
            ' Enter commits the typed title and ends the title edit, as StartTests checks.
            Press(note.tbItem, Keys.Enter)
            ' Priority and goal date are written straight into TagItems, not through the note's
            ' editors, so Main.UpdateItems is called afterwards, as the path-column test also does
            ' after changing a value.
            note.TagItems.PriorityValue = n.Priority
            note.TagItems.GoalDate = Today.AddDays(n.Days)
            Main.UpdateItems(note)
            made.Add(note)
        Next
        ' The change flag is set before every save in these tests that follows changed notes.
        Main.PwkModifyFlag = True
        Assert.True(Main.SaveXmlFile())
        ' The array is in creation order, so made(0) is A, made(1) is B and made(2) is C; list
        ' rows may be in another order, which is why Row looks notes up by title.
        Return made.ToArray()
    End Function

    Private Shared Function Row(ByVal title As String) As Integer
        ' FindIndex gives the first row whose note has this title, or -1 when there is none.
        Return Notes().FindIndex(Function(n) n.TagItems.ThemaText = title)
    End Function

    Private Shared Sub SelectRow(ByVal title As String)
        ' The current cell is put on the title column, then the selection is narrowed to that one
        ' row, so commands that read the current row and commands that read the selected rows both
        ' act on this note.
        Main.dgControl.CurrentCell = Main.dgControl(FormMain.THEMA_COL_NO, Row(title))
        Main.dgControl.ClearSelection()
        Main.dgControl.Rows(Row(title)).Selected = True
    End Sub

    ''' <summary>The note whose colour shows at the middle of its footer, where the three notes overlap.</summary>
    Private Shared Function TopNote(ByVal notes() As FormTag) As String
        ' Pending paints are flushed first, or the sampled pixel could still show an earlier
        ' stacking.
        Settle()
        ' This is a point centred across notes(0), 6 pixels above the bottom of its client area,
        ' in screen coordinates; the three notes share one location, so it falls on all of them.
        Dim spot As Point = notes(0).PointToScreen(New Point(notes(0).ClientSize.Width \ 2, notes(0).ClientSize.Height - 6))
        Using shot As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(spot, Point.Empty, New Size(1, 1))
            ' Single throws unless exactly one note has the sampled colour, so the notes need
            ' distinct back colours; for example, a red pixel with A coloured red gives "A".
            Return notes.Single(Function(n) n.BackColor.ToArgb() = shot.GetPixel(0, 0).ToArgb()).TagItems.ThemaText
        End Using
    End Function

    <Fact>
    Public Sub ChangingThePasswordSavesTheNotesUnderTheNewOne()
        ThreeNotes()
        ' The notes are saved once under pass1234, which the dialog below must accept as the old
        ' password.
        Main.PasswdModifyFlag = True
        Assert.True(Main.SaveXmlFile())
        ' The action is registered before the menu click because the Ticker only runs it once the
        ' password window is visible.
        WhenShown(Forms.FormPasswd, Sub()
                                        Forms.FormPasswd.tbSetInput.Text = "newpass1"
                                        Forms.FormPasswd.tbRetype.Text = "newpass1"
                                        ' A wrong old password is tried first; it should add the
                                        ' failure message and leave the dialog open for the second
                                        ' try with pass1234.
                                        Forms.FormPasswd.tbConfirmInput.Text = "wrong"
                                        Forms.FormPasswd.btnOK.PerformClick()
                                        Forms.FormPasswd.tbConfirmInput.Text = "pass1234"
                                        Forms.FormPasswd.btnOK.PerformClick()
                                    End Sub)
        Main.msmiChangePasswd.PerformClick()
        Assert.Contains("パスワード(変更前)の認証に失敗しました。もう一度正しいパスワードを入力してください。", Messages)
        Assert.Contains("パスワードが変更されました。", Messages)

        ' ReadBack asserts that the file reads under newpass1, so the notes must have been saved
        ' again under the new password.
        ReadBack("newpass1")
        Assert.Equal(3, Main.TagCount)
    End Sub

    <Fact>
    Public Sub NotesAreHiddenRestoredAndTheHiddenOnesDeleted()
        ThreeNotes()
        ReadBack()
        SelectRow("A")
        ' Three ways to hide a note are tried: Space on A, Delete on B and a click on the column-0
        ' cell of C; none of them should raise a message box.
        Press(Main.dgControl, Keys.Space)
        SelectRow("B")
        Press(Main.dgControl, Keys.Delete)
        SelectRow("C")
        Raise(Main.dgControl, "OnCellContentClick", New DataGridViewCellEventArgs(0, Row("C")))
        Assert.Equal(3, Main.HideTagCount)
        Assert.All(Notes(), Sub(n) Assert.False(n.Visible))
        Assert.Empty(Messages)

        SelectRow("C")
        Main.tsmiRestore.PerformClick()
        SelectRow("A")
        ' Space on A again shows it, so Space toggles; B stays hidden, so the status line counts
        ' three notes with one hidden.
        Press(Main.dgControl, Keys.Space)
        Assert.True(Notes()(Row("A")).Visible)
        Assert.False(Notes()(Row("C")).TagItems.RemoveFlag)
        Assert.Equal("付箋紙総数 3枚 (非表示数 1枚)", Main.tsslTagCount.Text)

        ' Yes answers the confirmation that the delete-all command asks for.
        Answers.Enqueue(DialogResult.Yes)
        Main.msmiAllRemove.PerformClick()
        ' ReadBack reads the data file, so only notes that were still hidden (here just B) may be
        ' gone from what was saved.
        ReadBack()
        Assert.Equal({"A", "C"}, Notes().Select(Function(n) n.TagItems.ThemaText).OrderBy(Function(t) t))
        Assert.All(Notes(), Sub(n) Assert.True(n.Visible))
    End Sub

    <Fact>
    Public Sub TheAttentionMarkTogglesAndIsSaved()
        ThreeNotes()
        ' The starting value of the flag is recorded rather than assumed, so the test holds either
        ' way.
        Dim before As Boolean = Notes()(Row("B")).TagItems.UnreadFlag
        SelectRow("B")
        Raise(Main.dgControl, "OnCellContentClick", New DataGridViewCellEventArgs(1, Row("B")))
        Assert.Equal(Not before, Main.dgControl(1, Row("B")).Value)
        ' There is no explicit save after the click, so the toggled flag must reach the file
        ' through the click itself.
        ReadBack()
        Assert.Equal(Not before, Notes()(Row("B")).TagItems.UnreadFlag)
        Assert.Equal(before, Notes()(Row("A")).TagItems.UnreadFlag)
    End Sub

    <Fact>
    Public Sub NotesAreRaisedOneOrAllAndPulledBackOnScreen()
        Dim made() As FormTag = ThreeNotes()
        ' All notes are hidden first, so only the double-click on A and Enter on B make notes
        ' visible.
        Main.HideTags()
        SelectRow("A")
        DoubleClick(Main.dgControl)
        SelectRow("B")
        Press(Main.dgControl, Keys.Enter)
        Assert.Equal({True, True, False}, made.Select(Function(n) n.Visible))

        SelectRow("C")
        ' C is marked removed; after that, neither Enter on its row nor showing all notes in front
        ' may bring it back.
        Main.tsmiRemove.PerformClick()
        Main.HideTags()
        Press(Main.dgControl, Keys.Enter)
        Main.msmiFrontShow.PerformClick()
        Assert.Equal({True, True, False}, made.Select(Function(n) n.Visible))

        ' A is moved far off every screen, while B stays on screen; pulling back should move only
        ' A, so its centre is on the primary screen and B's location is unchanged.
        made(0).Location = New Point(-5000, -5000)
        made(1).Location = New Point(10, 10)
        Main.msmiPullback.PerformClick()
        Assert.True(Screen.PrimaryScreen.Bounds.Contains(Main.GetCenterPoint(made(0))))
        Assert.Equal(New Point(10, 10), made(1).Location)
    End Sub

    <Fact>
    Public Sub TheListMenuFrontAndBackDoNothingOnAnEmptyList()
        FreshStart()
        ' The menu's Opening handler runs with no rows; the front and back commands that follow
        ' must then neither throw nor add rows.
        Raise(Main.cmControl, "OnOpening", New ComponentModel.CancelEventArgs())
        Main.tsmiFrontMove.PerformClick()
        Main.tsmiBackMove.PerformClick()
        Assert.Equal(0, Main.dgControl.RowCount)
    End Sub

    <Fact>
    Public Sub NotesAreStackedByPriorityOrDaysAndOneIsMovedToTheFront()
        Dim made() As FormTag = ThreeNotes()
        For i As Integer = 0 To 2
            ' Distinct colours let TopNote tell the notes apart, and the shared location makes
            ' them overlap completely.
            made(i).BackColor = {Color.Red, Color.Lime, Color.Blue}(i)
            made(i).Location = New Point(600, 200)
        Next
        Main.msmiPrioritySort.PerformClick()
        Assert.Equal("A", TopNote(made))
        Main.msmiFinalDaysSort.PerformClick()
        Assert.Equal("B", TopNote(made))
        SelectRow("C")
        Main.tsmiFrontMove.PerformClick()
        Assert.Equal("C", TopNote(made))
    End Sub

    <Fact>
    Public Sub ThePathColumnShortensAWindowsPathToItsWidth()
        Dim made() As FormTag = ThreeNotes()
        Dim longPath As String = "C:\Documents and Settings\user\My Documents\projects\2026\plan.txt"
        made(0).TagItems.FilePathText = longPath
        Main.UpdateItems(made(0))
        ' The width is changed after the row is filled, so the cell read next should already be
        ' shortened to fit 120 pixels while keeping the file name.
        Main.dgControl.Columns(FormMain.FILEPATH_COL_NO).Width = 120
        Dim shown As String = Main.dgControl(FormMain.FILEPATH_COL_NO, Row("A")).Value
        Assert.EndsWith("plan.txt", shown)
        Assert.True(shown.Length < longPath.Length)
    End Sub

    <Fact>
    Public Sub TheListIsExportedAsCsvAndCopiedWithCtrlC()
        ThreeNotes()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "pdcapost-export.csv")
        ' The old export is deleted so a leftover file cannot satisfy the checks.
        File.Delete(csv)
        AnswerFileDialog(Main.sfdExportData, csv)
        Main.msmiExport.PerformClick()
        Assert.Contains("ＣＳＶ形式での保存が完了しました。", Messages)
        Dim lines() As String = File.ReadAllLines(csv, Text.Encoding.Default)
        Assert.Equal(4, lines.Length)
        Assert.StartsWith("""非表示"",""注目"",""タイトル""", lines(0))
        ' The third field of each data row is the title, with its quotes trimmed; titles are
        ' sorted because the row order is not fixed.
        Assert.Equal({"A", "B", "C"}, lines.Skip(1).Select(Function(l) l.Split(","c)(2).Trim(""""c)).OrderBy(Function(t) t))

        Main.dgControl.SelectAll()
        ' Ctrl+C is sent as a key-up on the grid with every row selected; the clipboard should
        ' then hold the header and three rows, tab-separated and quoted.
        Raise(Main.dgControl, "OnKeyUp", New KeyEventArgs(Keys.C Or Keys.Control))
        Dim copied() As String = Clipboard.GetText().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(4, copied.Length)
        Assert.StartsWith("""非表示""" & vbTab & """注目""", copied(0))
    End Sub

    <Fact>
    Public Sub TheWindowHidesOnCloseTheTrayShowsItAndItsLayoutIsKept()
        Dim made() As FormTag = ThreeNotes()
        Main.ShowControlScreen()
        ' Closing only hides the main window.
        Main.Close()
        Assert.False(Main.Visible)

        Dim tray As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        ' With all notes hidden, a single tray click shows them and a double-click hides them
        ' again.
        Main.HideTags()
        Raise(Main.niTask, "OnMouseClick", tray)
        Assert.All(made, Sub(n) Assert.True(n.Visible))
        Raise(Main.niTask, "OnMouseDoubleClick", tray)
        Assert.All(made, Sub(n) Assert.False(n.Visible))
        ' The stored layout values are set while the window is hidden; the next tray click should
        ' show it with exactly these bounds.
        Main.MainLeft = 150
        Main.MainTop = 120
        Main.MainWidth = 640
        Main.MainHeight = 420
        Raise(Main.niTask, "OnMouseClick", tray)
        Assert.True(Main.Visible)
        Assert.Equal(New Rectangle(150, 120, 640, 420), Main.Bounds)

        Main.dgControl.Columns(FormMain.THEMA_COL_NO).Width = 222
        Settle()
        Assert.True(Main.SaveXmlFile())
        ' The program restarts through its normal load, and the window bounds, stored layout
        ' values and title column width must all come back from the file saved just before.
        StartSettingPassword("pass1234")
        Settle()
        Assert.Equal(New Rectangle(150, 120, 640, 420), Main.Bounds)
        Assert.Equal({150, 120, 640, 420}, {Main.MainLeft, Main.MainTop, Main.MainWidth, Main.MainHeight})
        Assert.Equal(222, Main.dgControl.Columns(FormMain.THEMA_COL_NO).Width)
    End Sub
End Class
