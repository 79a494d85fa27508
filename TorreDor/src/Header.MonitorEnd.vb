' Shuts down monitoring by closing the serial port when its status bit or handle check shows it
' open, then releases the port and the main form's custom controls, and always ends the program.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Reporting

Partial Module Header

#Region "ïœêîê∫åæ"

#End Region

    '//=================================================================================
    '//ã@â\ÅFÉÇÉjÉ^ÉäÉìÉOèIóπèàóù
    '//çÏê¨ì˙ÅFÅ`
    '//à¯êîÅFÅ`
    '//ñﬂÇËílÅF 
    '//íçà”éñçÄÅF 
    '//=================================================================================
    Public Sub Monitor_end()
        ' Exceptions are swallowed, but the Finally block's End still stops the process.
        Try
            ' RS232Cÿí[
            If (ComStat And 1) <> 0 Then
                BCSPort.PortClose()
            End If

            ' The flag is set only while the handle check and close run.
            offline_flg = True
            If Comchk.ComHandleChk() = True Then
                BCSPort.PortClose()
            End If
            offline_flg = False
            BCSPort = Nothing

            ' àÍóóâÊñ ópÉJÉXÉ^ÉÄÉRÉìÉgÉçÅ[Éââï˙
            My.Forms.MainDisp.UctRemove()

        Catch ex As Exception

        Finally
            End
        End Try
    End Sub

End Module
