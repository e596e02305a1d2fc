''' <summary>
''' Registers 32 tags with the IPLink control on load, then goes online and writes each reported tag
''' value into its matching text box, or "Error!" when the value's state flag is false.
''' </summary>
Public Class Form1

    Dim txtVal(32) As Control

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim vTag As String()
        Dim vState As Boolean()
        Dim vID As Object

        ReDim vTag(32)
        ReDim vState(32)

        For i = 0 To 31
            ' Box i is found by name, so tag T07 feeds txtValue7; only indexes 0 to 31 are filled.
            txtVal(i) = Me.Controls("txtValue" & i)
            'path
            vTag(i) = "U01.F01.T" & Format(i, "00")
            vState(i) = True
        Next
        vID = Nothing

        ' Tags are added before Online is set.
        Call AxIPLink1.AddTags(32, vTag, vState, vID)

        '通信パラメータのセット  パラメータを省略した場合、コントロールの現在の設定値が有効
        AxIPLink1.NetworkParam = ",3000,1000"

        AxIPLink1.Online = True
        AxIPLink1.CtlUpdate = True
    End Sub

    Private Sub AxIPLink1_StateChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged
        txtState.Text = e.state
    End Sub

    Private Sub AxIPLink1_ValueStateChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueStateChangedEvent) Handles AxIPLink1.ValueStateChanged
        If e.state Then
            ' The last two characters pick the box: "U01.F01.T07" gives 7.
            txtVal(Integer.Parse(e.tagPath.Substring(e.tagPath.Length - 2))).Text = e.value
        Else
            txtVal(Integer.Parse(e.tagPath.Substring(e.tagPath.Length - 2))).Text = "Error!"
        End If
    End Sub
End Class
