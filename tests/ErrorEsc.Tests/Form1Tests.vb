''' <summary>
''' Drives Form1 through the stub Inventor classes and checks what it shows, ticks, selects and
''' writes back to the part. Each test first activates a new StandardAddInServer on a fresh stub
''' Application, which replaces the shared g_inventorApplication; the tests then read the part and
''' progress bar through that global, so they rely on the assembly-wide setting that turns off
''' parallel test runs. Forms are opened with Show so the test thread can press buttons and raise
''' grid events itself. A Boxes instance, given the form under test as the form to keep, closes each
''' message box by timer and collects its text for the assertions.
''' </summary>
Public Class Form1Tests
    ' Activates the add-in on a part whose bodies carry the given names.
    Private Shared Function Activated(ParamArray bodyNames As String()) As Inventor.Application
        Dim app As New Inventor.Application(New Inventor.PartDocument(bodyNames))
        ' The server object is discarded, because activation's effects outlive it: the global and
        ' the registered "ErrorEsc" button.
        Call New StandardAddInServer().Activate(New Inventor.ApplicationAddInSite(app), True)
        Return app
    End Function

    Private Shared Function Shown(ParamArray bodyNames As String()) As Form1
        Activated(bodyNames)
        Dim form As New Form1()
        ' Show does not block, unlike the add-in's ShowDialog, so the form is left open for the
        ' test to drive.
        form.Show()
        Return form
    End Function

    Private Shared Function Cells(form As Form1, column As String) As String()
        Return form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(column).Value)).ToArray()
    End Function

    Private Shared Function BodyNames() As String()
        ' The names come from the stub part, not from the grid, so they show what Rename actually
        ' wrote.
        Dim bodies = CType(g_inventorApplication.ActiveDocument, Inventor.PartDocument).ComponentDefinitions.Item(1).SurfaceBodies
        Return Enumerable.Range(1, bodies.Count).Select(Function(i) bodies.Item(i).Name).ToArray()
    End Function

    ' Calls one of a control's protected On... handlers, as a mouse or key event does.
    Private Shared Sub Raise(target As Control, handler As String, args As EventArgs)
        ' GetMethod with NonPublic and Instance finds a protected On... method on the control's
        ' runtime type; a wrong handler name makes GetMethod return Nothing and Invoke then
        ' throws.
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ' Clicks a row's box in the grid.
    Private Shared Sub ClickBox(form As Form1, row As Integer)
        Dim box = form.DataGridView1.GetCellDisplayRectangle(1, row, False)
        ' The click lands at the centre of the cell's full rectangle, for example X 100 and width
        ' 50 give X 125.
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
        ' Down, click and up are raised in that order so that the grid sees a complete click.
        For Each handler In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            Raise(form.DataGridView1, handler, args)
        Next
    End Sub

    Private Shared Function Header(form As Form1) As CheckBox
        ' Single fails the test unless exactly one CheckBox sits inside the grid.
        Return form.DataGridView1.Controls.OfType(Of CheckBox)().Single()
    End Function

    <Fact>
    Sub ActivatingTheAddInAndRunningItsButtonOpensTheDialogOnThePart()
        Dim app = Activated("Body_A_1", "Plate2")
        Assert.Same(app, g_inventorApplication)
        Using boxes As New Boxes()
            ' Execute returns only after Boxes closes the open dialog, which, since nothing is
            ' kept, lands in Closed.
            app.CommandManager.ControlDefinitions.Item("ErrorEsc").Execute()
            Assert.Equal({"Body_A_1", "Plate2"}, Cells(Assert.IsType(Of Form1)(boxes.Closed.Single()), "NameBodies"))
        End Using
    End Sub

    <Fact>
    Sub LoadListsOneUntickedRowPerBodyAndClosesOnAPartWithoutBodies()
        Using form = Shown("Body_A_1", "Plate2")
            Assert.Equal({"1", "2"}, Cells(form, "STT"))
            Assert.Equal({"False", "False"}, Cells(form, "CheckBodies"))
            Assert.Equal({"Body_A_1", "Plate2"}, Cells(form, "NameBodies"))
        End Using
        ' With no bodies, the only message says so and Closed stays empty, so no form remains open
        ' for Boxes to close.
        Dim app = Activated()
        Using boxes As New Boxes()
            app.CommandManager.ControlDefinitions.Item("ErrorEsc").Execute()
            Assert.Equal({"No bodies objects yet."}, boxes.Texts)
            Assert.Empty(boxes.Closed)
        End Using
    End Sub

    <Fact>
    Sub CheckTicksAndSelectsExactlyTheWrongNamesAndListsThem()
        Using form = Shown("Body_A_1", "Plate2", "Rib_B_2_x"), boxes As New Boxes(form)
            ' Row 0 holds a right name, so its tick being cleared shows that Check also unticks
            ' rows.
            form.DataGridView1.Rows(0).Cells("CheckBodies").Value = True
            form.Button1.PerformClick()
            Assert.Equal({"False", "True", "True"}, Cells(form, "CheckBodies"))
            Assert.Equal({False, True, True}, form.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Selected))
            ' In these tests the names treated as right, Body_A_1 and Rib_B_2, both have exactly
            ' two underscores, while Plate2 has none and Rib_B_2_x has three.
            Assert.Equal({"Wrong name:" & vbLf & "Plate2" & vbNewLine & "Rib_B_2_x" & vbNewLine}, boxes.Texts)
            Assert.False(Header(form).Checked)
            ' Three bodies give three UpdateProgress calls.
            Assert.Equal(3, g_inventorApplication.ProgressBar.Steps)
            Assert.True(g_inventorApplication.ProgressBar.Closed)
        End Using
    End Sub

    <Fact>
    Sub CheckTicksTheHeaderWhenAllAreWrongAndSaysSoWhenNoneIs()
        Using form = Shown("Plate2", "Rib_B_2_x"), boxes As New Boxes(form)
            form.Button1.PerformClick()
            ' Every name is wrong, so every row is ticked and the header box is ticked too.
            Assert.True(Header(form).Checked)
        End Using
        Using form = Shown("Body_A_1", "Rib_B_2"), boxes As New Boxes(form)
            form.Button1.PerformClick()
            Assert.Equal({"There is no wrong name."}, boxes.Texts)
            Assert.Equal({"False", "False"}, Cells(form, "CheckBodies"))
        End Using
    End Sub

    <Fact>
    Sub NameRuleCountsEveryUnderscore()
        Assert.Equal(0, CountAll("Plate2", "_"))
        Assert.Equal(2, CountAll("Body_A_1", "_"))
        Assert.Equal(3, CountAll("Rib_B_2_x", "_"))
        ' Adjacent underscores each count: "Rib__2" has 6 characters and 4 without them, so (6 -
        ' 4) \ 1 = 2.
        Assert.Equal(2, CountAll("Rib__2", "_"))
    End Sub

    <Fact>
    Sub RenameGivesTickedChangedRowsTheirTrimmedTextAndNeedsATick()
        Using form = Shown("Plate2", "Rib", "Body_A_1"), boxes As New Boxes(form)
            Dim rows = form.DataGridView1.Rows
            rows(0).Cells("NameBodies").Value = "  Plate_2_x "
            rows(1).Cells("NameBodies").Value = "Rib_B_2"
            ' With no row ticked, Rename only asks for a tick and leaves the part unchanged.
            form.Button2.PerformClick()
            Assert.Equal({"Please tick bodies need rename."}, boxes.Texts)
            Assert.Equal({"Plate2", "Rib", "Body_A_1"}, BodyNames())
            rows(0).Cells("CheckBodies").Value = True
            rows(2).Cells("CheckBodies").Value = True
            form.Button2.PerformClick()
            ' Only row 0 is both ticked and changed, so only its trimmed text reaches the part;
            ' row 1's unticked edit stays in the grid alone, and ticked but unchanged row 2 keeps
            ' its name.
            Assert.Equal({"Plate_2_x", "Rib", "Body_A_1"}, BodyNames())
            Assert.Equal({"Plate_2_x", "Rib_B_2", "Body_A_1"}, Cells(form, "NameBodies"))
            Assert.Equal("Done.", boxes.Texts.Last())
        End Using
    End Sub

    <Fact>
    Sub CloseClosesTheDialog()
        Using form = Shown("Plate2")
            form.Button3.PerformClick()
            Assert.False(form.Visible)
        End Using
    End Sub

    <Fact>
    Sub HeaderBoxTicksAllRowsAndIsTickedOnceAllRowsAre()
        Using form = Shown("Plate2", "Rib", "Body_A_1")
            Raise(Header(form), "OnClick", EventArgs.Empty)
            Assert.Equal({"True", "True", "True"}, Cells(form, "CheckBodies"))
            ' A second header click clears every tick.
            Raise(Header(form), "OnClick", EventArgs.Empty)
            Assert.Equal({"False", "False", "False"}, Cells(form, "CheckBodies"))
            For row = 0 To 2
                Assert.False(Header(form).Checked)
                ' The header box must stay unticked until the last row's box is clicked.
                ClickBox(form, row)
            Next
            Assert.True(Header(form).Checked)
        End Using
    End Sub

    <Fact>
    Sub LeavingANameCellWithATakenOrNoNameKeepsTheUserThere()
        Using form = Shown("Plate2", "Rib", "Body_A_1"), boxes As New Boxes(form)
            Dim grid = form.DataGridView1
            ' "Plate2" is already row 0's name and "" is no name, so each time the move to row 2
            ' is refused and row 1 stays current.
            For Each typed In {"Plate2", ""}
                grid.CurrentCell = grid.Rows(1).Cells("NameBodies")
                grid.BeginEdit(True)
                grid.EditingControl.Text = typed
                grid.CurrentCell = grid.Rows(2).Cells("NameBodies")
                Assert.Equal(1, grid.CurrentCell.RowIndex)
            Next
            Assert.Equal({"This name exist already. please type another.", "Please type name."}, boxes.Texts)
        End Using
    End Sub

    <Fact>
    Sub EscapeKeepsTheEditorAndFromThenOnEditsAreCommittedAsTyped()
        Using form = Shown("Plate2", "Rib"), boxes As New Boxes(form)
            Dim grid = form.DataGridView1
            grid.CurrentCell = grid.Rows(0).Cells("NameBodies")
            grid.BeginEdit(True)
            Dim editor = grid.EditingControl
            editor.Text = "Plate_2"
            ' What the grid raises when the editor's text changes.
            Raise(grid, "OnCurrentCellDirtyStateChanged", EventArgs.Empty)
            ' The cell still holds the old name, so this text change has not been committed yet.
            Assert.Equal("Plate2", grid.CurrentCell.Value)
            ' &H100 is the Windows key-down message; True means Escape was handled before the grid
            ' could cancel the edit.
            Assert.True(editor.PreProcessMessage(Message.Create(editor.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)))
            Assert.True(grid.IsCurrentCellInEditMode)
            Assert.Equal("Plate_2", editor.Text)
            editor.Text = "Plate_2_x"
            Raise(grid, "OnCurrentCellDirtyStateChanged", EventArgs.Empty)
            ' After Escape, the next text change is committed to the cell at once.
            Assert.Equal("Plate_2_x", grid.CurrentCell.Value)
        End Using
    End Sub
End Class
