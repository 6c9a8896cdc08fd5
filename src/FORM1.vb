' Drives a USB A/D sampling device through the USBADSMS module: open a device by ID, choose
' channels, ranges, trigger, clock and lengths, then sample into a chosen .dat file. While
' sampling, a 100 ms timer polls the device status, reads the data that is ready and appends it
' per channel to SamplingBuffer, with TotalLeng counting the samples per channel so far. Sampling
' ends when the save length is reached, when Stop or a failed trigger sets StopReq, or on an error
' or overflow. Each of these ends goes through SampleStop, which writes the buffer to the file as
' comma-separated rows and closes it. EnableDisableControl keeps the controls in step with three
' states: closed, open and sampling.
Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Samples per channel to keep, taken from LimitLen; zero turns off the length check in
    ''' Timer1_Tick, so sampling then runs until it is stopped.
    ''' </summary>
    Private SaveLeng As Integer
    ''' <summary>
    ''' File number from FreeFile, shared by FileOpen in StartBtn_Click, FilePut in WriteData and
    ''' FileClose in SampleStop.
    ''' </summary>
    Private SaveFileNum As Short
    ''' <summary>
    ''' Settings passed to the device at start; ChLen, the count of checked channels, also sizes the
    ''' reads and sets the loops in CopyData and WriteData.
    ''' </summary>
    Private smpl_setting As USBADSMS.adsms_setting_ex
    ''' <summary>
    ''' Samples per channel stored so far; it is reset to 0 only when a start succeeds, and it is
    ''' the column where CopyData writes next.
    ''' </summary>
    Private TotalLeng As Integer
    ''' <summary>
    ''' Set by the Stop button or by a failed trigger; it is acted on at the next timer tick, so the
    ''' stop and the save run in the timer handler, not in the click.
    ''' </summary>
    Private StopReq As Boolean
    ''' <summary>
    ''' The first index is the channel position among the selected channels and the second is the
    ''' sample index.
    ''' </summary>
    Private SamplingBuffer(,) As Short 'サンプリングデータバッファ

    ''' <summary>
    ''' Lets the 16 channel check boxes and range boxes be handled by index 0 to 15 in loops.
    ''' </summary>
    Private ChChkArray(15) As CheckBox
    Private RangeSelArray(15) As ComboBox

    ''' <summary>
    ''' The arrays must be filled before EnableDisableControl(0) runs, because that method loops
    ''' over them and would hit empty entries otherwise.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期化
        Dim i As Integer
        IdSel.SelectedIndex = 0

        ChChkArray(0) = ChChk1
        ChChkArray(1) = ChChk2
        ChChkArray(2) = ChChk3
        ChChkArray(3) = ChChk4
        ChChkArray(4) = ChChk5
        ChChkArray(5) = ChChk6
        ChChkArray(6) = ChChk7
        ChChkArray(7) = ChChk8
        ChChkArray(8) = ChChk9
        ChChkArray(9) = ChChk10
        ChChkArray(10) = ChChk11
        ChChkArray(11) = ChChk12
        ChChkArray(12) = ChChk13
        ChChkArray(13) = ChChk14
        ChChkArray(14) = ChChk15
        ChChkArray(15) = ChChk16

        RangeSelArray(0) = RangeSel1
        RangeSelArray(1) = RangeSel2
        RangeSelArray(2) = RangeSel3
        RangeSelArray(3) = RangeSel4
        RangeSelArray(4) = RangeSel5
        RangeSelArray(5) = RangeSel6
        RangeSelArray(6) = RangeSel7
        RangeSelArray(7) = RangeSel8
        RangeSelArray(8) = RangeSel9
        RangeSelArray(9) = RangeSel10
        RangeSelArray(10) = RangeSel11
        RangeSelArray(11) = RangeSel12
        RangeSelArray(12) = RangeSel13
        RangeSelArray(13) = RangeSel14
        RangeSelArray(14) = RangeSel15
        RangeSelArray(15) = RangeSel16


        For i = 0 To 15
            RangeSelArray(i).SelectedIndex = 0
        Next i

        TriggerTypeSel.SelectedIndex = 0
        TriggerCh.SelectedIndex = 0
        TriggerLevel.Text = "2048"
        ClkSel1.Checked = True
        ClockInterval.Text = "1000"
        PreTriggerLen.Text = "0"
        LimitLen.Text = "1000000"
        StatusView.Text = "デバイスがオープンされていません"
        EnableDisableControl(0)
    End Sub

    ''' <summary>
    ''' sel 0 means no device is open, 1 means open and idle, 2 means sampling; any other value
    ''' changes nothing. Form1_Closed reads the Enabled state of OpenBtn and StopBtn as the device
    ''' state, so these cases must stay consistent.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal sel As Integer)
        Dim i As Integer
        Select Case sel
            Case 0    'デバイス接続前
                OpenBtn.Enabled = True 'オープンボタンを有効
                CloseBtn.Enabled = False 'クローズボタンを無効
                StartBtn.Enabled = False 'スタートボタンを無効
                StopBtn.Enabled = False 'ストップボタンを無効
                IdSel.Enabled = True 'ID選択ボックスを有効
                TriggerBtn.Enabled = False
                ' 各チャンネルチェックチェックボックスを無効
                For i = 0 To 15
                    ChChkArray(i).Enabled = False
                    RangeSelArray(i).Enabled = False
                Next i
                ' 他のコントロールを無効
                TriggerTypeSel.Enabled = False
                TriggerLevel.Enabled = False
                TriggerCh.Enabled = False
                ClkSel1.Enabled = False
                ClkSel2.Enabled = False
                ClockInterval.Enabled = False
                PreTriggerLen.Enabled = False
                LimitLen.Enabled = False
            Case 1     'デバイスを開いた時
                OpenBtn.Enabled = False 'オープンボタンを無効
                CloseBtn.Enabled = True 'クローズボタンを有効
                StartBtn.Enabled = True 'スタートボタンを有効
                StopBtn.Enabled = False 'ストップボタンを無効
                IdSel.Enabled = False 'ID選択ボックスを無効
                TriggerBtn.Enabled = False
                'チャンネルチェックチェックボックスを有効
                For i = 0 To 15
                    ChChkArray(i).Enabled = True
                    RangeSelArray(i).Enabled = True
                Next i
                ' 他のコントロールを有効
                TriggerTypeSel.Enabled = True
                TriggerLevel.Enabled = True
                TriggerCh.Enabled = True
                ClkSel1.Enabled = True
                ClkSel2.Enabled = True
                ClockInterval.Enabled = True
                PreTriggerLen.Enabled = True
                LimitLen.Enabled = True
            Case 2     'サンプリング中
                OpenBtn.Enabled = False
                CloseBtn.Enabled = False
                StartBtn.Enabled = False
                StopBtn.Enabled = True
                IdSel.Enabled = False
                ' The trigger button is enabled only for the first trigger-type entry, which
                ' StartBtn_Click sends as TriggerType 1.
                If TriggerTypeSel.SelectedIndex = 0 Then
                    TriggerBtn.Enabled = True
                Else
                    TriggerBtn.Enabled = False
                End If
                ' 各チャンネルチェックチェックボックスを無効
                For i = 0 To 15
                    ChChkArray(i).Enabled = False
                    RangeSelArray(i).Enabled = False
                Next i
                ' 他のコントロールを無効
                TriggerTypeSel.Enabled = False
                TriggerLevel.Enabled = False
                TriggerCh.Enabled = False
                ClkSel1.Enabled = False
                ClkSel2.Enabled = False
                ClockInterval.Enabled = False
                PreTriggerLen.Enabled = False
                LimitLen.Enabled = False
        End Select
    End Sub

    Private Sub OpenBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenBtn.Click
        Dim ErrCode As Short
        ' The ID box index is the device number; a nonzero return is an error shown by ErrDisp,
        ' and the controls stay in the closed state.
        ErrCode = USBADSMS.Tusbadsms_Device_Open(IdSel.SelectedIndex)
        If (ErrCode <> 0) Then
            ADSMS_ETC.ErrDisp(ErrCode)
        Else
            EnableDisableControl(1)
            StatusView.Text = "オープンされました"
        End If
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        ' The close result is not checked; the UI returns to the closed state whatever happens.
        USBADSMS.Tusbadsms_Device_Close(IdSel.SelectedIndex)
        EnableDisableControl(0)
        StatusView.Text = "デバイスがオープンされていません"
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' A disabled OpenBtn means the device is open, and an enabled StopBtn means sampling is
        ' running. Stopping first saves the buffered data and closes the file, and only then is
        ' the device closed.
        If (OpenBtn.Enabled = False) Then 'デバイスがオープン中なら
            If (StopBtn.Enabled = True) Then 'サンプリングが実行中なら
                SampleStop()
            End If
            USBADSMS.Tusbadsms_Device_Close(IdSel.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The timer is turned off on entry so that a slow read or a message box cannot start a second
    ''' tick. It is turned back on only on the paths that keep polling: status 0, status 1, or
    ''' sampling below the limit. A status outside 0 to 2 leaves it off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ErrCode As Integer '関数戻り値
        Dim ReadSize As Long 'データ読み出し要求数
        Dim Status As Byte 'ステータス取得値
        Dim OverFlow As Byte 'オーバーフロー検出値
        Dim Data() As Short

        'ステータス読み出し
        Timer1.Enabled = False
        If (StopReq) Then  '停止要求があれば
            SampleStop()
            StatusView.Text = "サンプリング終了" & vbCrLf & "データ数 = " & TotalLeng
            Exit Sub
        End If
        ' Returns the device state, an overflow flag and ReadSize, which is then used as the
        ' sample count per channel for Memory_Read and TotalLeng.
        ErrCode = USBADSMS.Tusbadsms_Status_Read(IdSel.SelectedIndex, Status, OverFlow, ReadSize)

        If (ErrCode <> 0) Then 'エラーなら
            ADSMS_ETC.ErrDisp(ErrCode)
            SampleStop()
            Exit Sub
        End If
        Select Case Status
            Case 0 '停止中なら
                StatusView.Text = "停止中です"
                Timer1.Enabled = True
            Case 1 'トリガ待ち状態なら
                StatusView.Text = "トリガ待ちです"
                Timer1.Enabled = True
            Case 2 'サンプリング中なら
                ' On overflow, SampleStop still writes whatever was collected before the stop.
                If (OverFlow <> 0) Then
                    MsgBox("バッファオーバーフローです")
                    SampleStop()
                    Exit Sub
                End If
                ' Trims the last read so the total lands exactly on SaveLeng. Example: SaveLeng
                ' 1000000, TotalLeng 999800, ReadSize 500 gives ReadSize 200, so TotalLeng ends at
                ' 1000000.
                If ((SaveLeng <> 0) And ((TotalLeng + ReadSize) >= SaveLeng)) Then
                    ReadSize = SaveLeng - TotalLeng

                    ' ReDim takes an upper bound, so Data gets ReadSize*ChLen+1 elements, one more
                    ' than the read fills.
                    ReDim Data(ReadSize * smpl_setting.ChLen)

                    ErrCode = USBADSMS.Tusbadsms_Memory_Read(IdSel.SelectedIndex, Data(0), ReadSize)
                    If (ErrCode <> 0) Then 'エラーなら
                        ADSMS_ETC.ErrDisp(ErrCode)
                        SampleStop()
                        Exit Sub
                    End If

                    ' CopyData writes from the current TotalLeng, so it must run before TotalLeng
                    ' is increased.
                    CopyData(Data, ReadSize)
                    TotalLeng = TotalLeng + ReadSize

                    ' The limit is reached, so this ends sampling and saves the file.
                    SampleStop()

                    StatusView.Text = "サンプリング終了" & vbCrLf & "データ数 = " & TotalLeng
                Else
                    ' Reached below the limit, or when SaveLeng is 0: it reads everything
                    ' available and keeps polling.
                    ReDim Data(ReadSize * smpl_setting.ChLen)

                    ErrCode = USBADSMS.Tusbadsms_Memory_Read(IdSel.SelectedIndex, Data(0), ReadSize)
                    If (ErrCode <> 0) Then 'エラーなら
                        ADSMS_ETC.ErrDisp(ErrCode)
                        SampleStop()
                        Exit Sub
                    End If

                    CopyData(Data, ReadSize)
                    TotalLeng = TotalLeng + ReadSize

                    StatusView.Text = "サンプリング中です" & vbCrLf & "データ数 = " & TotalLeng

                    Timer1.Enabled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Data holds leng samples for each channel as one block per channel, and ChBufPoint walks it
    ''' in order. Example: ChLen 2, leng 3: Data(0..2) go to channel 0 at columns TotalLeng to
    ''' TotalLeng+2, then Data(3..5) go to channel 1.
    ''' </summary>
    Private Sub CopyData(ByVal Data() As Short, ByVal leng As Long)
        Dim i, j As Long
        Dim ChBufPoint As Long
        ChBufPoint = 0
        ' ReDim Preserve can change only the last dimension, which is why the sample index is the
        ' second one. The buffer grows only when the new block would pass its upper column.
        If (TotalLeng + leng - 1 > UBound(SamplingBuffer, 2)) Then
            ReDim Preserve SamplingBuffer(smpl_setting.ChLen, TotalLeng + leng - 1)
        End If
        For j = 0 To smpl_setting.ChLen - 1
            For i = TotalLeng To TotalLeng + leng - 1
                SamplingBuffer(j, i) = Data(ChBufPoint)
                ChBufPoint = ChBufPoint + 1
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Writes one text line per sample index, with the channels separated by commas and CRLF after
    ''' the last one; two channels holding 100 and -5 give "100,-5" and CRLF. Only columns 0 to
    ''' TotalLeng-1 are written, so spare preallocated columns are skipped.
    ''' </summary>
    Private Sub WriteData()
        Dim i, j As Long
        For j = 0 To TotalLeng - 1
            For i = 0 To smpl_setting.ChLen - 1
                If (i = smpl_setting.ChLen - 1) Then
                    FilePut(SaveFileNum, CStr(SamplingBuffer(i, j)) & vbCrLf)
                Else
                    FilePut(SaveFileNum, CStr(SamplingBuffer(i, j)) & ",")
                End If
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Every end of sampling goes through here. The timer stops first so no tick runs during the
    ''' save, and Refresh repaints the status before a possibly long write.
    ''' </summary>
    Private Sub SampleStop()
        Timer1.Enabled = False
        USBADSMS.Tusbadsms_Sampling_Stop(IdSel.SelectedIndex)

        StatusView.Text = "データ保存中"
        Refresh()

        WriteData()
        FileClose(SaveFileNum)

        EnableDisableControl(1)
    End Sub

    ''' <summary>
    ''' The inputs are checked in order and the method exits with a message at the first bad one.
    ''' The file is opened only after every setting is valid, and it is closed again if the device
    ''' refuses to start.
    ''' </summary>
    Private Sub StartBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartBtn.Click
        Dim i As Integer
        Dim ErrCode As Short
        Dim ChStack(15) As Byte
        Dim Range(15) As Byte

        '----- サンプリング設定 -----
        smpl_setting.ChLen = 0
        ' Packs the checked channel indexes to the front, with Range in parallel. Example: ChChk2
        ' and ChChk5 checked give ChStack(0)=1, ChStack(1)=4, their range indexes in Range(0) and
        ' Range(1), and ChLen 2.
        For i = 0 To 15
            If ChChkArray(i).Checked = True Then
                ChStack(smpl_setting.ChLen) = i
                Range(smpl_setting.ChLen) = RangeSelArray(i).SelectedIndex
                smpl_setting.ChLen = smpl_setting.ChLen + 1
            End If
        Next i
        If (smpl_setting.ChLen = 0) Then
            MsgBox("チャンネルが選択されていません")
            Exit Sub
        End If

        ' The device trigger type is the combo index plus 1, and the level is checked, within 1 to
        ' 4094, only for types 3 and up.
        smpl_setting.TriggerType = TriggerTypeSel.SelectedIndex + 1
        smpl_setting.TriggerCh = TriggerCh.SelectedIndex
        If (smpl_setting.TriggerType >= 3) Then
            If (IsNumeric(TriggerLevel.Text) = True) Then
                If (TriggerLevel.Text < 1 Or TriggerLevel.Text > 4094) Then
                    MsgBox("トリガレベルが不正です")
                    Exit Sub
                Else
                    smpl_setting.TriggerLevel = CInt(TriggerLevel.Text)
                End If
            Else
                MsgBox("トリガレベル入力値が不正です")
                Exit Sub
            End If
        End If

        ' With ClkSel1 the interval must be between 10 and 16777215; otherwise ClockSel is 1 and
        ' SamplingClock is left as it was.
        If (ClkSel1.Checked = True) Then
            smpl_setting.ClockSel = 0
            If (IsNumeric(ClockInterval.Text) = True) Then
                If ((ClockInterval.Text > 16777215) Or (ClockInterval.Text < 10)) Then
                    MsgBox("クロック間隔設定値が不正です")
                    Exit Sub
                Else
                    smpl_setting.SamplingClock = CLng(ClockInterval.Text)
                End If
            Else
                MsgBox("クロック間隔入力値が不正です")
                Exit Sub
            End If
        Else
            smpl_setting.ClockSel = 1
        End If

        If (IsNumeric(PreTriggerLen.Text) = True) Then
            If ((PreTriggerLen.Text > 10000000) Or (PreTriggerLen.Text < 0)) Then
                MsgBox("プレトリガ設定値が不正です")
                Exit Sub
            Else
                smpl_setting.PreTriggerLen = CLng(PreTriggerLen.Text)
            End If
        Else
            MsgBox("プレトリガ入力値が不正です")
            Exit Sub
        End If

        ' Fixed at 1000000 whatever LimitLen says.
        smpl_setting.TotalLen = 1000000

        If (IsNumeric(LimitLen.Text) = True) Then
            If ((LimitLen.Text < 0) Or (LimitLen.Text > 100000000)) Then
                MsgBox("保存数の設定値が不正です")
                Exit Sub
            Else
                SaveLeng = CLng(LimitLen.Text)
                ' ReDim takes upper bounds, so the buffer gets ChLen+1 rows and SaveLeng+1
                ' columns; with SaveLeng 0 it starts with one column and CopyData grows it.
                ReDim SamplingBuffer(smpl_setting.ChLen, SaveLeng)
            End If
        Else
            MsgBox("保存数の入力値が不正です")
            Exit Sub
        End If
        '----------

        '*****保存ファイルOPEN**********************************************
        With SaveFileDialog1
            .OverwritePrompt = True
            .Filter = "データファイル(*.dat)|*.dat"
            If (.ShowDialog = DialogResult.OK) Then
                ' Deletes an existing file first, so the new data does not sit over the tail of an
                ' older, longer file.
                If (Len(Dir(.FileName)) <> 0) Then
                    Kill(.FileName)
                End If
                SaveFileNum = FreeFile()
                FileOpen(SaveFileNum, .FileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, 30000)
            Else
                Exit Sub
            End If
        End With
        '**********************************

        ErrCode = USBADSMS.Tusbadsms_Sample_Start_Ex(IdSel.SelectedIndex, smpl_setting, ChStack, Range)
        ' On success the counters reset and the status is polled every 100 ms.
        If (ErrCode = 0) Then
            StopReq = False
            TotalLeng = 0
            EnableDisableControl(2)

            Timer1.Interval = 100 'タイマインターバル設定
            Timer1.Enabled = True 'タイマ有効

        Else
            FileClose(SaveFileNum)
            ADSMS_ETC.ErrDisp(ErrCode)
        End If
    End Sub

    ''' <summary>
    ''' A failed trigger sets StopReq, so the next tick stops sampling and saves what was read.
    ''' </summary>
    Private Sub TriggerBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggerBtn.Click
        Dim ErrCode As Short
        ErrCode = USBADSMS.Tusbadsms_Sampling_Trigger(IdSel.SelectedIndex)
        If (ErrCode <> 0) Then
            ADSMS_ETC.ErrDisp(ErrCode)
            StopReq = True
        End If
    End Sub

    ''' <summary>
    ''' Only sets the flag; Timer1_Tick does the stop and the save on its next tick.
    ''' </summary>
    Private Sub StopBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopBtn.Click
        StopReq = True
    End Sub
End Class
