' Stand-in for Inventor itself: opens a part whose surface bodies carry the names given on the
' command line, loads the add-in, runs its button and prints the bodies' names once the dialog closes.
Module Program
    Sub Main(bodyNames As String())
        Dim part As New Inventor.PartDocument(bodyNames)
        Dim site As New Inventor.ApplicationAddInSite(New Inventor.Application(part))
        Dim server As Inventor.ApplicationAddInServer = New ErrorEsc.StandardAddInServer()
        server.Activate(site, True)
        site.Application.CommandManager.ControlDefinitions.Item("ErrorEsc").Execute()
        Dim bodies = part.ComponentDefinitions.Item(1).SurfaceBodies
        For i = 1 To bodies.Count
            Console.WriteLine(bodies.Item(i).Name)
        Next
        server.Deactivate()
    End Sub
End Module
