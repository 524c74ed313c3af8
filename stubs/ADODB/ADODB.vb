' Stand-in for the ADODB COM library (ActiveX Data Objects), which cannot be had here.
' UpdateDatabase only declares fields of these types and never uses them.
Namespace Global.ADODB

    Public Class Connection
    End Class

    Public Class Recordset
    End Class

End Namespace
