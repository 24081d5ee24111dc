Imports timer_act

Public Class StartTests
    <Fact>
    Sub StartOpensForm1WithItsChoices()
        Using form As Form1 = StartForm()
            Assert.Equal("timer act", form.Text)
            ' These indices are the action numbers that TimeUpRunsTheChosenAction passes in, from
            ' 0 for notify to 4 for log off.
            Assert.Equal(New Object() {"通知", "シャットダウン", "再起動", "スリープ", "ログオフ"}, form.ComboBox1.Items.Cast(Of Object).ToArray())
            Assert.Equal(13, form.ComboBox2.Items.Count)
            Assert.Equal("12", form.ComboBox2.Items(12))
            Assert.Equal(60, form.ComboBox3.Items.Count)
            Assert.Equal("59", form.ComboBox3.Items(59))
            ' The start state is action 0, hours index 0 and minutes index 1, the one-minute
            ' countdown that the timer tests rely on.
            Assert.Equal({0, 0, 1}, {form.ComboBox1.SelectedIndex, form.ComboBox2.SelectedIndex, form.ComboBox3.SelectedIndex})
        End Using
    End Sub
End Class
