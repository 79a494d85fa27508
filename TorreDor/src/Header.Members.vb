Partial Module Header

    '***************************************************************************
    '   機能        : 運転モード・オプションによる項目表示の切替
    '***************************************************************************
    ''' <summary>
    ''' Shows the item rows and monitor boxes that the operation mode, the options (OPUSENew, the
    ''' pending value, so a change in SubDisp_Opset shows at once) and the device version provide.
    ''' Page 1 holds three groups at one place: the pattern grid (tabgrb(2)) in program operation
    ''' (DataRD(101) = 2); otherwise SV1 to SV4 (tabgrb(1), rows 1-4) when the DI option has an
    ''' input set to SV selection (DataRD(81)/(82) = 1; one input selects SV1/SV2, two SV1-SV4), or
    ''' the single SV (tabgrb(0), row 0), as ReportMake picks those rows. MV2 needs the
    ''' heating/cooling option (&amp;H100), CT1/CT2 the heater option (&amp;H20), the end step
    ''' (row 117) a version that has item 141, as DataShow tests it. RUN/STOP with its state box,
    ''' which runs a program, stands in program operation where Output OFF stands otherwise.
    ''' </summary>
    Public Sub MoziShow()
        Dim prog As Boolean = (Val(DataRD(101)) = 2)
        Dim svSel As Integer = 0
        If (OPUSENew And 1) <> 0 Then
            If Val(DataRD(81)) = 1 Then svSel += 1
            If Val(DataRD(82)) = 1 Then svSel += 1
        End If
        With MainDisp
            .tabgrb(0).Visible = Not prog AndAlso svSel = 0
            .tabgrb(1).Visible = Not prog AndAlso svSel > 0
            .tabgrb(2).Visible = prog
            Disp3Item(3, svSel > 0)
            DispnItem(4, 5, svSel > 1)
            Disp3Item(118, (Val(DataRD(134)) > 6 AndAlso Val(DataRD(134)) < 1000) OrElse Val(DataRD(134)) > 1003 OrElse DataRD(134) = "")

            .runbut.Visible = prog
            .runtxb.Visible = prog
            .outoffbut.Visible = Not prog
            For Each ctl As Control In New Control() {.mv2lbl, .mv2txb, .mv2tani}
                ctl.Visible = (OPUSENew And &H100) <> 0
            Next
            For Each ctl As Control In New Control() {.ct1lbl, .ct1txb, .ct1tani, .ct2lbl, .ct2txb, .ct2tani}
                ctl.Visible = (OPUSENew And &H20) <> 0
            Next
        End With
    End Sub
End Module
