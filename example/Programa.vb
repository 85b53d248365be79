' Runs one action of ZalraDor: mono Ejemplo.exe "Accion=TIMBRAR|User=...|pwd=...|ModoPruebas=1|RutaArchivo=..."

Module Programa
    Sub Main(ByVal args() As String)
        ' Only args(0) is read, so the whole pipe-separated string must be one quoted argument;
        ' with no arguments this line throws IndexOutOfRangeException.
        Dim edicom As New ZalraDor.Edicom(args(0))
        edicom.AsignarAccion()
        Console.WriteLine("Ack: " & edicom.Ack)
        Console.WriteLine("CodigoError: " & edicom.CodigoError)
        Console.WriteLine("DescripcionError: " & edicom.DescripcionError)
        Console.WriteLine("Text: " & edicom.Text)
    End Sub
End Module
