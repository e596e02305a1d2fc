''' <summary>
''' Shows link and redundancy states, and swaps between the two servers while the link is down.
''' </summary>
Public Class Form1
    '*****************************************************************************************************************************************************
    '
    ' IMPORTANT NOTE:
    '
    ' 1. This sample works with IPLinkClientTest simulator available in plugins folder of RSLinx as well. 
    '    Run the simulator and press ON button after inputing your network parameters
    '    e.g. NetworkParam1 = "192.168.1.1, 3000, 1000, 3, 5", NetworkParam2 = "192.168.1.2, 3000, 1000, 3, 5"
    '    If you are using a different network configuration change the constants and also the 
    '    configuration of the IPLinkClientTest simulator
    '
    ' 2. Though a timer is used to facilitate connection state change in the sample, all IPLink operations (read, write, login etc.) should be 
    '    enapsulated in a thread to prevent blocking UI thread.
    '*****************************************************************************************************************************************************

    'Network parameter for server1 (Primary server). You might want to encapsulate your server and main system/subsystem configuration details in a config file
    Private Const fcNetworkParam1 As String = "192.168.1.1, 3000, 1000, 3, 5"
    'Network parameter for server2 (Standby server). You might want to encapsulate your server and main system/subsystem configuration details in a config file
    Private Const fcNetworkParam2 As String = "192.168.1.2, 3000, 1000, 3, 5"
    'Timer interval for simulating IPlink connection state change
    Private Const fvTimerInterval As Integer = 5000

    'System tags
    Private fvSystemTags(1) As String
    'General tags to read/write
    Private fvTagName(2) As String
    ''' <summary>
    ''' Parallel to fvTagName, one flag per tag; both hold three entries to match the count of 3
    ''' passed to AddTags.
    ''' </summary>
    Private fvActives(2) As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fvDontCare As Object = Nothing
        Dim fvCntr As Integer

        'Disable the timer
        Timer1.Enabled = False

        'Configure System Tags
        fvSystemTags(0) = "//Redundancy/StateMain"
        fvSystemTags(1) = "//Redundancy/StateSub"

        'Configure general tags
        'Assume server side structure as below
        'for communciation a routine within a project as
        'U01 <------System (Partner System)
        '--F01 <----SubSystem (Unit)
        '----T01 <----Tag
        '----T02 
        'Note that System -> U01, SubSystem - F01, For simplicity we'll use only one general tag
        For fvCntr = 0 To 2
            ' Only slot 0 holds the general tag, and btnRead reads fvTagName(0), so moving it
            ' breaks the Read button.
            If fvCntr < 1 Then
                fvTagName(fvCntr) = "U01.F01.T01"
            Else
                ' Slots 1 and 2 copy the system tags, so fvSystemTags must be filled before this
                ' loop, giving U01.F01.T01, StateMain and StateSub in that order.
                fvTagName(fvCntr) = fvSystemTags(fvCntr - 1)
            End If
            fvActives(fvCntr) = True
        Next

        ' Add Group. You can add both system and general tags
        AxIPLink1.AddTags(3, fvTagName, fvActives, fvDontCare)
        'Setup network
        AxIPLink1.NetworkParam = fcNetworkParam1
        'Go online
        AxIPLink1.Online = True
        'Turn datachange updates
        AxIPLink1.CtlUpdate = True

    End Sub

    'Connection state change
    Private Sub AxIPLink1_StateChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_StateChangedEvent) Handles AxIPLink1.StateChanged

        'Display the current status
        lblIPLinkState.Text = e.state

        'If connected disable the timer
        If e.state = True Then
            ' Stopping here keeps the link on whichever server answered.
            Timer1.Enabled = False

            'If the connection is down then start the timer
        Else
            ' The timer keeps running until StateChanged reports a connection, so a swap is tried
            ' every 5000 ms.
            Timer1.Interval = fvTimerInterval
            Timer1.Enabled = True
        End If

    End Sub

    'Tag data change
    Private Sub AxIPLink1_ValueStateChanged(ByVal sender As System.Object, ByVal e As AxIPLINKLib5._DClientIPLinkEvents_ValueStateChangedEvent) Handles AxIPLink1.ValueStateChanged

        'Check if the tag changed is a system redundancy tag
        If fvSystemTags(0) = e.tagPath = True Or fvSystemTags(1) = e.tagPath = True Then
            'main system tag
            If fvSystemTags(0) = e.tagPath = True Then
                ' Codes 1 to 3 are the only known states. Any other value shows Unidentified.
                If e.value = 1 Then
                    lblMainState.Text = "Abnormal"
                ElseIf e.value = 2 Then
                    lblMainState.Text = "Waiting"
                ElseIf e.value = 3 Then
                    lblMainState.Text = "Running"
                Else
                    lblMainState.Text = "Unidentified"
                End If
            End If
            'subsystem tag
            If fvSystemTags(1) = e.tagPath = True Then
                If e.value = 1 Then
                    lblSubState.Text = "Abnormal"
                ElseIf e.value = 2 Then
                    lblSubState.Text = "Waiting"
                ElseIf e.value = 3 Then
                    lblSubState.Text = "Running"
                Else
                    lblSubState.Text = "Unidentified"
                End If
            End If
        End If
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim fvDontCare As Object = Nothing
        Dim fvMyValue As Object
        Dim fvRetVal As Boolean

        'Reset values
        fvMyValue = Nothing

        'Read the first tag value
        fvRetVal = AxIPLink1.ReadVal(fvTagName(0), fvMyValue, fvDontCare)

        'Update your control
        If fvRetVal = True Then
            ' On a failed read the box keeps its previous text.
            txtReadValue.Text = fvMyValue
        End If

    End Sub

    ''' <summary>
    ''' Called only while the link is down. The labels reset because their states belonged to the
    ''' old server. NetworkParam changes only between going offline and going online again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fvMyValue As Object

        'Reset values
        fvMyValue = Nothing

        'Reset Controls
        lblMainState.Text = "No State"
        lblSubState.Text = "No State"

        ' Go offline
        AxIPLink1.Online() = False
        ' Turn off datachange updates
        AxIPLink1.CtlUpdate() = False

        'We're mimicing connection state changes here
        If AxIPLink1.NetworkParam = fcNetworkParam1 = True Then
            ' Any value other than fcNetworkParam1 switches back to it, so retries alternate 1, 2,
            ' 1, and so on.
            AxIPLink1.NetworkParam = fcNetworkParam2
        Else
            AxIPLink1.NetworkParam = fcNetworkParam1
        End If

        'Go online
        AxIPLink1.Online() = True
        ' Turn on datachange updates
        AxIPLink1.CtlUpdate() = True


    End Sub

End Class
