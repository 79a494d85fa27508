' Exposes one public Comcheck instance that the whole project shares.
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports Microsoft.Reporting.WinForms
Imports Shinko_V200

Partial Module Header
    ''' <summary>
    ''' Module fields are created once, so every caller uses this same object.
    ''' </summary>
    Public Comchk As Comcheck = New Comcheck
End Module
