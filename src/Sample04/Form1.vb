''' <summary>
''' Moves the 32 values of tag "U01.F01.T01" between the AxEng1 control and 32 text boxes: Load
''' collects the boxes by name, Read fills them or shows "Error!" in each, and Write checks every
''' box is numeric before sending all of them.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Load fills slots 0 to 31 with text boxes; slot 32 stays Nothing.
    ''' </summary>
    Dim txtVal(32) As Control
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To 31
            txtVal(i) = Me.Controls("txtValue" & i)
        Next

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim i As Integer
        Dim VBuffer

        VBuffer = Nothing
        If AxEng1.ReadVal("U01.F01.T01", VBuffer) Then
            For i = 0 To 31
                txtVal(i).Text = VBuffer(i)
            Next
        Else
            For i = 0 To 31
                txtVal(i).Text = "Error!"
            Next
        End If

    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim i As Integer
        Dim VBuffer(32) As Double

        For i = 0 To 31
            If Not IsNumeric(txtVal(i).Text) Then
                MsgBox("Fail to write. " & txtVal(i).Name & " is not a number.")
                ' WriteVal is skipped at the first non-numeric box, so the tag is either written
                ' in full or not at all.
                Exit Sub
            End If
            VBuffer(i) = CDbl(txtVal(i).Text)
        Next

        If Not (AxEng1.WriteVal("U01.F01.T01", VBuffer)) Then
            MsgBox("Fail to write. " & AxEng1.ErrMessage)
        End If
    End Sub
End Class
