' The "new version" that the update test serves: started, it writes to the file named by
' PROGRAMA_NUEVO_MARCA, so the test sees that the program started it.
Module ProgramaNuevo
    Sub Main()
        System.IO.File.WriteAllText(System.Environment.GetEnvironmentVariable("PROGRAMA_NUEVO_MARCA"), "arrancado")
    End Sub
End Module
