''' <summary>
''' Shows ten tag values from an IP link control in text boxes. On load it goes online, binds
''' txtValue0 to txtValue9 into txtVal and registers tags T10 to T19 as writable. ValueChanged then
''' routes each new value into its matching box, and StateChanged mirrors the link state.
''' </summary>
Public Class frmForm2
    ''' <summary>
    ''' Eleven slots (0 to 10), of which Load fills only 0 to 9.
    ''' </summary>
    Dim txtVal(10) As Control

    Private Sub frmForm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim TagPath(10) As String
        Dim TagEnableWrite(10) As Boolean
        Dim DetailCode As Object

        AxIPLink1.NetworkParam = ",3000,1000"
        AxIPLink1.CtlUpdate = True

        AxIPLink1.Online = True

        DetailCode = Nothing
        For i = 0 To 9
            txtVal(i) = Me.Controls("txtValue" & i)

            ' Format(i + 10) always yields two digits, so i = 3 gives "U01.F01.T13"; ValueChanged
            ' depends on this fixed-width ending.
            TagPath(i) = "U01.F01.T" & Format(i + 10)
            TagEnableWrite(i) = True
        Next
        ' The count of 10 matches the array entries 0 to 9 filled above.
        AxIPLink1.AddTags(10, TagPath, TagEnableWrite, DetailCode)
    End Sub

    Private Sub AxIPLink1_StateChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged
        txtState.Text = e.state
    End Sub

    Private Sub AxIPLink1_ValueChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueChangedEvent) Handles AxIPLink1.ValueChanged
        ' Tag paths end in the two digits i+10, so "U01.F01.T15" maps back to txtVal(5); endings
        ' outside 10 to 19 throw.
        txtVal(Integer.Parse(e.tagPath.Substring(e.tagPath.Length - 2)) - 10).Text = e.value
    End Sub
End Class
