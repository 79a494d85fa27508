' Handles clicks on the main form's item buttons by opening one of two pop-up windows for the
' clicked item. The item number comes from the button's name. That number indexes the Com_Sbt
' attribute table directly, and the DataRD values and BCSLbl labels at one lower. A field of the
' Com_Sbt word picks the window: zero opens the numeric edit window Subdisp_set, and any other
' value opens the choice window SubDisp_Select. Bit &H2000 then lays Subdisp_set out either for
' minute and second entry or for a single value.
Partial Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While onlining_error is True the click is refused with a message, before the sender is even
    ''' read.
    ''' </summary>
    Private Sub BCSButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If (onlining_error) Then
            MsgBox(My.Resources.msgbox061, MsgBoxStyle.OkOnly, My.Resources.msg000)
            Return
        End If

        Dim WORD_WORK1_UNS As Short
        Dim WORD_TYPE_UNS As UInt16
        Dim NAME_STR As String

        NAME_STR = CType(sender, Button).Name
        ' Val reads characters 8 to 10 of the button name, so "045" there gives item 45; Val stops
        ' at the first character that cannot be part of a number.
        WORD_TYPE_UNS = CType(Val(Mid(NAME_STR, 8, 3)), UInt16)
        ' Item 118 is redirected to 141, so that button shows and edits the attributes and data of
        ' item 141.
        If WORD_TYPE_UNS = 118 Then WORD_TYPE_UNS = 141
        ' Only bits 8 to 12 of the attribute word are kept before RollRight by 8, so any word with
        ' those bits all clear yields 0 and leads to the edit window.
        WORD_WORK1_UNS = CType(RollRight(Com_Sbt(WORD_TYPE_UNS) And &H1F00, 8), Short)

        Select Case WORD_WORK1_UNS
            Case 0
                '   データ編集インターフェース表示
                Subdisp_set.Close()

                ' chart_set is reset to 0 every time the edit window is prepared.
                chart_set = 0

                ' A set &H2000 bit means a time entered as minutes and seconds; a clear bit means
                ' one value typed into txtSetDisp.
                Select Case Com_Sbt(WORD_TYPE_UNS) And &H2000
                    Case &H2000
                        '   下段テキストボックス表示
                        Subdisp_set.txtMin.Visible = True
                        Subdisp_set.txtSec.Visible = True
                        Subdisp_set.txtSetDisp.Visible = False
                        Subdisp_set.lblNiten.Visible = True
                        '   バックアップデータ表示
                        If WORD_TYPE_UNS = 7 Or
                           WORD_TYPE_UNS = 10 Or
                           WORD_TYPE_UNS = 13 Or
                           WORD_TYPE_UNS = 16 Or
                           WORD_TYPE_UNS = 19 Or
                           WORD_TYPE_UNS = 22 Or
                           WORD_TYPE_UNS = 25 Or
                           WORD_TYPE_UNS = 28 Or
                           WORD_TYPE_UNS = 31 Then

                            ' For items 7, 10 and every third item up to 31, a stored -1 means no
                            ' value: the label shows dashes and both time boxes "--". The time
                            ' button is enabled for these items only.
                            If DataRD(WORD_TYPE_UNS - 1) = -1 Then
                                Subdisp_set.lblValue.Text = "---- " & BCSLbl(WORD_TYPE_UNS - 1).Text
                                Subdisp_set.txtValue.Text = CStr(-1)
                                Subdisp_set.txtMin.Text = "--"
                                Subdisp_set.txtSec.Text = "--"
                            Else
                                Subdisp_set.lblValue.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), False) & " " & BCSLbl(WORD_TYPE_UNS - 1).Text
                                ' DataRD holds a total in seconds, so 125 splits by integer
                                ' division and remainder by 60 into "02" and "05".
                                Subdisp_set.txtMin.Text = Format(DataRD(WORD_TYPE_UNS - 1) \ 60, "00")
                                Subdisp_set.txtSec.Text = Format(DataRD(WORD_TYPE_UNS - 1) Mod 60, "00")
                                Subdisp_set.txtValue.Text = DataRD(WORD_TYPE_UNS - 1).ToString
                            End If
                            Subdisp_set.cmdtimebut.Enabled = True
                        Else
                            Subdisp_set.lblValue.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), False) & " " & BCSLbl(WORD_TYPE_UNS - 1).Text
                            Subdisp_set.txtMin.Text = Format(DataRD(WORD_TYPE_UNS - 1) \ 60, "00")
                            Subdisp_set.txtSec.Text = Format(DataRD(WORD_TYPE_UNS - 1) Mod 60, "00")
                            Subdisp_set.txtValue.Text = DataRD(WORD_TYPE_UNS - 1).ToString
                            Subdisp_set.cmdtimebut.Enabled = False
                        End If
                        ' Both time branches get the MakeHani range text and the item number, and
                        ' the sign and decimal-point buttons stay disabled for time entry.
                        Subdisp_set.lblRange.Text = MakeHani(WORD_TYPE_UNS)
                        Subdisp_set.txtnCom.Text = WORD_TYPE_UNS.ToString
                        Subdisp_set.cmdSign.Enabled = False
                        Subdisp_set.cmdTen.Enabled = False

                        Subdisp_set.txtMin.Select()
                        ' Modified is set True before any typing, as though the user had already
                        ' edited the minutes box.
                        Subdisp_set.txtMin.Modified = True
                    Case 0
                        '   下段テキストボックス非表示
                        Subdisp_set.txtMin.Visible = False
                        Subdisp_set.txtSec.Visible = False
                        Subdisp_set.txtSetDisp.Visible = True

                        Subdisp_set.lblNiten.Visible = False
                        '   バックアップデータ表示
                        If WORD_TYPE_UNS = 39 Or
                       WORD_TYPE_UNS = 51 Then
                            ' For items 39 and 51 a stored 0 is shown as 0.5, and the
                            ' decimal-point button is always enabled.
                            If DataRD(WORD_TYPE_UNS - 1) = 0 Then
                                Subdisp_set.lblValue.Text = "0.5 " & BCSLbl(WORD_TYPE_UNS - 1).Text
                                Subdisp_set.txtValue.Text = "0.5"
                                Subdisp_set.txtSetDisp.Text = "0.5"

                            Else
                                Subdisp_set.lblValue.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), False) & " " & BCSLbl(WORD_TYPE_UNS - 1).Text
                                Subdisp_set.txtValue.Text = DataRD(WORD_TYPE_UNS - 1).ToString
                                Subdisp_set.txtSetDisp.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), True)
                            End If
                            Subdisp_set.lblRange.Text = MakeHani(WORD_TYPE_UNS)
                            Subdisp_set.cmdTen.Enabled = True
                        Else

                            Subdisp_set.lblValue.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), False) & " " & BCSLbl(WORD_TYPE_UNS - 1).Text

                            Subdisp_set.lblRange.Text = MakeHani(WORD_TYPE_UNS)
                            ' For the other items the decimal-point button is enabled only when
                            ' OCK.SHI.DigitSet is nonzero.
                            Subdisp_set.cmdTen.Enabled = IIf(OCK.SHI.DigitSet <> 0, True, False)

                            Subdisp_set.txtValue.Text = DataRD(WORD_TYPE_UNS - 1).ToString
                            Subdisp_set.txtSetDisp.Text = MakeText(WORD_TYPE_UNS, DataRD(WORD_TYPE_UNS - 1), True)
                        End If
                        Subdisp_set.txtnCom.Text = WORD_TYPE_UNS.ToString
                        ' The sign button is always enabled for item 103; for other items, only
                        ' when OCK.SHI.LowSet is negative.
                        If WORD_TYPE_UNS = 103 Then
                            Subdisp_set.cmdSign.Enabled = True
                        Else
                            Subdisp_set.cmdSign.Enabled = IIf(OCK.SHI.LowSet >= 0, False, True)
                        End If
                        Subdisp_set.txtSetDisp.Select()
                        Subdisp_set.txtSetDisp.Modified = True
                        Subdisp_set.cmdtimebut.Enabled = False
                End Select
                ' Subdisp_set was closed at the start of this case and is shown again only once
                ' all its controls are filled.
                Subdisp_set.Show()

            Case Else
                '   データ変更インターフェース表示

                SubDisp_Select.Close()
                ' The choice window is filled with the stored value, with the MakeHani text as its
                ' group title, and with the item number.
                SubDisp_Select.TxtValue.Text = DataRD(WORD_TYPE_UNS - 1)
                SubDisp_Select.GrBoxName.Text = MakeHani(WORD_TYPE_UNS)
                SubDisp_Select.TxtnCom.Text = WORD_TYPE_UNS.ToString
                If Subdisp_set.Visible Then
                    ' closesubdisp_set_flg is True only during this Close of an open edit window,
                    ' and is False again before SubDisp_Select is shown.
                    closesubdisp_set_flg = True
                    Subdisp_set.Close()
                    closesubdisp_set_flg = False
                End If
                SubDisp_Select.Show()
        End Select

    End Sub
End Class
