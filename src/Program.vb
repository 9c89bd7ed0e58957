' Start of the program: opens the main window
Module Program
    Sub Main()
        Application.Run(New Form1())
    End Sub
End Module
