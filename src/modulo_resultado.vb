Module modulo_resultado
    ' The report that the parsers write and frm_resultado shows.
    Public mensaje As String
End Module
