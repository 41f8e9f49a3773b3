' Stand-in for the Autodesk Inventor API: a plain replacement of only the members that ErrorEsc
' and its host program call, so that the add-in builds and runs without Inventor.

Public Class Application
    Public ReadOnly Property ActiveDocument As Document
    Public ReadOnly Property CommandManager As New CommandManager()
    ' The progress bar that was created last.
    Public Property ProgressBar As ProgressBar

    Public Sub New(activeDocument As Document)
        Me.ActiveDocument = activeDocument
    End Sub

    ''' <summary>
    ''' All three arguments are ignored and nothing is displayed here, unlike Inventor, which shows
    ''' a progress bar with the given title and step count; this stub only stores the bar so its
    ''' UpdateProgress count and Close can be checked.
    ''' </summary>
    Public Function CreateProgressBar(displayInStatusBar As Boolean, numberOfSteps As Integer, title As String) As ProgressBar
        ProgressBar = New ProgressBar()
        Return ProgressBar
    End Function
End Class

Public Class Document
End Class

Public Class PartDocument
    Inherits Document
    Public ReadOnly Property ComponentDefinitions As New PartComponentDefinitions()

    ' A part with one component definition whose surface bodies carry the given names.
    Public Sub New(ParamArray bodyNames As String())
        ComponentDefinitions.List.Add(New PartComponentDefinition(bodyNames))
    End Sub
End Class

Public Class PartComponentDefinitions
    Friend ReadOnly List As New List(Of PartComponentDefinition)

    Public ReadOnly Property Item(index As Integer) As PartComponentDefinition
        Get
            Return List(index - 1)
        End Get
    End Property
End Class

Public Class PartComponentDefinition
    Public ReadOnly Property SurfaceBodies As New SurfaceBodies()

    Public Sub New(bodyNames As String())
        For Each bodyName In bodyNames
            SurfaceBodies.List.Add(New SurfaceBody With {.Name = bodyName})
        Next
    End Sub
End Class

Public Class SurfaceBodies
    Friend ReadOnly List As New List(Of SurfaceBody)

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public ReadOnly Property Item(index As Integer) As SurfaceBody
        Get
            Return List(index - 1)
        End Get
    End Property
End Class

Public Class SurfaceBody
    Public Property Name As String
End Class

Public Class ProgressBar
    Public Property Steps As Integer
    Public Property Closed As Boolean

    Public Sub UpdateProgress()
        Steps += 1
    End Sub

    Public Sub Close()
        Closed = True
    End Sub
End Class

Public Interface ApplicationAddInServer
    Sub Activate(addInSiteObject As ApplicationAddInSite, firstTime As Boolean)
    Sub Deactivate()
    Sub ExecuteCommand(commandID As Integer)
    ReadOnly Property Automation As Object
End Interface

Public Class ApplicationAddInSite
    Public ReadOnly Property Application As Application

    Public Sub New(application As Application)
        Me.Application = application
    End Sub
End Class

Public Class CommandManager
    Public ReadOnly Property ControlDefinitions As New ControlDefinitions()
End Class

Public Class ControlDefinitions
    Private ReadOnly byInternalName As New Dictionary(Of String, ButtonDefinition)

    Public Function AddButtonDefinition(displayName As String, internalName As String, classification As CommandTypesEnum, clientId As String) As ButtonDefinition
        byInternalName(internalName) = New ButtonDefinition()
        Return byInternalName(internalName)
    End Function

    Public ReadOnly Property Item(internalName As String) As ButtonDefinition
        Get
            Return byInternalName(internalName)
        End Get
    End Property
End Class

Public Class ButtonDefinition
    Public Event OnExecute(context As NameValueMap)

    ' What Inventor does when the user clicks the button.
    Public Sub Execute()
        RaiseEvent OnExecute(New NameValueMap())
    End Sub
End Class

Public Class NameValueMap
End Class

Public Enum CommandTypesEnum
    kNonShapeEditCmdType
End Enum
