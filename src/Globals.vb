Public Module Globals
    ' The Inventor application that the add-in was activated in.
    Public g_inventorApplication As Inventor.Application
End Module
