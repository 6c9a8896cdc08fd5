''' <summary>
''' Turns device status codes and raw sample values into readable form: one routine maps a numeric
''' code to a Japanese message and shows it in a message box, the other converts a raw reading into
''' volts for a chosen input range. The two routines share no state and can be called in any order.
''' </summary>
Module ADSMS_ETC
    Public Sub ErrDisp(ByVal errcode As Short)

        Dim errmsg As String

        ' Codes 0 to 12 and 99 each have their own message; any other value, negatives included,
        ' gets the generic unknown-error text.
        Select Case errcode
            Case 0
                errmsg = "成功"
            Case 1
                errmsg = "ID番号が不正です"
            Case 2
                errmsg = "ドライバがインストールされていません"
            Case 3
                errmsg = "このデバイスはすでにオープンされています"
            Case 4
                errmsg = "デバイスがオープンできません"
            Case 5
                errmsg = "デバイスの接続台数が多すぎます"
            Case 6
                errmsg = "デバイスが見つかりません"
            Case 7
                errmsg = "このデバイスはオープンされていません"
            Case 8
                errmsg = "引数が不正です"
            Case 9
                errmsg = "USBの通信エラーです"
            Case 10
                errmsg = "メモリ領域が確保できません"
            Case 11
                errmsg = "連続取り込み動作中です"
            Case 12
                errmsg = "連続取り込み済みデータはありません"
            Case 99
                errmsg = "その他のエラーです"
            Case Else
                errmsg = "不明なエラーです"
        End Select

        ' The dialog is shown for code 0 as well, so a success code also produces a message box.
        MsgBox(errmsg)

    End Sub

    Public Function RawToVolt(ByVal dat As Short, ByVal range As Byte) As Single

        ' Ranges 0 to 6 are bipolar: dat/4096 times the full span, minus half the span. For
        ' example, range 0 with dat 2048 gives 0.5*20-10 = 0 V, and dat 0 gives -10 V. Ranges 7 to
        ' 13 are unipolar, just the fraction times full scale.
        Select Case range
            Case 0
                Return ((dat / 4096.0R) * 20.0R - 10.0R)
            Case 1
                Return ((dat / 4096.0R) * 10.0R - 5.0R)
            Case 2
                Return ((dat / 4096.0R) * 5.0R - 2.5R)
            Case 3
                Return ((dat / 4096.0R) * 2.0R - 1.0R)
            Case 4
                Return ((dat / 4096.0R) * 1.0R - 0.5R)
            Case 5
                Return ((dat / 4096.0R) * 0.5R - 0.25R)
            Case 6
                Return ((dat / 4096.0R) * 0.2R - 0.1R)
            Case 7
                Return ((dat / 4096.0R) * 10.0R)
            Case 8
                Return ((dat / 4096.0R) * 5.0R)
            Case 9
                Return ((dat / 4096.0R) * 2.5R)
            Case 10
                Return ((dat / 4096.0R) * 1.0R)
            Case 11
                Return ((dat / 4096.0R) * 0.5R)
            Case 12
                Return ((dat / 4096.0R) * 0.25R)
            Case 13
                Return ((dat / 4096.0R) * 0.1R)
            ' An unlisted range returns 0 rather than raising an error, so it looks the same as a
            ' real zero reading.
            Case Else
                Return 0R
        End Select
    End Function


End Module
