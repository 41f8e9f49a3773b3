' The add-in's server: Inventor creates it, activates it and runs its button.
<Guid("07D5E37C-9F1F-4ECE-8CD1-3605F521A231"), ProgId("ErrorEsc.StandardAddInServer")>
Public Class StandardAddInServer
    Implements Inventor.ApplicationAddInServer

    ''' <summary>
    ''' WithEvents lets the Handles clause on m_button_OnExecute follow whatever button is assigned
    ''' here, and setting it to Nothing in Deactivate detaches that handler.
    ''' </summary>
    Private WithEvents m_button As Inventor.ButtonDefinition

    Public Sub Activate(addInSiteObject As Inventor.ApplicationAddInSite, firstTime As Boolean) Implements Inventor.ApplicationAddInServer.Activate
        g_inventorApplication = addInSiteObject.Application
        ' The global must already be set, since the button is created through its CommandManager;
        ' the internal name "ErrorEsc" is the key that the host and the tests later pass to
        ' ControlDefinitions.Item to click it.
        m_button = g_inventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition("ErrorEsc", "ErrorEsc", Inventor.CommandTypesEnum.kNonShapeEditCmdType, "{07D5E37C-9F1F-4ECE-8CD1-3605F521A231}")
    End Sub

    Private Sub m_button_OnExecute(context As Inventor.NameValueMap) Handles m_button.OnExecute
        Dim form As New Form1()
        ' ShowDialog blocks, so a click returns only after the form is closed.
        form.ShowDialog()
    End Sub

    Public Sub Deactivate() Implements Inventor.ApplicationAddInServer.Deactivate
        m_button = Nothing
        g_inventorApplication = Nothing
    End Sub

    Public Sub ExecuteCommand(commandID As Integer) Implements Inventor.ApplicationAddInServer.ExecuteCommand
    End Sub

    Public ReadOnly Property Automation As Object Implements Inventor.ApplicationAddInServer.Automation
        Get
            Return Nothing
        End Get
    End Property
End Class
