Imports System.Drawing.Printing
''' <summary>
''' Module members are shared, so callers need no instance.
''' </summary>
Module modDefPrinter

    Public Sub SetWinDefaultPrinter(ByVal strPrinterName As String)
    End Sub

End Module
