''' <summary>One test a job of the program: the form's through Form1 and the device stand-in, RawToVolt directly.</summary>
Public Class JobTests

    ''' <summary>
    ''' Checks the form right after Driver builds it, before any click. Only the id selector and
    ''' Open are usable, and the status shows the not-open text.
    ''' </summary>
    <Fact> Sub StartsWithOnlyIdAndOpenUsable()
        Using d As New Driver()
            Assert.Equal("デバイスがオープンされていません", d.Form.StatusView.Text)
            ' And and Or do not short-circuit, so each assertion checks every control at once. A
            ' failure does not say which control was wrong.
            Assert.True(d.Form.OpenBtn.Enabled And d.Form.IdSel.Enabled)
            Assert.False(d.Form.StartBtn.Enabled Or d.Form.CloseBtn.Enabled Or d.Form.ChChk1.Enabled Or d.Form.TriggerTypeSel.Enabled Or d.Form.LimitLen.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Id 1 has no unit behind it, so the form must stay in its not-open state. It may only show
    ''' the driver's message, which Driver's timer closes and keeps. Id 0 then opens normally.
    ''' </summary>
    <Fact> Sub OpensTheUnitByIdOrShowsTheDriversMessage()
        Using d As New Driver()
            d.Form.IdSel.SelectedIndex = 1
            d.Form.OpenBtn.PerformClick()
            ' For Messages to hold the text here, the box must be shown modally inside the click
            ' handler, so PerformClick returns only after the timer has closed it.
            Assert.Equal({"デバイスが見つかりません"}, d.Messages)
            Assert.Equal("デバイスがオープンされていません", d.Form.StatusView.Text)
            Assert.False(d.Form.StartBtn.Enabled)

            d.Form.IdSel.SelectedIndex = 0
            d.Form.OpenBtn.PerformClick()
            Assert.Equal("オープンされました", d.Form.StatusView.Text)
            Assert.True(d.Form.StartBtn.Enabled And d.Form.ChChk16.Enabled And d.Form.TriggerCh.Enabled)
            Assert.False(d.Form.OpenBtn.Enabled Or d.Form.IdSel.Enabled)
        End Using
    End Sub

    <Fact> Sub CloseGoesBackToTheStartState()
        Using d As New Driver()
            d.Form.OpenBtn.PerformClick()
            d.Form.CloseBtn.PerformClick()
            Assert.Equal("デバイスがオープンされていません", d.Form.StatusView.Text)
            Assert.True(d.Form.OpenBtn.Enabled)
            Assert.False(d.Form.StartBtn.Enabled Or d.Form.ChChk1.Enabled)
            ' Opening unit 0 directly succeeds only if the form's Close released it. The unit is
            ' closed again so later tests can open it.
            Assert.Equal(0, USBADSMS.Tusbadsms_Device_Open(0))
            USBADSMS.Tusbadsms_Device_Close(0)
        End Using
    End Sub

    <Fact> Sub StartHandsTheChannelsAndRangesToTheUnit()
        Using d As New Driver()
            ' Channels are passed as 5, 2. Each saved line has two values, one per checked
            ' channel, and the columns follow channel number rather than this order.
            d.OpenAndSet("Ext. Digital(Up)", 5, 2)
            d.Form.RangeSel2.SelectedItem = "±5V"
            d.Form.LimitLen.Text = "100"
            ' With a save limit of 100, Record returns exactly 100 lines once the Start button is
            ' usable again.
            Dim lines = d.Record()
            Assert.Equal(100, lines.Length)
            Assert.Equal("0,1024", lines(0))
            Assert.Equal("2048,1433", lines(50))

            ' A unit that is gone answers the start with its code: the message shows and the file is closed.
            USBADSMS.Tusbadsms_Device_Close(0)
            ' SaveAs is set by Start, so the save dialog is answered and a file is created before
            ' the closed unit refuses the start.
            Dim file = d.Start()
            Assert.Equal({"このデバイスはオープンされていません"}, d.Messages)
            Assert.True(d.Form.StartBtn.Enabled)
            ' Opening with FileShare.None throws while any other handle is open, so this only
            ' passes if the form closed the file after the failure.
            IO.File.Open(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        End Using
    End Sub

    <Fact> Sub InputMistakesAreCaughtBeforeTheFileDialog()
        Using d As New Driver()
            d.Form.OpenBtn.PerformClick()
            d.Form.StartBtn.PerformClick()
            d.Form.ChChk1.Checked = True
            d.Form.TriggerTypeSel.SelectedItem = "Edge(Up)"
            ' Each tuple is a field, the bad text and the expected message. Every field gets one
            ' non-number and one out-of-range value. An interval of 9 is refused, while other
            ' tests run at 10.
            Dim cases = {
                (d.Form.TriggerLevel, "x", "トリガレベル入力値が不正です"), (d.Form.TriggerLevel, "4095", "トリガレベルが不正です"),
                (d.Form.ClockInterval, "x", "クロック間隔入力値が不正です"), (d.Form.ClockInterval, "9", "クロック間隔設定値が不正です"),
                (d.Form.PreTriggerLen, "x", "プレトリガ入力値が不正です"), (d.Form.PreTriggerLen, "-1", "プレトリガ設定値が不正です"),
                (d.Form.LimitLen, "x", "保存数の入力値が不正です"), (d.Form.LimitLen, "100000001", "保存数の設定値が不正です")}
            For Each c In cases
                Dim good = c.Item1.Text
                c.Item1.Text = c.Item2
                d.Form.StartBtn.PerformClick()
                ' The good text is restored so that the next click fails only on the next case's
                ' field.
                c.Item1.Text = good
            Next
            ' The level is not checked for the Soft trigger, nor the interval for the external clock.
            d.Form.TriggerTypeSel.SelectedItem = "Soft"
            d.Form.TriggerLevel.Text = "x"
            d.Form.ClkSel2.Checked = True
            d.Form.ClockInterval.Text = "x"
            ' With the Soft trigger and ClkSel2, the bad level and interval are not checked, so
            ' this click reaches the save dialog. SaveAs is Nothing here, so Driver cancels it and
            ' records "save dialog".
            d.Form.StartBtn.PerformClick()
            Dim expected = {"チャンネルが選択されていません"}.Concat(cases.Select(Function(c) c.Item3)).Concat({"save dialog"})
            ' The order matters: the channel message from the first click, then one message per
            ' case, then the cancelled dialog.
            Assert.Equal(expected, d.Messages)
            Assert.True(d.Form.StartBtn.Enabled)
        End Using
    End Sub

    <Fact> Sub StatusFollowsTheUnitEvery100ms()
        Using d As New Driver()
            d.OpenAndSet("Soft", 1)
            d.Start()
            d.WaitForStatus("トリガ待ちです")
            d.Form.TriggerBtn.PerformClick()
            d.WaitForStatus("サンプリング中です" & vbCrLf & "データ数 = ")
            ' Stopping the unit through USBADSMS rather than the form shows that the status text
            ' comes from asking the unit, not from the form's own buttons.
            USBADSMS.Tusbadsms_Sampling_Stop(0)
            d.WaitForStatus("停止中です")
            ' The form still needs Stop to return to its idle state, and WaitForEnd waits for
            ' Start to be enabled.
            d.Form.StopBtn.PerformClick()
            d.WaitForEnd()
        End Using
    End Sub

    <Fact> Sub OverflowSavesWhatWasRead()
        Using d As New Driver()
            d.OpenAndSet("Ext. Digital(Up)", 1)
            d.Form.ClockInterval.Text = "10"
            d.Form.LimitLen.Text = "0"
            Dim file = d.Start()
            d.WaitForStatus("サンプリング中です")
            ' The status ends with "= n". Split takes the text after '=', and CInt accepts the
            ' leading space.
            Dim read = CInt(d.Form.StatusView.Text.Split("="c)(1))
            ' Nothing is read for longer than the unit's memory of 1000000 samples lasts at 10 us.
            Threading.Thread.Sleep(10500)
            ' The sleep blocks the UI thread, so the form reads nothing while the unit fills. The
            ' file must then hold exactly the count shown before the overflow.
            d.WaitForEnd()
            Assert.Equal({"バッファオーバーフローです"}, d.Messages)
            Assert.Equal(read, IO.File.ReadAllLines(file).Length)
        End Using
    End Sub

    <Fact> Sub SoftTriggerStartsTheSampling()
        Using d As New Driver()
            d.OpenAndSet("Soft", 1)
            d.Start()
            d.WaitForStatus("トリガ待ちです")
            Assert.True(d.Form.TriggerBtn.Enabled)
            d.Form.TriggerBtn.PerformClick()
            d.WaitForStatus("サンプリング中です")
            ' A second trigger is refused by the unit: its message shows and sampling ends.
            d.Form.TriggerBtn.PerformClick()
            ' Start becoming usable and the single message show that the refused second trigger
            ' ended the sampling.
            d.WaitForEnd()
            Assert.Equal({"引数が不正です"}, d.Messages)
        End Using
    End Sub

    <Fact> Sub EdgeTriggerWatchesTheChosenChannel()
        Using d As New Driver()
            d.OpenAndSet("Edge(Up)", 1, 4)
            ' Channel 4 is the trigger, and it is the second column of each line.
            d.Form.TriggerCh.SelectedItem = "4"
            d.Form.LimitLen.Text = "20"
            Assert.Equal("1024,2048", d.Record()(0))

            d.Form.PreTriggerLen.Text = "10"
            ' With a pre-trigger of 10, the line seen first without one moves to index 10, so ten
            ' earlier samples are kept in front of it.
            Assert.Equal("1024,2048", d.Record()(10))
        End Using
    End Sub

    <Fact> Sub StopWritesOneLinePerSampleInChannelOrder()
        Using d As New Driver()
            d.OpenAndSet("Soft", 3, 1)
            d.Form.ClockInterval.Text = "100"
            ' A limit of 0 sets no save limit, so sampling runs until Stop.
            d.Form.LimitLen.Text = "0"
            Dim file = d.Start()
            d.WaitForStatus("トリガ待ちです")
            d.Form.TriggerBtn.PerformClick()
            ' Waiting for more than 3000 samples makes the file span several reads before Stop.
            d.WaitFor(Function() d.Form.StatusView.Text.StartsWith("サンプリング中です") AndAlso CInt(d.Form.StatusView.Text.Split("="c)(1)) > 3000)
            d.Form.StopBtn.PerformClick()
            d.WaitForEnd()
            Dim lines = IO.File.ReadAllLines(file)
            ' The final status count must equal the number of lines actually written.
            Assert.Equal("サンプリング終了" & vbCrLf & "データ数 = " & lines.Length, d.Form.StatusView.Text)
            ' Across every read, channel 1 steps by 0.2 V (40 or 41 counts) a sample, channel 3 by 1/15 V (13 or 14).
            Dim counts = lines.Select(Function(line) line.Split(","c).Select(AddressOf Integer.Parse).ToArray()).ToArray()
            ' Consecutive lines are compared, including across read boundaries. A repeated or lost
            ' sample would give a step of 0 or about double, which falls outside these ranges. Abs
            ' allows either direction.
            For i = 1 To counts.Length - 1
                Assert.InRange(Math.Abs(counts(i)(0) - counts(i - 1)(0)), 40, 41)
                Assert.InRange(Math.Abs(counts(i)(1) - counts(i - 1)(1)), 13, 14)
            Next
        End Using
    End Sub

    <Fact> Sub SaveLimitStopsAfterExactlyThatMany()
        Using d As New Driver()
            d.OpenAndSet("Ext. Digital(Up)", 1, 3)
            d.Form.ClockInterval.Text = "10"
            d.Form.LimitLen.Text = "2000"
            Dim lines = d.Record()
            ' The status count and the file must both be exactly 2000.
            Assert.Equal("サンプリング終了" & vbCrLf & "データ数 = 2000", d.Form.StatusView.Text)
            Assert.Equal(2000, lines.Length)
        End Using
    End Sub

    <Fact> Sub ClosingTheWindowClosesTheUnit()
        Using d As New Driver()
            d.Form.OpenBtn.PerformClick()
            d.Form.Close()
            Assert.Equal(0, USBADSMS.Tusbadsms_Device_Open(0))
            USBADSMS.Tusbadsms_Device_Close(0)
        End Using
        ' Closed while sampling, the unit is stopped and closed and what was read is saved.
        Using d As New Driver()
            d.OpenAndSet("Ext. Digital(Up)", 1)
            d.Form.LimitLen.Text = "0"
            Dim file = d.Start()
            d.WaitForStatus("サンプリング中です")
            Dim read = CInt(d.Form.StatusView.Text.Split("="c)(1))
            ' No messages are pumped between reading the count and Close. Saving on close must
            ' therefore write exactly the samples the status showed.
            d.Form.Close()
            Assert.Equal(read, IO.File.ReadAllLines(file).Length)
            Assert.Equal(0, USBADSMS.Tusbadsms_Device_Open(0))
            USBADSMS.Tusbadsms_Device_Close(0)
        End Using
    End Sub

    <Fact> Sub RawToVoltByRangeCode()
        Assert.Equal(0.0F, ADSMS_ETC.RawToVolt(2048, 0))
        Assert.Equal(-5.0F, ADSMS_ETC.RawToVolt(0, 1))
        Assert.Equal(5.0F, ADSMS_ETC.RawToVolt(2048, 7))
        ' 0.05 is not exact in Single, so this case compares rounded to 6 decimal places instead
        ' of exactly.
        Assert.Equal(0.05F, ADSMS_ETC.RawToVolt(2048, 13), 6)
        Assert.Equal(0.0F, ADSMS_ETC.RawToVolt(4095, 14))
    End Sub
End Class
