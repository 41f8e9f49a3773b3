' Lists the surface bodies of the active Inventor part in a grid, flags names that fail an
' underscore count, and writes edited names back to the bodies. Load adds one row per body with
' its 1-based index, an unticked check cell and its name. Button1 ticks the rows whose names fail
' the check, and Button2 renames the bodies of ticked rows through the stored index. A checkbox
' placed over the grid header ticks or unticks every row and follows the row ticks. Cell
' validation refuses blank or duplicate names before an edit can end.
Partial Public Class Form1
    ''' <summary>
    ''' Set whenever Escape reaches ProcessCmdKey and never reset here, so from then on every dirty
    ''' change of the current cell is committed at once.
    ''' </summary>
    Dim escapePressed As Boolean = False
    Dim headerCheckBox As New System.Windows.Forms.CheckBox()
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Places the header checkbox before the rows are filled.
        Call them_checkbox_vao_tieu_de()
        Dim Part As Inventor.PartDocument
        Part = Globals.g_inventorApplication.ActiveDocument
        Dim partDef = Part.ComponentDefinitions.Item(1)
        If partDef.SurfaceBodies.Count() > 0 Then
            For i = 1 To partDef.SurfaceBodies.Count()
                Dim oItem = partDef.SurfaceBodies.Item(i)

                ' Keeps the body's 1-based index in the first cell, because Button2 uses that
                ' value, not the row position, to find the body.
                DataGridView1.Rows.Add(i, False, oItem.name)
            Next
            DataGridView1.ClearSelection()
        Else
            ' With no bodies the form closes straight after this message.
            MessageBox.Show("No bodies objects yet.", "Autodesk Inventor Professional", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' restore1 appends the current cell's value each time an edit starts, so this list only grows.
    ''' </summary>
    Dim list As New List(Of Object)
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim j As Integer = 0
        Dim rcount As Integer = DataGridView1.Rows.Count
        Dim thongbao1 As String = "There is no wrong name."
        Dim thongbao2 As String = ""

        DataGridView1.ClearSelection()
        ' Clears old ticks so that only this run's failing names stay ticked.
        Call setcheckboxcolumnvalues(False)

        Dim oProgBar As Inventor.ProgressBar

        oProgBar = Globals.g_inventorApplication.CreateProgressBar(True, 0, "Processing ...")

        Dim Part As Inventor.PartDocument
        Part = Globals.g_inventorApplication.ActiveDocument
        Dim partDef = Part.ComponentDefinitions.Item(1)

        For i = 1 To partDef.SurfaceBodies.Count()
            Dim oItem = partDef.SurfaceBodies.Item(i)
            ' A name passes only when CountAll of "_" returns 2; every other name is collected and
            ' its row is ticked.
            If CommandFunctions.CountAll(oItem.name, "_") = 2 Then

            Else
                thongbao2 = thongbao2 & oItem.name & vbNewLine
                ' Row i - 1 because bodies are numbered from 1 and rows from 0; this assumes the
                ' rows are still in body order.
                DataGridView1.Rows(i - 1).Selected = True
                DataGridView1.Rows(i - 1).Cells("CheckBodies").Value = True
            End If
            ' Advances the bar once per body.
            oProgBar.UpdateProgress()
        Next

        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells("CheckBodies").Value = True Then
                j = j + 1
            End If
        Next
        ' The header box is ticked only when every row was flagged, and unticked otherwise.
        If rcount = j Then
            headerCheckBox.Checked = True
        Else
            headerCheckBox.Checked = False
        End If
        oProgBar.Close()
        ' Lists every failing name, one per line, or reports that none failed.
        If thongbao2 <> "" Then
            MsgBox("Wrong name:" & vbLf & thongbao2, vbExclamation, "Autodesk Inventor Professional")
        Else
            MsgBox(thongbao1, vbInformation, "Autodesk Inventor Professional")
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Sets the check cell of every row to the same value.
    ''' </summary>
    Private Sub setcheckboxcolumnvalues(ByVal tf As Boolean)
        For Each datagridviewRow As DataGridViewRow In DataGridView1.Rows
            datagridviewRow.Cells("CheckBodies").Value = tf
        Next
    End Sub


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim j As Integer = 0
        Dim Part As Inventor.PartDocument
        Part = Globals.g_inventorApplication.ActiveDocument
        Dim partDef = Part.ComponentDefinitions.Item(1)


        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells("CheckBodies").Value = True Then
                j = j + 1
            End If
        Next
        ' With nothing ticked, nothing is renamed.
        If j = 0 Then
            MessageBox.Show("Please tick bodies need rename.", "Autodesk Inventor Professional", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim a As Integer

        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells("CheckBodies").Value = True Then

                ' The index stored at load picks the body even when the grid has been re-sorted.
                a = DataGridView1.Rows(i).Cells("STT").Value

                Dim oItem = partDef.SurfaceBodies.Item(a)

                ' Only a name that differs is written; the trimmed text goes to both the body and
                ' the cell, so " A_B_C " becomes "A_B_C" in each.
                If DataGridView1.Rows(i).Cells("NameBodies").Value.ToString() = oItem.name Then

                Else
                    oItem.name = Trim(DataGridView1.Rows(i).Cells("NameBodies").Value.ToString())
                    DataGridView1.Rows(i).Cells("NameBodies").Value = oItem.name
                End If
            End If
        Next
        MessageBox.Show("Done.", "Autodesk Inventor Professional", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Returning True for Escape from a cell's text editor consumes the key, so the grid does not
    ''' cancel the edit; all other keys go to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            escapePressed = True
            Dim box As DataGridViewTextBoxEditingControl = TryCast(Control.FromHandle(msg.HWnd), DataGridViewTextBoxEditingControl)
            If box IsNot Nothing Then
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub them_checkbox_vao_tieu_de()
        ' Row index -1 gives the header cell of the first column; the box is offset 38 and 4
        ' pixels inside it.
        Dim location As Point = DataGridView1.GetCellDisplayRectangle(0, -1, True).Location
        headerCheckBox.Location = New Point(location.X + 38, location.Y + 4)
        headerCheckBox.BackColor = System.Drawing.SystemColors.Control
        headerCheckBox.Size = New Size(16, 16)
        AddHandler headerCheckBox.Click, AddressOf HeaderCheckBox_Clicked
        DataGridView1.Controls.Add(headerCheckBox)
        ' Combined with the Handles clause, this makes DataGridView_CellClick run twice per
        ' content click; each run only recomputes the header tick, so both give the same result.
        AddHandler DataGridView1.CellContentClick, AddressOf DataGridView_CellClick
    End Sub

    Private Sub HeaderCheckBox_Clicked(sender As Object, e As EventArgs)
        ' Ends any open edit first so a check cell still being edited takes the new value.
        DataGridView1.EndEdit()
        For Each datagridviewRow As DataGridViewRow In DataGridView1.Rows
            datagridviewRow.Cells("CheckBodies").Value = headerCheckBox.Checked
        Next
    End Sub
    Private Sub DataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim headerCellChecked As Boolean = True
            For Each datagridviewRow As DataGridViewRow In DataGridView1.Rows
                ' EditedFormattedValue counts the click just made even before it is committed to
                ' Value.
                If Not Convert.ToBoolean(datagridviewRow.Cells("CheckBodies").EditedFormattedValue) Then
                    headerCellChecked = False
                    Exit For
                End If
            Next
            ' The header is ticked only when no row is unticked.
            headerCheckBox.Checked = headerCellChecked
        End If
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        If escapePressed Then
            ' Commits a cell change as soon as it is made, once Escape has been pressed.
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub
    Private Sub DataGridView1_CellValidating(sender As System.Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        Dim i As Integer = 0
        Dim col As String = "NameBodies"
        ' This runs for a cell in any column, but it only checks the row's name: the text being
        ' typed when the name cell itself is left, else the name already held.
        Dim newName As Object = DataGridView1.Rows(e.RowIndex).Cells(col).Value
        If e.ColumnIndex = DataGridView1.Columns(col).Index Then newName = e.FormattedValue
        If newName Is Nothing OrElse Trim(newName.ToString()) = "" Then
            ' Cancelling keeps the cell in edit mode until a non-blank name is typed.
            e.Cancel = True
            MessageBox.Show("Please type name.", "Autodesk Inventor Professional", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Compares with every other row's committed name by exact, case-sensitive text without
        ' trimming; the message appears once for each matching row.
        While i < DataGridView1.Rows.Count

            If DataGridView1.Rows(i).Cells(col).Value IsNot Nothing Then
                If i <> e.RowIndex _
           AndAlso newName.ToString() = DataGridView1.Rows(i).Cells(col).Value.ToString() Then
                    e.Cancel = True

                    MessageBox.Show("This name exist already. please type another.", "Autodesk Inventor Professional", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            i = i + 1
        End While
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

    End Sub

    Public Sub restore1()
        list.Add(DataGridView1.CurrentCell.Value)

    End Sub

    Private Sub DataGridView1_CellBeginEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' Records the cell's value each time editing begins.
        Call restore1()

    End Sub
End Class
