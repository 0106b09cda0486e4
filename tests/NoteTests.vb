Imports System.IO

''' <summary>The note window (jobs 19-24, 27).</summary>
Public Class NoteTests
    ''' <summary>
    ''' Gives a fresh program with one new note whose title is already committed with Enter.
    ''' </summary>
    Private Shared Function NoteWithTitle(ByVal title As String) As FormTag
        FreshStart()
        Dim note As FormTag = NewNote()
        note.tbItem.Text = title
        Press(note.tbItem, Keys.Enter)
        Return note
    End Function

    ''' <summary>A script that writes the given file when it is opened.</summary>
    Private Shared Function OpenableFile(ByVal marker As String) As String
        Dim script As String = Path.Combine(Path.GetTempPath(), "pdcapost-open.sh")
        ' The script only creates the marker file, so the marker appearing proves that the program
        ' opened the script.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        ' The execute bit lets the script run when it is opened.
        Process.Start("chmod", "+x " & script).WaitForExit()
        ' Any marker left from an earlier run is removed so it cannot pass a later wait.
        File.Delete(marker)
        Return script
    End Function

    <Fact>
    Public Sub EscGivesUpAnEditAndKeepsTheOldText()
        Dim note As FormTag = NoteWithTitle("元の題")
        ' A click on the title label and then on the cover opens the title editor.
        Click(note.lblThema)
        Click(note.lblCover)
        Assert.True(note.IsEditing)
        note.tbItem.Text = "新しい題"
        ' Escape ends the edit, and both the label and the stored title keep the old text.
        Press(note.tbItem, Keys.Escape)
        Assert.False(note.IsEditing)
        Assert.Equal("元の題", note.lblThema.Text)
        Assert.Equal("元の題", note.TagItems.ThemaText)
    End Sub

    <Fact>
    Public Sub GoalDateAndPriorityEditsReachTheNoteFooterAndList()
        Dim note As FormTag = NoteWithTitle("日付")
        note.TagItems.StartDate = Today
        DoubleClick(note.lblGoal)
        ' A date three days back is not kept: the goal lands on today, which here is also the
        ' start date, so the footer and list column 0 both show the goal as today.
        note.dtGoalDate.Value = Today.AddDays(-3)
        Press(note.dtGoalDate, Keys.Enter)
        Assert.Equal(Today, note.TagItems.GoalDate)
        Assert.Equal("本日が目標日です", note.lblFinalDays.Text)
        Assert.Equal(0, Main.dgControl(FormMain.FINAL_COL_NO, 0).Value)

        DoubleClick(note.lblGoal)
        note.dtGoalDate.Value = Today.AddDays(4)
        Press(note.dtGoalDate, Keys.Enter)
        Assert.Equal("目標日まであと4日", note.lblFinalDays.Text)

        DoubleClick(note.lblPriority)
        ' Index 0 of the priority list gives priority 5; the label shows it with five stars, and
        ' the list cell holds it as a Byte, hence CByte.
        note.cbPriority.SelectedIndex = 0
        Press(note.cbPriority, Keys.Enter)
        Assert.Equal(5, note.TagItems.PriorityValue)
        Assert.Equal("5 ☆☆☆☆☆", note.lblPriority.Text)
        Assert.Equal(CByte(5), Main.dgControl(FormMain.PRIORITY_COL_NO, 0).Value)
    End Sub

    <Fact>
    Public Sub OneNoteAndThenAllNotesSwitchBetweenSimpleAndDetail()
        Dim note As FormTag = NoteWithTitle("表示")
        Dim other As FormTag = NewNote()
        ' The detail height is taken before any switch so it can be compared once the note is set
        ' back.
        Dim detailHeight As Integer = note.Height
        Click(note.lblResizeIcon)
        Assert.True(note.TagItems.SimpleSizeFlag)
        Assert.Equal(note.GetSimpleHeight(), note.Height)
        Assert.True(note.Height < detailHeight)
        ' In simple view, the note's menu item offers the detail view instead.
        Assert.Equal("詳細表示(&D)", note.miSimpleShow.Text)

        Main.msmiDetailShow.PerformClick()
        Assert.False(note.TagItems.SimpleSizeFlag)
        Assert.Equal(detailHeight, note.Height)
        ' The main window's command switches every note, including the one that was never switched
        ' on its own.
        Main.cmmiSimpleShow.PerformClick()
        Assert.True(other.TagItems.SimpleSizeFlag AndAlso note.TagItems.SimpleSizeFlag)
    End Sub

    <Fact>
    Public Sub ALinkedFileOpensFromTheNoteAndTheListAndIsUnlinked()
        Dim note As FormTag = NoteWithTitle("リンク")
        Dim marker As String = Path.Combine(Path.GetTempPath(), "pdcapost-opened")
        Dim script As String = OpenableFile(marker)
        ' The file dialog that the link command opens is answered with the script's path.
        AnswerFileDialog(Main.ofdLink, script)
        note.miFilePathSet.PerformClick()
        Assert.Equal(script, note.TagItems.FilePathText)
        Assert.True(note.pnFilePath.Visible)
        Assert.Equal(script, Main.dgControl(FormMain.FILEPATH_COL_NO, 0).Value)

        ' Opening runs the script in its own process, hence the wait for the marker.
        Click(note.lblFilePath)
        Assert.True(WaitFor(Function() File.Exists(marker)))
        ' The marker is deleted again, so the next wait proves the double-click in the list also
        ' opened the file.
        File.Delete(marker)
        Raise(Main.dgControl, "OnCellDoubleClick", New DataGridViewCellEventArgs(FormMain.FILEPATH_COL_NO, 0))
        Assert.True(WaitFor(Function() File.Exists(marker)))

        note.miFilePathDelete.PerformClick()
        Assert.Equal("", note.TagItems.FilePathText)
        Assert.False(note.pnFilePath.Visible)
    End Sub

    <Fact>
    Public Sub FooterIconsHideTheNoteAndOpenHelpAndTheMenuOpensTheList()
        Dim note As FormTag = NoteWithTitle("アイコン")
        Dim marker As String = Path.Combine(Path.GetTempPath(), "pdcapost-help")
        ' The help address is pointed at the script, so opening help leaves the marker behind.
        Main.HelpUrl = OpenableFile(marker)
        Click(note.lblHelpIcon)
        Assert.True(WaitFor(Function() File.Exists(marker)))

        Main.Visible = False
        note.miControl.PerformClick()
        Assert.True(Main.Visible)
        Main.Visible = False

        ' The remove icon should hide the note, set its flag, update the count and tick the list's
        ' remove cell.
        Click(note.lblRemoveIcon)
        Assert.False(note.Visible)
        Assert.True(note.TagItems.RemoveFlag)
        Assert.Equal(1, Main.HideTagCount)
        Assert.Equal(True, Main.dgControl(FormMain.REMOVE_COL_NO, 0).Value)
    End Sub
End Class
