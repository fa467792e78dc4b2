''' <summary>
''' Creates the shared registration checker, sets its expression, then runs the main form.
''' </summary>
Module Program

    Public reg As HandangoRegistration

    Sub Main()
        reg = New HandangoRegistration
        reg.Expression = "i 0 == 86 * key + c 4 * +"
        System.Windows.Forms.Application.Run(New MainForm)
    End Sub

End Module
