' Stand-in for the Silverlight plug-in: it creates the application and hands it the console
' (Application.Run in stubs/Silverlight does the rest).
Module Host
    Sub Main()
        Call New SL4_NavigationPageSlideIn.App().Run(Console.In)
    End Sub
End Module
