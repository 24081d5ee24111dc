' Runs a countdown timer for a chosen number of hours and minutes and, when it expires, shows a
' notice or powers off, reboots, suspends or logs off Windows. Button1 reads the three combo boxes
' into Action, timer, counttimes and SetTime and starts Timer1, which ticks every 500 ms.
' Timer1_Tick advances T and counttimes and runs the chosen action once T reaches SetTime * 120.
' AdjustToken runs before ExitWindowsEx for power-off and reboot so the process holds the shutdown
' privilege. Three check boxes toggle always-on-top, half opacity and hiding to the notification
' area, and their state persists in My.Settings, with Loading muting the save-and-message handlers
' while the form loads.
Imports System.Runtime.InteropServices
Public Class Form1
    ' タイマー
    Dim timer(1) As Long
    ''' <summary>
    ''' Total set time in minutes; the countdown ends when T equals SetTime * 120, since each minute
    ''' is 120 half-second ticks.
    ''' </summary>
    Dim SetTime As Integer
    ''' <summary>
    ''' Number of half-second ticks since the last start; zero means no tick has happened since the
    ''' last start, reset or expiry, which Button1 and Button3 read as idle.
    ''' </summary>
    Dim T As Integer
    ''' <summary>
    ''' Whole hours left, derived on each tick from CountTimem.
    ''' </summary>
    Dim CountTimeh As Decimal
    ''' <summary>
    ''' Whole minutes left in total, not minus the hours, so the display subtracts CountTimeh * 60.
    ''' </summary>
    Dim CountTimem As Decimal
    ''' <summary>
    ''' Seconds remaining, decreased by 0.5 on every tick, so it can hold a half second.
    ''' </summary>
    Dim counttimes As Decimal
    ' アクション
    Dim Action As Decimal
    ' ロード判別
    Dim Loading As Boolean
    Dim f As New AboutBox1
    Public Enum ExitWindows As Integer
        EWX_LOGOFF = &H0
        EWX_SHUTDOWN = &H1
        EWX_REBOOT = &H2
        EWX_POWEROFF = &H8
        EWX_RESTARTAPPS = &H40
        EWX_FORCE = &H4
        EWX_FORCEIFHUNG = &H10
    End Enum
    ''' <summary>
    ''' Pack 1 lays out the count, the 8-byte Luid and the attributes back to back, as a single
    ''' privilege entry.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Private Structure TOKEN_PRIVILEGES
        Public PrivilegeCount As Integer
        Public Luid As Long
        Public Attributes As Integer
    End Structure
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
ExactSpelling:=False, SetLastError:=True)> _
    Public Shared Function ExitWindowsEx(ByVal uFlags As ExitWindows, _
ByVal dwReason As Integer) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
   ExactSpelling:=False, SetLastError:=True)> _
    Private Shared Function GetCurrentProcess() As IntPtr
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("advapi32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
   ExactSpelling:=False, SetLastError:=True)> _
    Private Shared Function OpenProcessToken(ByVal ProcessHandle As IntPtr, _
   ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
   ExactSpelling:=False, SetLastError:=True)> _
    Private Shared Function CloseHandle(ByVal hHandle As IntPtr) As Boolean
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("advapi32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, _
   ExactSpelling:=False, SetLastError:=True)> _
    Private Shared Function LookupPrivilegeValue(ByVal lpSystemName As String, _
   ByVal lpName As String, ByRef lpLuid As Long) As Boolean
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("advapi32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
   ExactSpelling:=False, SetLastError:=True)> _
    Private Shared Function AdjustTokenPrivileges(ByVal TokenHandle As IntPtr, _
   ByVal DisableAllPrivileges As Boolean, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, _
   ByVal PreviousState As IntPtr, ByVal ReturnLength As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Requests SeShutdownPrivilege for this process's token so the ExitWindowsEx power-off and
    ''' reboot calls in Timer1_Tick can act; it does nothing on non-NT platforms.
    ''' </summary>
    Public Shared Sub AdjustToken()
        Dim TokenHandle As IntPtr
        '環境に応じて処理を選択
        If System.Environment.OSVersion.Platform = PlatformID.Win32NT Then

            OpenProcessToken(GetCurrentProcess(), 40, TokenHandle)

            Dim newState As TOKEN_PRIVILEGES
            newState.Attributes = 2
            newState.PrivilegeCount = 1
            ' The LUID for the privilege name is written straight into newState.Luid through the
            ' ByRef parameter.
            LookupPrivilegeValue(Nothing, "SeShutdownPrivilege", newState.Luid)
            ' BufferLength 0 and the two null pointers mean the previous privilege state is not
            ' returned.
            AdjustTokenPrivileges(TokenHandle, False, newState, 0, IntPtr.Zero, IntPtr.Zero)
            CloseHandle(TokenHandle)
        End If
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting the check boxes below raises their CheckedChanged handlers, and Loading makes
        ' those handlers skip saving and showing messages.
        Loading = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        NotifyIcon1.Visible = False
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        ComboBox3.SelectedIndex = 1
        ' A 500 ms interval is why Timer1_Tick subtracts 0.5 seconds per tick and ends at SetTime
        ' * 120 ticks.
        Timer1.Interval = 500
        Timer1.Enabled = False
        ' 設定読み込み
        If My.Settings.Item("最前面表示") Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        If My.Settings.Item("半透明表示") = True Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If
        If My.Settings.Item("常駐化") = True Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If
        Loading = False
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Starts only from idle; on this same click T is still 0, so the pause block below is
        ' skipped.
        If T = 0 Then
            Action = ComboBox1.SelectedIndex
            timer(0) = Long.Parse(CStr(ComboBox2.SelectedItem))
            timer(1) = Long.Parse(CStr(ComboBox3.SelectedItem))
            ' For example, 1 hour and 30 minutes gives counttimes 5400 seconds and SetTime 90
            ' minutes.
            counttimes = timer(0) * 3600 + timer(1) * 60
            SetTime = timer(0) * 60 + timer(1)
            ' Zero hours and zero minutes would end at T = 0, which no tick reaches, so it is
            ' rejected.
            If SetTime = 0 Then
                Beep()
                MsgBox("この値は使用できません")
            Else
                ComboBox1.Enabled = False
                ComboBox2.Enabled = False
                ComboBox3.Enabled = False
                Timer1.Enabled = True
                Button1.Text = "停止"
            End If
        End If
        ' After at least one tick, each click toggles between pause and resume; T and counttimes
        ' keep their values while paused.
        If T > 0 And Timer1.Enabled = True Then
            Timer1.Enabled = False
            Button1.Text = "再開"
            ' This splits the remaining seconds into hours, minutes and seconds. For example,
            ' counttimes 3725.5 gives CountTimem 62 and CountTimeh 1, shown as 1 h 2 min 5 s.
            Me.Text = "timer act - 残り" & CountTimeh & "時間" & (CountTimem - CountTimeh * 60) & "分" & Int((counttimes - CountTimem * 60)) & "秒 (停止中)"
        ElseIf T > 0 And Timer1.Enabled = False Then
            Timer1.Enabled = True
            Button1.Text = "停止"
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If T > 0 Then
            Dim r As DialogResult = MessageBox.Show("現在のタイマーをリセットしますか？", _
     "確認", _
      MessageBoxButtons.YesNo, _
      MessageBoxIcon.Exclamation, _
      MessageBoxDefaultButton.Button2)

            ' No is the default button, so pressing Enter does not reset; counttimes is left as is
            ' because the next start recomputes it.
            If r = DialogResult.Yes Then
                Me.Text = "timer act"
                Button1.Text = "開始"
                Timer1.Enabled = False
                T = 0
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                ComboBox3.Enabled = True
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' For the 1 h 30 min example, the countdown ends on tick 10800, when counttimes has fallen
        ' from 5400 to 0.
        T += 1
        counttimes -= 0.5
        CountTimem = Int((counttimes / 60))
        CountTimeh = Int(CountTimem / 60)
        ' On expiry the form returns to its idle state before the action runs, so a later start
        ' begins clean.
        If T = SetTime * 120 Then
            Beep()
            Me.Text = "timer act"
            Button1.Text = "開始"
            Timer1.Enabled = False
            T = 0
            ComboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            If Action = 0 Then
                MsgBox("通知するよ")
            ElseIf Action = 1 Then
                ' Only the power-off and reboot branches request the shutdown privilege first; log
                ' off calls ExitWindowsEx without it.
                AdjustToken()
                ExitWindowsEx(ExitWindows.EWX_POWEROFF, 0)
                MsgBox("シャットダウンするよ")
            ElseIf Action = 2 Then
                AdjustToken()
                ExitWindowsEx(ExitWindows.EWX_REBOOT, 0)
                MsgBox("再起動するよ")
            ElseIf Action = 3 Then
                ' Suspends rather than hibernates, with force and disableWakeEvent both False.
                Application.SetSuspendState(PowerState.Suspend, False, False)
                MsgBox("スリープするよ")
            ElseIf Action = 4 Then
                ExitWindowsEx(ExitWindows.EWX_LOGOFF, 0)
                MsgBox("ログオフするよ")
            Else
                MsgBox("メッセージはでないはずだよ")
            End If
            MsgBox("タイマー終了")
        Else
            ' Same split as the paused title; for example counttimes 89.5 gives 0 hours, 1 minute
            ' and 29 seconds.
            Me.Text = "timer act - 残り" & CountTimeh & "時間" & (CountTimem - CountTimeh * 60) & "分" & Int((counttimes - CountTimem * 60)) & "秒"
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' The check box state picks the message and the saved value, while TopMost is flipped in
        ' every branch, including during loading.
        If CheckBox1.Checked = True And Loading = False Then
            Me.TopMost = Not Me.TopMost
            My.Settings.Item("最前面表示") = True
            MsgBox("最前面表示を有効にしました")
        ElseIf CheckBox1.Checked = False And Loading = False Then
            Me.TopMost = Not Me.TopMost
            My.Settings.Item("最前面表示") = False
            MsgBox("最前面表示を無効にしました")
        Else
            Me.TopMost = Not Me.TopMost
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        ' Checked sets half opacity and unchecked full opacity; during loading only the
        ' half-opacity line runs.
        If CheckBox2.Checked = True And Loading = False Then
            Me.Opacity = 0.5
            My.Settings.Item("半透明表示") = True
            MsgBox("半透明表示を有効にしました")
        ElseIf CheckBox2.Checked = False And Loading = False Then
            Me.Opacity = 1
            My.Settings.Item("半透明表示") = False
            MsgBox("半透明表示を無効にしました")
        Else
            Me.Opacity = 0.5
        End If
    End Sub

    ''' <summary>
    ''' Hovering or moving the mouse over the form, tab control or tab pages brings the form back to
    ''' full opacity.
    ''' </summary>
    Private Sub Form1_MouseHover(sender As Object, e As EventArgs) Handles MyBase.MouseHover, TabControl1.MouseHover, TabPage2.MouseHover, TabPage1.MouseHover
        Me.Opacity = 1
    End Sub

    Private Sub Form1_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove, TabControl1.MouseMove, TabPage2.MouseMove, TabPage1.MouseMove
        Me.Opacity = 1
    End Sub

    ''' <summary>
    ''' Only leaving the form itself restores half opacity, and only while CheckBox2 is checked.
    ''' </summary>
    Private Sub Form1_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        If CheckBox2.Checked = True Then
            Me.Opacity = 0.5
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        ' This option only saves the setting; FormClosing and SizeChanged read CheckBox3 to decide
        ' whether to hide to the tray.
        If CheckBox3.Checked = True And Loading = False Then
            My.Settings.Item("常駐化") = True
            MsgBox("常駐化を有効にしました")
        ElseIf CheckBox3.Checked = False And Loading = False Then
            My.Settings.Item("常駐化") = False
            MsgBox("常駐化を無効にしました")
        End If
    End Sub

    ''' <summary>
    ''' Shows the single AboutBox1 instance created with the form as a modal dialog, then hides it
    ''' so it can be shown again.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' フォームの表示
        f.ShowDialog(Me)
        ' フォームを隠す
        f.Hide()
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' With the tray option on, closing a visible form only hides it. A hidden form, such as
        ' when the tray menu exits, is allowed to close, and so is the form when Windows shuts down.
        If CheckBox3.Checked = True And Me.Visible = True And e.CloseReason <> CloseReason.WindowsShutDown Then
            NotifyIcon1.Visible = True
            e.Cancel = True
            Me.Hide()
        End If
        ' The tray icon is disposed only when the close goes ahead, so it does not stay behind
        ' once the process ends.
        If e.Cancel = False Then
            NotifyIcon1.Dispose()
        End If
        ' Settings are saved on every close attempt, including the ones cancelled above.
        My.Settings.Save()

    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' Minimizing also hides to the tray when the tray option is on, showing the tray icon in
        ' place of the taskbar button.
        If Me.WindowState = FormWindowState.Minimized AndAlso ((CheckBox3.Checked = True) And Me.Visible = True) Then
            NotifyIcon1.Visible = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Restores the form from the tray, hiding the icon and undoing a minimized state left by
    ''' SizeChanged.
    ''' </summary>
    Private Sub フォーム再表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles フォーム再表示ToolStripMenuItem.Click
        NotifyIcon1.Visible = False
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了ToolStripMenuItem.Click
        Dim r As DialogResult = MessageBox.Show("Timer actを終了しますか？", _
     "終了", _
      MessageBoxButtons.YesNo, _
      MessageBoxIcon.Exclamation, _
      MessageBoxDefaultButton.Button2)

        ' Application.Exit closes the form while it is hidden, so FormClosing lets it close
        ' instead of cancelling.
        If r = DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

End Class
