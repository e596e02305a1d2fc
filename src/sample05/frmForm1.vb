'*********************************************************
' サンプルソフト 05                                        
'     メモリリンク(IPLink-05)のサンプルプログラム          
'                                                          
'     10パラメーター同時監視                             
'     末尾2ケタが00から09までのパラメーターの値を読み出す
'                                                          
'     サンプル利用上、IPLinkが軌道されていること          
'     同じパソコン上で動作している            　　         
'                                                          
'*********************************************************
Public Class frmForm1

    ''' <summary>
    ''' Holds the ten value text boxes, indexed by the same number as the last two digits of each
    ''' tag path; the declared upper bound of 10 gives an eleventh slot that is never filled.
    ''' </summary>
    Dim txtVal(10) As Control
    '********************************************************
    '* フォームがロードされた時の処理                       
    '********************************************************
    Private Sub frmForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' IPLink接続用パラメータ
        AxIPLink1.NetworkParam = ",3000,1000"

        ' IPLink状態変化イベント(StateChanged)を発生させる設定
        AxIPLink1.CtlUpdate = True

        ' IPLink動作開始
        AxIPLink1.Online = True

        ' 読み出すパラメーター群(名前を作成)
        Dim ary(10) As String
        ' 読み出すパラメーター群分の書き込み許可
        Dim bretain(10) As Boolean
        ' 戻り値のエラー情報 Null:エラーがない
        Dim e_code As Object = Nothing

        ' テキストボックスのコントロールを取得
        ' 読み出すパラメータ
        ' 書き込み許可
        Dim i As Integer
        ' Index i ties text box txtValue{i} to tag T{i}, and ValueChanged relies on that match.
        For i = 0 To 9
            txtVal(i) = Me.Controls("txtValue" & i)
            ' Format pads to two digits, so i = 3 gives "U01.F01.T03", and its last two characters
            ' parse back to 3.
            ary(i) = "U01.F01.T" & Format(i, "00")
            ' Every registered tag gets the same True flag.
            bretain(i) = True
        Next i
        ' パラメーターを登録 メソっど引数参照
        AxIPLink1.AddTags(10, ary, bretain, e_code)

    End Sub
    '********************************************************
    '* IPLink状態変化イベント                               
    '********************************************************
    Private Sub AxIPLink1_StateChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged
        ' Shows the state value from the event as text.
        txtState.Text = e.state
    End Sub
    '********************************************************
    '* パラメーターの値変化イベント                         
    '********************************************************
    Private Sub AxIPLink1_ValueChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueChangedEvent) Handles AxIPLink1.ValueChanged

        ' For "U01.F01.T07", Substring keeps "07" and Parse gives 7, which updates txtVal(7); a
        ' path not ending in two digits makes Parse throw.
        txtVal(Int32.Parse(e.tagPath.Substring(e.tagPath.Length - 2))).Text = e.value

    End Sub

End Class
