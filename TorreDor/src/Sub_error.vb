''' <summary>
''' Lists recorded errors in a grid, one row per entry, reading the shared 1-based arrays
''' errorkmkstt, errorkmkname, errorcode and errormemo up to errorno. Load first fills errorlist
''' with six resource messages and sets the localized captions, then calls DataGridView1Make, which
''' reads errorlist, so callers of that public method need Load to have run first. Each row gets a
''' three-digit sequence number, an item name resolved from a status code, the error text and an
''' optional memo.
''' </summary>
Public Class Sub_error

    Private Sub Sub_error_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        'リソースからエラー項目を読込
        errorlist = New String() {My.Resources.msg082, My.Resources.msg083, My.Resources.msg084, _
                                  My.Resources.msg085, My.Resources.msg086, My.Resources.msg087}

        'リソースから文字列を読込
        closebut.Text = My.Resources.msg026

        Me.Text = My.Resources.msg080
        ' Column order is fixed: 0 sequence number, 1 item name, 2 error text, 3 memo.
        DataGridView1.Columns(0).HeaderText = My.Resources.msg088
        DataGridView1.Columns(1).HeaderText = My.Resources.msg090
        DataGridView1.Columns(2).HeaderText = My.Resources.msg089
        DataGridView1.Columns(3).HeaderText = My.Resources.msg092

        DataGridView1Make()

    End Sub

    Public Sub DataGridView1Make()
        'DataGridView1クリア
        DataGridView1.Rows.Clear()

        ' A runtime error in the build, such as an error code outside 1 to 6, skips only the
        ' failing statement and the loop goes on, so a row can be left partly filled.
        On Error GoTo L1

        ' With errorno zero or below the grid stays empty after the clear.
        If errorno > 0 Then

            With DataGridView1

                Dim I As Integer = 0
                For I = 0 To errorno - 1

                    '行を追加
                    .Rows.Add()

                    'エラーNo.
                    .Rows(I).Cells(0).Value = (Microsoft.VisualBasic.Right(("0000" & (I + 1).ToString), 3))

                    'KMK項目
                    If errorkmkstt(I + 1) = &H21 Then
                        DataGridView1(1, I).Value = errorkmkname(I + 1)
                    Else
                        '002が無いため補正する
                        Select Case errorkmkstt(I + 1)

                            Case Is < &H76  'B0以前

                                ' GetString returns Nothing for a missing key, so the cell is left
                                ' blank.
                                If My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1), "000")) = Nothing Then
                                    DataGridView1.Item(1, I).Value = ""
                                Else
                                    ' Statuses below &H73 use their own number, e.g. &H10 gives
                                    ' btn016; &H73 to &H75 (115 to 117) shift up by 9 to btn124 to
                                    ' btn126.
                                    If errorkmkstt(I + 1) < &H73 Then
                                        DataGridView1.Item(1, I).Value = My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1), "000"))
                                    Else
                                        DataGridView1.Item(1, I).Value = _
                                            My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) + 9, "000"))

                                    End If

                                End If

                            Case Else

                                Select Case errorkmkstt(I + 1)
                                    ' &H76 and &H77 (118, 119) shift up by 4 to btn122 and btn123.
                                    Case &H76, &H77
                                        If My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) + 4, "000")) = Nothing Then
                                            DataGridView1.Item(1, I).Value = ""
                                        Else
                                            DataGridView1.Item(1, I).Value = _
                                                    My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) + 4, "000"))
                                        End If

                                    ' &H8A to &H8C (138 to 140) shift down by 14 to btn124 to
                                    ' btn126, sharing names with &H73 to &H75.
                                    Case &H8A, &H8B, &H8C
                                        If My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) - 14, "000")) = Nothing Then
                                            DataGridView1.Item(1, I).Value = ""
                                        Else
                                            DataGridView1.Item(1, I).Value = _
                                                    My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) - 14, "000"))
                                        End If

                                    ' &H8D (141) minus 14 is 127, so the key checked and the one
                                    ' shown are both btn127.
                                    Case Is = &H8D
                                        If My.Resources.ResourceManager.GetString("btn" & Format(errorkmkstt(I + 1) - 14, "000")) = Nothing Then
                                            DataGridView1.Item(1, I).Value = ""
                                        Else
                                            DataGridView1.Item(1, I).Value = _
                                                    My.Resources.ResourceManager.GetString("btn127")
                                        End If

                                    ' Other statuses from &H76 up, e.g. &H80, have no mapping and
                                    ' show blank.
                                    Case Else
                                        DataGridView1.Item(1, I).Value = ""

                                End Select

                        End Select
                    End If

                    'Error data item
                    DataGridView1(2, I).Value = errorlist(Val((CDbl(errorcode(I + 1)) - 1)))

                    ' Without a memo the fourth cell stays empty.
                    If Not (errormemo(I + 1) Is Nothing) Then
                        'エラーメモ
                        DataGridView1(3, I).Value = errormemo(I + 1)
                    End If

                    '行の高さを指定
                    .Rows(I).Height = 35

                Next I

                .ColumnHeadersHeight = 40 '今は2行

            End With

        End If

        ' Keeps the normal path from running into the error handler below.
        Exit Sub

L1:
        Resume Next
    End Sub

    Private Sub closebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click

        '元の画面に戻る
        Me.Close()

    End Sub

End Class
