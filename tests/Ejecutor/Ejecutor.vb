' Test helper: "Ejecutor.exe Routine [arguments]" calls Funciones.Routine(arguments) once.
Module Ejecutor
    Sub Main(ByVal args() As String)
        Dim argumentos(args.Length - 2) As Object
        Array.Copy(args, 1, argumentos, 0, args.Length - 1)
        Microsoft.VisualBasic.Interaction.CallByName(New SWSolletoIntermedia.Funciones, args(0), Microsoft.VisualBasic.CallType.Method, argumentos)
    End Sub
End Module
