Imports timer_act

Public Class TimerTests
    <Fact>
    Sub StartButtonCountsDown()
        Using form As Form1 = StartForm()
            form.Button1.PerformClick()
            Assert.Equal("停止", form.Button1.Text)
            Assert.True(form.Timer1.Enabled)
            ' Each Tick stands for half a second, so one minute takes 120 ticks.
            Assert.Equal(500, form.Timer1.Interval)
            Assert.False(form.ComboBox1.Enabled Or form.ComboBox2.Enabled Or form.ComboBox3.Enabled)
            Tick(form, 3)
            ' Three ticks take 1.5 s off 60 s, leaving 58.5 s, and the title shows 58 seconds
            ' without the half.
            Assert.Equal("timer act - 残り0時間0分58秒", form.Text)
        End Using
    End Sub

    <Fact>
    Sub ZeroHoursZeroMinutesIsRefused()
        Using form As Form1 = StartForm(), boxes As New Answers()
            ' With 0 hours already selected, minute index 0 gives a length of zero, which is
            ' refused with a message box while the timer stays off.
            form.ComboBox3.SelectedIndex = 0
            form.Button1.PerformClick()
            Assert.Equal({"この値は使用できません"}, boxes.Said)
            Assert.False(form.Timer1.Enabled)
            Assert.Equal("開始", form.Button1.Text)
        End Using
    End Sub

    <Fact>
    Sub StartButtonPausesAndResumes()
        Using form As Form1 = StartForm()
            ' One hour and two minutes make 3720 s; eleven ticks take 5.5 s off, leaving 3714.5 s,
            ' shown as 1 h 1 min 54 s.
            form.ComboBox2.SelectedIndex = 1
            form.ComboBox3.SelectedIndex = 2
            form.Button1.PerformClick()
            Tick(form, 11)
            form.Button1.PerformClick()
            Assert.False(form.Timer1.Enabled)
            Assert.Equal("再開", form.Button1.Text)
            Assert.Equal("timer act - 残り1時間1分54秒 (停止中)", form.Text)
            form.Button1.PerformClick()
            Assert.True(form.Timer1.Enabled)
            Assert.Equal("停止", form.Button1.Text)
        End Using
    End Sub

    <Fact>
    Sub ResetAsksAndOnlyYesStops()
        ' The No reply leaves the countdown running; only the Yes reply stops it.
        Using form As Form1 = StartForm(), boxes As New Answers(DialogResult.No, DialogResult.Yes)
            form.Button1.PerformClick()
            Tick(form, 1)
            form.Button3.PerformClick()
            Assert.True(form.Timer1.Enabled)
            form.Button3.PerformClick()
            Assert.Equal({"現在のタイマーをリセットしますか？", "現在のタイマーをリセットしますか？"}, boxes.Said)
            Assert.False(form.Timer1.Enabled)
            Assert.Equal("timer act", form.Text)
            Assert.Equal("開始", form.Button1.Text)
            Assert.True(form.ComboBox1.Enabled And form.ComboBox2.Enabled And form.ComboBox3.Enabled)
            ' After a reset the next click starts a new countdown instead of resuming.
            form.Button1.PerformClick()
            Tick(form, 1)
            ' One tick from a fresh 60 s leaves 59.5 s, shown as 59, so the reset countdown was
            ' not resumed.
            Assert.Equal("timer act - 残り0時間0分59秒", form.Text)
        End Using
    End Sub

    ' At the end of the countdown each action runs; the stand-in for user32 prints the flags
    ' that ExitWindowsEx was given.
    <Theory>
    <InlineData(0, "通知するよ", "")>
    <InlineData(1, "シャットダウンするよ", "ExitWindowsEx: flags 8, reason 0")>
    <InlineData(2, "再起動するよ", "ExitWindowsEx: flags 2, reason 0")>
    <InlineData(3, "スリープするよ", "")>
    <InlineData(4, "ログオフするよ", "ExitWindowsEx: flags 0, reason 0")>
    Sub TimeUpRunsTheChosenAction(action As Integer, message As String, printed As String)
        Using form As Form1 = StartForm(), boxes As New Answers()
            form.ComboBox1.SelectedIndex = action
            form.Button1.PerformClick()
            ' 119 ticks leave half a second, so no message box has shown yet; the 120th tick ends
            ' the countdown.
            Tick(form, 119)
            Assert.Empty(boxes.Said)
            ' Only the last tick is captured, so the output holds just what the chosen action
            ' printed through native code, and it is empty for notify and sleep.
            Dim output As String = NativeOutput(Sub() Tick(form, 1))
            Assert.Equal(printed, output.Trim())
            ' The action's own message box comes first, then the one saying the timer has ended.
            Assert.Equal({message, "タイマー終了"}, boxes.Said)
            Assert.False(form.Timer1.Enabled)
            Assert.Equal("timer act", form.Text)
            Assert.Equal("開始", form.Button1.Text)
            Assert.True(form.ComboBox1.Enabled)
        End Using
    End Sub
End Class
