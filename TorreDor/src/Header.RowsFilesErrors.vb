' Shows or hides rows of button, text and label controls on MainDisp by one-based row number,
' saves and loads the shared string array DataRD as a Shift-JIS text file, and clears or builds
' error messages. filesave asks for a path, clears the read-only flag of an existing file after
' the user confirms, and calls SaveFileDT, which writes one value per line and then marks the file
' read-only. ReadFile parses such a file back into DataRD and restores the earlier contents on any
' failure. After a load or a cancel, OPUSENew and SETTYPENew are both taken from DataRD entries
' 135 and 136, so those slots must convert to Short.
Partial Module Header
    Public Sub Disp3Item(ByVal Com_no As Short, Optional ByVal Show As Boolean = True)

        'SW、コマンドボタンの表示をし、型式、出力先表示、どちらも表示か非表示かを取得する
        MainDisp.BCSBut(Com_no - 1).Visible = Show
        MainDisp.BCSText(Com_no - 1).Visible = Show
        MainDisp.BCSLbl(Com_no - 1).Visible = Show
        BtnVisible(Com_no - 1) = Show
    End Sub

    Public Sub DispnItem(ByVal comFrom As UShort, ByVal comTo As UShort, Optional ByVal Show As Boolean = True)

        'SW、コマンドボタンの表示をし、型式、出力先表示、どちらも表示か非表示かを取得する
        Dim lngIndex As UShort
        ' Both bounds are inclusive and one-based, and if comFrom exceeds comTo the body never
        ' runs; each UShort index is narrowed to Short for Disp3Item.
        For lngIndex = comFrom To comTo
            Disp3Item(lngIndex, Show)
            ' Reassigns the flag of the first row on every pass, while Disp3Item has already set
            ' the flag of the current row.
            BtnVisible(comFrom - 1) = Show
        Next lngIndex
    End Sub

    '**********************************************************************
    '* Name    : ReadCancel                                               *
    '* Descript: Setdataファイル　読み込みキャンセル
    '* Argument: None
    '* Return  : None
    '**********************************************************************
    Private Sub ReadCancel()
        ' Copies AdrNo + 1 elements from the start of Com_Skc into DataRD beginning at index
        ' AdrNo, so DataRD must hold at least 2 × AdrNo + 1 elements.
        Array.Copy(Com_Skc, 0, DataRD, AdrNo, AdrNo + 1)
        ' Takes both values again from the restored array; a non-numeric entry makes CShort throw.
        OPUSENew = CShort(DataRD(135))
        SETTYPENew = CShort(DataRD(136))
        DataKB(119) = False
    End Sub


    '**********************************************************************
    '* Name    : filesave                                                 *
    '* Descript: Setdataファイル保存　
    '* Argument: None
    '* Return  : None                                                     *
    '**********************************************************************
    Sub filesave()
        Dim Dialog As New SaveFileDialog
        Dim idx As Short
        Dim sValue As FileAttribute
        Try
            With Dialog
                '初期表示するディレクトリを取得
                .InitialDirectory = My.Application.Info.DirectoryPath & "\Setdata\"

                .Filter = "*.b2td(BCxDataFile)|*.b2td"

                'デフォルトの拡張子を設定しておく
                .DefaultExt = "b2td"

                'ダイアログを表示する
                If .ShowDialog() = DialogResult.OK Then


                    ' ファイル存在チェック
                    If System.IO.File.Exists(.FileName) Then
                        ' MsgBox returns 6 for Yes and 7 for No; any other result falls through to
                        ' the save.
                        idx = MsgBox(My.Resources.msgbox011, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg000)
                        Select Case idx
                            Case 6
                                ' sValue is never assigned and is still zero, so clearing the
                                ' ReadOnly bit leaves zero. Writing it drops the read-only mark
                                ' that SaveFileDT puts on every saved file, which lets the writer
                                ' overwrite that file.
                                sValue = sValue And Not FileAttribute.ReadOnly
                                System.IO.File.SetAttributes(.FileName, sValue)
                            Case 7
                                MsgBox(My.Resources.msgbox012, MsgBoxStyle.OkCancel, My.Resources.msg000)
                                Exit Sub
                        End Select
                    End If

                    ' Errors thrown inside SaveFileDT, such as an access failure or a version
                    ' number too large for Short, land in the Catch below.
                    SaveFileDT(.FileName)

                End If
            End With

        Catch x As Exception
            ' Any failure ends the save and shows the error message.
            MsgBox(x.Message, MsgBoxStyle.Critical, My.Resources.msg000)
            Return
        End Try
        Dialog = Nothing


    End Sub

    '**********************************************************************
    '* Name    : SaveFileDT                                               *
    '* Descript: Setdataファイル保存　
    '* Argument: Filename                   ファイル名                    *
    '* Return  : None                                                     *
    '**********************************************************************
    Private Sub SaveFileDT(ByVal Filename As String)

        ' Append is False, so an existing file is truncated; a file still marked read-only makes
        ' this constructor throw.
        Dim sr As New System.IO.StreamWriter(Filename, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Try
            Dim builder As New System.Text.StringBuilder(AdrNo)
            Dim buf As String
            Dim strVersion As String

            strVersion = My.Application.Info.Version.ToString
            strVersion = Replace(strVersion, ".", "")
            DataRD(134) = CStr(CShort(strVersion))


            For lngIndex As Integer = 1 To AdrNo_all
                ' Comparing with vbNullString also matches empty strings, so each blank or Nothing
                ' slot is written as 0 and none of the first AdrNo_all lines is empty.
                If DataRD(lngIndex - 1) = vbNullString Then
                    DataRD(lngIndex - 1) = 0
                End If
                builder.Append(DataRD(lngIndex - 1))
                builder.Append(vbCrLf)
            Next
            buf = builder.ToString()
            ' WriteLine adds a further CRLF after the last entry's own, so the file ends with a
            ' blank line. ReadFile tolerates it because it reads only the first AdrNo_all fields.
            sr.WriteLine(buf)

        Finally
            sr.Dispose()
        End Try
        ' Runs only after the writer is disposed; filesave and ReadFile later clear this read-only
        ' mark.
        System.IO.File.SetAttributes(Filename, System.IO.FileAttributes.ReadOnly)
    End Sub
    '**********************************************************************
    '* Name    : ReadFile                                                 *
    '* Descript: Setdataファイル読み込み
    '* Argument: None
    '* Return  : None
    '**********************************************************************
    Friend Function ReadFile(ByVal Filename As String) As Boolean

        Dim DataRD_temp(AdrNo) As String
        ' Keeps a copy of the current settings so the Catch can put them back if parsing fails
        ' partway through the loop.
        DataRD_temp = DataRD.Clone()
        Dim sValue As FileAttribute
        Dim fileReader As System.IO.StreamReader
        Dim resultText As String
        Dim result1 As String()
        Dim sttcode As Short
        Try

            fileReader = New System.IO.StreamReader(Filename, System.Text.Encoding.GetEncoding("Shift-JIS"))
            resultText = fileReader.ReadToEnd()
            fileReader.Dispose()
            ' Line breaks and commas both act as separators, so a stored value that contains a
            ' comma would shift every later entry by one.
            resultText = resultText.Replace(vbCrLf, ",")
            result1 = resultText.Split(",")


            For lngIndex As Integer = 1 To AdrNo_all
                ' A file with fewer than AdrNo_all fields raises an index error here and ends in
                ' the Catch.
                DataRD(lngIndex - 1) = result1(lngIndex - 1)
            Next
            ' Blanks indices 119 through 133 except index 129; the version slot at index 134 that
            ' SaveFileDT writes is kept.
            For sttcode = 120 To 134
                If sttcode <> 130 Then  'No130 data clear off
                    DataRD(sttcode - 1) = vbNullString
                End If
            Next

            ' As in filesave, the zero value strips the read-only mark.
            sValue = sValue And Not FileAttribute.ReadOnly
            System.IO.File.SetAttributes(Filename, sValue)

            OPUSENew = CShort(DataRD(135))
            SETTYPENew = CShort(DataRD(136))


            Return True

        Catch x As Exception

            'ファイルの読込ができない場合
            DataRD = DataRD_temp.Clone()
            ' Besides restoring DataRD, a failure sets CommState to DOSHOW.
            CommState = CState.DOSHOW
            Return False

        End Try


    End Function
    '**********************************************************************
    '* Name    : resetcom_errormemory                                     *
    'Name      : resetcom_errormemory                                     *
    'Description	: Send Off After Clear Error Display Buffer.            *
    '*           : エラー表示バッファクリア                               *
    '* Argument: None
    '* Return  : None
    '**********************************************************************
    Public Sub resetcom_errormemory()
        Dim u As Long
        ' Closes the Sub_error form before the buffers are emptied.
        Sub_error.Close()

        If errorno > 0 Then
            ' Clears slots 0 through errorno inclusive in the four parallel arrays; when errorno
            ' is 0, nothing is cleared, not even slot 0.
            For u = 0 To errorno
                errorcode(u) = Nothing
                errorkmkstt(u) = Nothing
                errorkmkname(u) = Nothing
                errormemo(u) = Nothing
            Next
            errorno = 0
        End If
    End Sub


    '**********************************************************************
    '* Name    : geterrormemo                                             *
    'Name      : getkmk3errormemo                                         *
    'Description	: Get Input Error Memo In The Case of Monitor.          *
    'Arguments	: sttkmk1 : 1st managing number for EXT ID.	               *
    '*           :	writedata : sent data when read result.	               *
    '*           : EXTID毎に表示エラーメモ取得内                           *
    '* Argument1: sttkmk1   : EXT ID status number                        *
    '* Argument2: writedata : Sending Data                                *
    '* Return   : errmemo   : memo setting value                          *
    '**********************************************************************
    Friend Function geterrormemo(ByVal sttkmk1 As Integer, ByVal writedata As String) As String

        Dim msg As String = Nothing
        Dim errmemo As String = Nothing

        ' Only status number 33 produces a memo; every other value returns Nothing.
        Select Case sttkmk1
            Case 33
                'SET DATA1
                If ((STATUS And 512) = 0) _
                                          And (writedata = "0002") Then
                    ' Reached when STATUS bit 512 is clear and writedata is "0002", for example
                    ' with STATUS = 1024; the two resource texts are joined by a line break.
                    msg = My.Resources.msgbox107 & vbCrLf
                    msg = msg & My.Resources.msgbox104
                    errmemo = msg
                ElseIf ((STATUS And 1024) = 0) _
                    And ((STATUS And 512) = 0) _
                    And (writedata = "0001") _
                    And (OCK.PID <> Ecst._ATStat) Then
                    ' Reached when STATUS bits 1024 and 512 are both clear, writedata is "0001"
                    ' and the PID differs from Ecst._ATStat. With STATUS = 1024 and "0001",
                    ' neither case matches and Nothing is returned. And does not short-circuit, so
                    ' every operand is evaluated.
                    msg = My.Resources.msgbox106 & vbCrLf
                    msg = msg & My.Resources.msgbox105
                    errmemo = msg
                End If
        End Select

        Return errmemo

    End Function

End Module
