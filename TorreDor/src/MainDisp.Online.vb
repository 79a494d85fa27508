Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '*****************************************
    'Sub_Name:   tmMain_Tick
    'Story:      定周期通信とモニターデータ表示
    '*****************************************
    ''' <summary>
    ''' Every 200 ms while online: one monitoring exchange (Comcheck.ComRD polls the monitor block,
    ''' item 103 and item 139 in turn), then the display of what it read (StatusShow). ComRD stops
    ''' the timer when the controller stops answering and clears the display itself.
    ''' </summary>
    Private Sub tmMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmMain.Tick
        Comchk.ComRD()
        If tmMain.Enabled Then StatusShow()
    End Sub

    ''' <summary>
    ''' The error label shown with SD_tm2s goes when the timer ends.
    ''' </summary>
    Private Sub SD_tm2s_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SD_tm2s.Tick
        SD_tm2s.Stop()
        lblmError.Visible = False
    End Sub

    ' The control buttons each change the item whose state their lamp shows in StatusShow.

    ''' <summary>RUN/STOP: item 119, 1 runs and 0 stops; the lamp is STATUS2 &amp;H1000.</summary>
    Private Sub runbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles runbut.Click
        ControlSet(119, If((STATUS2 And &H1000) <> 0, 0, 1))
    End Sub

    ''' <summary>HOLD: item 119, 2 holds and 1 runs on; the lamp is STATUS2 &amp;H4000.</summary>
    Private Sub holdbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles holdbut.Click
        ControlSet(119, If((STATUS2 And &H4000) <> 0, 1, 2))
    End Sub

    ''' <summary>ADV: item 118 = 1 advances the program one step.</summary>
    Private Sub advbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles advbut.Click
        ControlSet(118, 1)
    End Sub

    ''' <summary>AUTO/MAN: item 139, 1 manual and 0 automatic; the lamp (MAN) is STATUS2 &amp;H400.</summary>
    Private Sub autobut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles autobut.Click
        ControlSet(139, If((STATUS2 And &H400) <> 0, 0, 1))
    End Sub

    ''' <summary>Output OFF: item 45, 1 output off and 0 on; the lamp is STATUS2 &amp;H200.</summary>
    Private Sub outoffbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles outoffbut.Click
        ControlSet(45, If((STATUS2 And &H200) <> 0, 0, 1))
    End Sub

    ''' <summary>AT: item 33, 1 performs and 0 cancels; the lamp is STATUS &amp;H200.</summary>
    Private Sub atbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles atbut.Click
        ControlSet(33, If((STATUS And &H200) <> 0, 0, 1))
    End Sub

    ''' <summary>
    ''' Hands one item's new value to the monitor loop as the edit dialogs do online: OCK.Sdt holds
    ''' it and MonStat &amp;H400 asks DOCONF to check it against the device state, then DOALLSET
    ''' writes it. Offline there is no device to command.
    ''' </summary>
    Private Sub ControlSet(ByVal item As Short, ByVal value As Short)
        If onlining_error Then
            MsgBox(My.Resources.msgbox061, MsgBoxStyle.OkOnly, My.Resources.msg000)
            Exit Sub
        End If
        If (MonStat And &H8) = 0 Then Exit Sub
        OCK.Sdt.shtKmk = item
        OCK.Sdt.shtData = value
        OCK.Sdt.strData = Microsoft.VisualBasic.Right("0000" & Hex(value), 4)
        MonStat = MonStat Or &H400
    End Sub

    ''' <summary>
    ''' File, Exit: closing the window asks first and leaves through Monitor_end.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

End Class
