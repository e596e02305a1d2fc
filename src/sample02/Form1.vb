''' <summary>
''' Connects an IPLink ActiveX control to the form's text boxes. On load it registers four tags,
''' sets network timeouts and goes online. Monitored tag T01 is shown through the ValueChanged
''' event. Tags T02–T04 are read on button clicks, each with a different access mode (0, 1 and 2).
''' Read failures go to txtError, and connection state changes go to txtState.
''' </summary>
Public Class Form1
    'アプリケーション起動時イベントハンドラ
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '****************************************************************
        'タグの追加
        'タグ名追加
        'AddTag(タグパス,モニタ使用フラグ(使用時True)
        '****************************************************************
        AxIPLink1.AddTag("U01.F01.T01", True)
        AxIPLink1.AddTag("U01.F01.T02", True)
        AxIPLink1.AddTag("U01.F01.T03", True)
        ' T04 is registered without monitoring, so txtRead4 only changes when btnRead4 reads it.
        AxIPLink1.AddTag("U01.F01.T04", False)

        'ネットワークタイムアウト設定
        '""(空です)=使用しない
        '",3000,1000"= RecvTimeout= 3000(ms),SendTimeout= 1000(ms)
        AxIPLink1.NetworkParam = ",3000,1000"

        'Onlineプロパティ設定
        '客先プロジェクト起動時、通信設定時に行う
        '開発時は不要
        AxIPLink1.Online = True

        'CtlUpdateプロパティ設定
        'モニタ値をControlへ反映する場合
        '開発時はFormLoad等で設定する
        AxIPLink1.CtlUpdate = True
    End Sub

    '値変化発生時イベントハンドラ
    Private Sub AxIPLink1_ValueChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueChangedEvent) Handles AxIPLink1.ValueChanged
        'イベントのタグパス取得
        '***************************************************************************
        'IPLinkでは特殊な構文を使用しイベント発生時のタグパスと値を取得可能
        '通信中は常にチェック、変化があった場合イベントが発生する
        'cmdReadボタンクリック時、イベントを発生させ取得
        '***************************************************************************
        Select Case e.tagPath

            ' Only T01 is matched here, so events for the other monitored tags (T02, T03) fall
            ' through with no effect on their text boxes.
            Case "U01.F01.T01"
                ' e.value is an Object, and assigning it to Text relies on implicit string
                ' conversion.
                txtRead1.Text = e.value

        End Select
    End Sub

    '手動読み出し2のクリックイベントハンドラ
    Private Sub btnRead2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead2.Click
        'データ読み込み
        '******************************************************
        'ReadVal(タグパス,読み出し値,AccessMode) AccessMode0=Client cache
        '******************************************************
        Dim tagValue As Object = Nothing
        ' ReadVal reports success as its return value and fills tagValue by reference; mode 0
        ' reads the client cache.
        If Not AxIPLink1.ReadVal("U01.F01.T02", tagValue, 0) Then
            ' On failure the control's error text is shown and txtRead2 keeps its previous value.
            txtError.Text = AxIPLink1.ErrMessage
            Exit Sub
        End If

        '******************************************************
        'タグパス読み出し値, AccessMode1=ServerCache 2=Direct
        Select Case "U01.F01.T02"

            ' The Select tests a constant against the same constant, so this assignment runs on
            ' every successful read.
            Case "U01.F01.T02"
                txtRead2.Text = tagValue

        End Select

    End Sub

    '手動読み出し3のクリックイベントハンドラ
    Private Sub btnRead3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead3.Click
        'データ読み込み
        '******************************************************
        'ReadVal(タグパス,読み出し値,AccessMode) AccessMode0=Client cache
        '******************************************************
        Dim tagValue As Object = Nothing
        ' Mode 1 reads the server cache instead of the client cache.
        If Not AxIPLink1.ReadVal("U01.F01.T03", tagValue, 1) Then
            txtError.Text = AxIPLink1.ErrMessage
            Exit Sub
        End If

        '******************************************************
        'タグパス読み出し値, AccessMode1=ServerCache 2=Direct
        Select Case "U01.F01.T03"

            Case "U01.F01.T03"
                txtRead3.Text = tagValue

        End Select

    End Sub

    '手動読み出し4のクリックイベントハンドラ
    Private Sub btnRead4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead4.Click
        'データ読み込み
        '******************************************************
        'ReadVal(タグパス,読み出し値,AccessMode) AccessMode0=Client cache
        '******************************************************
        Dim tagValue As Object = Nothing
        ' Mode 2 reads the device directly, which does not depend on monitoring, since T04 was
        ' added with its monitor flag off.
        If Not AxIPLink1.ReadVal("U01.F01.T04", tagValue, 2) Then
            txtError.Text = AxIPLink1.ErrMessage
            Exit Sub
        End If

        '******************************************************
        'タグパス読み出し値, AccessMode1=ServerCache 2=Direct
        Select Case "U01.F01.T04"

            Case "U01.F01.T04"
                txtRead4.Text = tagValue

        End Select

    End Sub

    '状態変化発生時イベントハンドラ
    Private Sub AxIPLink1_StateChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged

        ' The state value from the event is converted implicitly to text for display.
        txtState.Text = e.state


    End Sub
End Class
