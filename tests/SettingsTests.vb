Imports timer_act

Public Class SettingsTests
    <Fact>
    Sub AlwaysOnTopFollowsCheckBox1()
        ' Each test starts with every setting False, and an Answers that clicks OK on each message
        ' box and records its text.
        Using form As Form1 = StartForm(), boxes As New Answers()
            form.CheckBox1.Checked = True
            Assert.True(form.TopMost)
            Assert.True(timer_act.My.Settings.最前面表示)
            form.CheckBox1.Checked = False
            Assert.False(form.TopMost)
            Assert.False(timer_act.My.Settings.最前面表示)
            ' Each change of CheckBox1 shows exactly one message box, so two changes give two
            ' texts in order.
            Assert.Equal({"最前面表示を有効にしました", "最前面表示を無効にしました"}, boxes.Said)
        End Using
    End Sub

    <Fact>
    Sub TranslucentFollowsCheckBox2AndTheMouse()
        Using form As Form1 = StartForm(), boxes As New Answers()
            form.CheckBox2.Checked = True
            ' The third argument compares to two decimal places, because Opacity may not return
            ' exactly the value that was set.
            Assert.Equal(0.5, form.Opacity, 2)
            Assert.True(timer_act.My.Settings.半透明表示)
            ' While translucency is on, a mouse move over TabPage1 makes the window opaque, and
            ' leaving the form makes it half transparent again.
            Raise(form.TabPage1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
            Assert.Equal(1, form.Opacity, 2)
            Raise(form, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(0.5, form.Opacity, 2)
            form.CheckBox2.Checked = False
            Assert.Equal(1, form.Opacity, 2)
            Assert.False(timer_act.My.Settings.半透明表示)
            ' With the option off, leaving the form keeps it opaque.
            Raise(form, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(1, form.Opacity, 2)
            Assert.Equal({"半透明表示を有効にしました", "半透明表示を無効にしました"}, boxes.Said)
        End Using
    End Sub

    <Fact>
    Sub TrayKeepsTheProgramUntilItsMenuEndsIt()
        ' Replies are taken in order: OK for the tray-enabled notice, No for the first exit
        ' question and Yes for the second.
        Using form As Form1 = StartForm(), boxes As New Answers(DialogResult.OK, DialogResult.No, DialogResult.Yes)
            Dim exiting As Boolean = False, iconGone As Boolean = False
            ' exiting becomes True only for a close caused by Application.Exit, which tells an
            ' exit from the menu apart from hiding the window.
            AddHandler form.FormClosing, Sub(sender, e) exiting = e.CloseReason = CloseReason.ApplicationExitCall
            AddHandler form.NotifyIcon1.Disposed, Sub() iconGone = True
            form.CheckBox3.Checked = True
            Assert.True(timer_act.My.Settings.常駐化)
            ' Closing the window only hides it in the tray.
            form.Close()
            Assert.False(form.Visible Or form.IsDisposed)
            Assert.True(form.NotifyIcon1.Visible)
            form.フォーム再表示ToolStripMenuItem.PerformClick()
            Assert.True(form.Visible)
            Assert.False(form.NotifyIcon1.Visible)
            ' The tray menu's exit asks first, and only Yes ends the program.
            form.Close()
            ' The No reply leaves both the form and the tray icon in place.
            form.終了ToolStripMenuItem.PerformClick()
            Assert.False(exiting Or iconGone)
            form.終了ToolStripMenuItem.PerformClick()
            ' Ending takes the icon out of the tray.
            Assert.True(exiting And iconGone)
            ' Application.Exit also left a quit for this thread's message loop: take it here, or it
            ' would end the next test's message boxes.
            Application.DoEvents()
            ' The restore item from the tray menu shows no message box, so only three texts are
            ' recorded.
            Assert.Equal({"常駐化を有効にしました", "Timer actを終了しますか？", "Timer actを終了しますか？"}, boxes.Said)
        End Using
        ' A system shutdown, such as the one the shutdown action asks for, is not held up.
        Using form As Form1 = StartForm(keepSettings:=True)
            ' Cancel starts False, and the form's FormClosing handler must leave it False for this
            ' reason even though the tray setting is still on.
            Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
            Raise(form, "OnFormClosing", shutdown)
            Assert.False(shutdown.Cancel)
        End Using
    End Sub

    <Fact>
    Sub WithoutTrayClosingEndsTheProgram()
        ' No Answers is made here, so any modal box would block the test; the close is expected to
        ' finish without asking.
        Using form As Form1 = StartForm()
            Dim closed As Boolean = False
            AddHandler form.FormClosed, Sub() closed = True
            form.Close()
            Assert.True(closed)
        End Using
    End Sub

    <Fact>
    Sub SettingsAreRestoredOnTheNextStart()
        Using form As Form1 = StartForm(), boxes As New Answers()
            form.CheckBox1.Checked = True
            form.CheckBox2.Checked = True
            form.CheckBox3.Checked = True
            form.Close()
        End Using
        ' Reload drops the values held in memory and reads the stored ones back, so the next
        ' asserts pass only if the changes were saved.
        timer_act.My.Settings.Reload()
        Using form As Form1 = StartForm(keepSettings:=True), boxes As New Answers()
            Assert.True(form.CheckBox1.Checked And form.CheckBox2.Checked And form.CheckBox3.Checked)
            Assert.True(form.TopMost)
            Assert.Equal(0.5, form.Opacity, 2)
            ' Restoring the check boxes at load shows no message box, unlike a click by the user.
            Assert.Empty(boxes.Said)
        End Using
    End Sub

    <Fact>
    Sub Button2OpensTheVersionInformationEachTime()
        Using form As Form1 = StartForm(), boxes As New Answers()
            ' PerformClick raises Click only on a button that can be selected, which needs the
            ' page holding it to be shown.
            form.TabControl1.SelectedTab = form.TabPage2
            form.Button2.PerformClick()
            form.Button2.PerformClick()
            Assert.Equal(2, boxes.Boxes.Count)
            Dim about As AboutBox1 = boxes.Boxes(0)
            ' Both clicks show the same AboutBox1 object, not a new one each time.
            Assert.Same(about, boxes.Boxes(1))
            ' Form1 is the owner, so CenterParent places the box over it.
            Assert.Same(form, about.Owner)
            ' Both texts come from the attributes of the program's own assembly.
            Assert.Equal("timer act", about.LabelProductName.Text)
            Assert.Equal("バージョン 1.0.0.0", about.LabelVersion.Text)
        End Using
    End Sub
End Class
