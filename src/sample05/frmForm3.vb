' Connects the IPLink control when the form loads and subscribes ten tags, T20 through T29, each
' paired with text box txtValue0 to txtValue9. Values from ValueChanged go into the matching box,
' and StateChanged writes the link state to txtState. The tag order set at load is what lets a tag
' path be turned back into a box index.
Imports AxIPLINKLib5

Public Class frmForm3

    Dim txtVal(10) As Control

    Private Sub frmForm3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        AxIPLink1.NetworkParam = ",3000,1000"
        AxIPLink1.CtlUpdate = True
        AxIPLink1.Online = True

        Dim path(10) As String
        Dim clientUpdate(10) As Boolean
        For i As Integer = 0 To 9
            txtVal(i) = Me.Controls("txtValue" & i)
            ' The tag number is i + 20, padded to two digits, so i = 3 gives "U01.F01.T23".
            path(i) = "U01.F01.T" & Format(i + 20, "00")
            clientUpdate(i) = True
        Next
        Dim value = Nothing
        '--- IPLinkにタグ追加
        AxIPLink1.AddTags(10, path, clientUpdate, value)

    End Sub

    Private Sub AxIPLink1_StateChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged
        '--- 状態表示
        txtState.Text = e.state
    End Sub

    ''' <summary>
    ''' Reads the last two characters of the tag path and subtracts 20 to find the box, so
    ''' "U01.F01.T23" gives 23 - 20 = 3, which is txtValue3.
    ''' </summary>
    Private Sub AxIPLink1_ValueChanged(ByVal sender As Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueChangedEvent) Handles AxIPLink1.ValueChanged
        '--- 値の表示
        txtVal(Integer.Parse(e.tagPath.Substring(e.tagPath.Length - 2)) - 20).Text = e.value
    End Sub

End Class
