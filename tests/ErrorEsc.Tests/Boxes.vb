<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Closes the message boxes that a job opens while it runs, and keeps what they said. Any other
' form that is not kept is closed too, once no message box is open, and kept in Closed.
Friend Class Boxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Public ReadOnly Closed As New List(Of Form)
    Private ReadOnly keep As Form()
    Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New(ParamArray keep As Form())
        Me.keep = keep
        AddHandler timer.Tick, AddressOf CloseForms
        timer.Start()
    End Sub

    Private Sub CloseForms(sender As Object, e As EventArgs)
        Dim open = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not keep.Contains(f)).ToList()
        Dim field = Function(f As Form) f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim said = open.Where(Function(f) field(f) IsNot Nothing).ToList()
        For Each f In If(said.Count > 0, said, open)
            If said.Count > 0 Then Texts.Add(CStr(field(f).GetValue(f))) Else Closed.Add(f)
            f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
