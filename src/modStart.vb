''' <summary>
''' Entry point: runs frmMT0520_K as the application's main form.
''' </summary>
Module modStart

    Sub Main()
        Application.Run(New frmMT0520_K())
    End Sub

End Module
