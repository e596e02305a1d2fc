' Writes text box values to four tags, U01.F01.T01 to U01.F01.T04, through an IPLink ActiveX
' control. On load the form registers the tags, sets the network parameters and then goes online.
' The write button sends all four values in one call and shows each tag's outcome in a matching
' result label. State-change events show the connection state in a text box.
Imports AxIPLINKLib5

Public Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '--------------------------------
        ' タグの登録
        '--------------------------------
        AxIPLink1.AddTag("U01.F01.T01", False)
        AxIPLink1.AddTag("U01.F01.T02", False)
        AxIPLink1.AddTag("U01.F01.T03", False)
        AxIPLink1.AddTag("U01.F01.T04", False)

        '--------------------------------
        ' 通信条件の設定
        '--------------------------------
        AxIPLink1.NetworkParam = ",3000,1000"

        '--------------------------------
        ' オンラインモードの設定
        '--------------------------------
        AxIPLink1.Online = True
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        '--------------------------------
        ' データの書き込み
        '--------------------------------
        Dim tag_name(4) As String
        Dim val_write(4) As Object
        Dim val_write_result
        Dim ret
        Dim i As Integer

        ' Starts as Nothing and is read by index after the write, so WriteVals must fill it with
        ' one result per tag.
        val_write_result = Nothing

        tag_name(0) = "U01.F01.T01"
        tag_name(1) = "U01.F01.T02"
        tag_name(2) = "U01.F01.T03"
        tag_name(3) = "U01.F01.T04"

        val_write(0) = txtWrite0.Text
        val_write(1) = txtWrite1.Text
        val_write(2) = txtWrite2.Text
        val_write(3) = txtWrite3.Text

        ' The count of 4 limits the write to indices 0 to 3, so the fifth slot that Dim (4)
        ' creates in each array stays unused.
        ret = AxIPLink1.WriteVals(4, tag_name, val_write, val_write_result)
        If (ret) Then

            '--------------------------------
            'データ書き込み成功
            '--------------------------------
            For i = 0 To 3
                If (val_write_result(i)) Then
                    ' The label is looked up by name, so lblResult0 to lblResult3 must exist for
                    ' each index to reach its label.
                    Me.Controls("lblResult" & i).Text = "Success!"
                Else
                    Me.Controls("lblResult" & i).Text = "Error!"
                End If
            Next i
        Else

            '--------------------------------
            'データ書き込み失敗
            '--------------------------------
            For i = 0 To 3
                ' A failed call marks every tag as an error, because no per-tag results are read.
                Me.Controls("lblResult" & i).Text = "Error!"
            Next i
        End If
        
    End Sub

    Private Sub AxIPLink1_StateChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged
        '--------------------------------
        ' 通信状態の表示
        '--------------------------------
        txtState.Text = e.state
    End Sub

End Class
