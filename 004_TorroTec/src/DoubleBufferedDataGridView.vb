Imports System.Windows.Forms
Imports System.Threading

Public Class DoubleBufferedDataGridView
    Inherits DataGridView

    ''' <summary>
    ''' EditOnEnter starts editing as soon as a cell becomes current.
    ''' </summary>
    Public Sub New()
        DoubleBuffered = True
        Me.EditMode = DataGridViewEditMode.EditOnEnter
    End Sub

    ''' <summary>
    ''' Mono's grid binds anew, with new columns, when its handle is created: the settings made on
    ''' the columns of a grid bound before it had a handle are lost, and the cell being edited is
    ''' committed again, which raises CellValueChanged for a value that did not change. So the
    ''' handle is made before a data source is bound.
    ''' </summary>
    Public Shadows Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(value As Object)
            If Not IsHandleCreated Then CreateHandle()
            MyBase.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Enter moves to the next cell rather than the next row. Other modifiers, such as Ctrl+Enter,
    ''' pass through unchanged.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean

        ' ! note: normally, the Enter key should be treated as a Tab key on the datagridview.
        ' ! note: shift-enter is treated as shift-tab.
        If keyData = (Keys.Enter Or Keys.Shift) Then
            keyData = Keys.Tab Or Keys.Shift
        ElseIf keyData = (Keys.Enter) Then
            keyData = Keys.Tab
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Mono will not hide the row at the currency manager's position, even with no current cell, so
    ''' that position first moves on to a later row (or the first) and the selection this makes is
    ''' cleared. The last row stays shown when all the rows before it are hidden.
    ''' </summary>
    Public Sub SetRowVisible(row As DataGridViewRow, visible As Boolean)
        Dim manager As BindingManagerBase = BindingContext(DataSource, DataMember)
        If Not visible AndAlso manager.Position = row.Index Then
            manager.Position = If(row.Index + 1 < RowCount, row.Index + 1, 0)
            ClearSelection()
            CurrentCell = Nothing
        End If
        If visible OrElse manager.Position <> row.Index Then row.Visible = visible
    End Sub

    Public Sub CopyDataGridToClipboard()
        ' Copy the DataGridView to the clipboard.

        ' Put the DataGridView's data into a DataObject.
        Dim builder As New Text.StringBuilder
        ' At least one column must be visible; otherwise c is Nothing here. Columns follow display
        ' order, and hidden columns are skipped.
        Dim c As DataGridViewColumn = Me.Columns.GetFirstColumn(DataGridViewElementStates.Visible)

        ' prepare the column headings in a new string
        Do
            ' remove the carriage returns in the header text
            builder.AppendFormat("{0}{1}", c.HeaderText.Replace(vbCrLf, " ").Replace(vbCr, " "), vbTab)
            c = Me.Columns.GetNextColumn(c, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
        Loop While c IsNot Nothing

        ' remove last tab
        builder = builder.Remove(builder.Length - 1, 1)
        ' Rows includes the new-row placeholder when AllowUserToAddRows is on, which gives a line
        ' of empty cells.
        builder.AppendLine()

        ' iterate through each row and column combination, adding its values to a new string
        For Each row As DataGridViewRow In Me.Rows
            c = Me.Columns.GetFirstColumn(DataGridViewElementStates.Visible)

            Do
                ' Cells with no value become empty text, but their tab is still added so the
                ' columns stay aligned.
                If row.Cells(c.Index).Value IsNot Nothing Then builder.Append(row.Cells(c.Index).Value.ToString)
                builder.Append(vbTab)
                c = Me.Columns.GetNextColumn(c, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            Loop While c IsNot Nothing

            ' remove last tab
            builder = builder.Remove(builder.Length - 1, 1)
            builder.AppendLine()
        Next

        ' the newly created string is then placed into the clipboard
        Dim dataObj As New System.Windows.Forms.DataObject(builder.ToString)

        DoubleBufferedDataGridView.CopyDataObjectToClipboard(dataObj)
    End Sub

    Public Sub CopySelectedDataToClipboard()
        ' Copy selected rows from the DataGridView to the clipboard.

        ' Put the DataGridView's data into a DataObject.
        Dim builder As New Text.StringBuilder
        ' SelectedRows holds only whole-row selections, and its order follows the collection
        ' rather than display order.
        Dim c As DataGridViewColumn = Me.Columns.GetFirstColumn(DataGridViewElementStates.Visible)

        ' prepare the column headings in a new string
        Do
            ' remove the carriage returns in the header text
            builder.AppendFormat("{0}{1}", c.HeaderText.Replace(vbCrLf, " ").Replace(vbCr, " "), vbTab)
            c = Me.Columns.GetNextColumn(c, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
        Loop While c IsNot Nothing

        ' remove last tab
        builder = builder.Remove(builder.Length - 1, 1)
        builder.AppendLine()

        ' iterate through each row and column combination, adding its values to a new string
        For Each row As DataGridViewRow In Me.SelectedRows
            c = Me.Columns.GetFirstColumn(DataGridViewElementStates.Visible)

            Do
                If row.Cells(c.Index).Value IsNot Nothing Then builder.Append(row.Cells(c.Index).Value.ToString)
                builder.Append(vbTab)
                c = Me.Columns.GetNextColumn(c, DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            Loop While c IsNot Nothing

            ' remove last tab
            builder = builder.Remove(builder.Length - 1, 1)
            builder.AppendLine()
        Next

        ' the newly created string is then placed into the clipboard
        Dim dataObj As New System.Windows.Forms.DataObject(builder.ToString)

        DoubleBufferedDataGridView.CopyDataObjectToClipboard(dataObj)
    End Sub

    Private Shared Sub CopyDataObjectToClipboard(outputDataObject As DataObject)
        ' The clipboard needs an STA thread. The copy runs on its own thread so it works from any
        ' calling apartment, and Join blocks until it finishes.
        Dim t As New Thread(Sub()
                                System.Windows.Forms.Clipboard.Clear()
                                ' Passing True keeps the data on the clipboard after the program
                                ' exits.
                                System.Windows.Forms.Clipboard.SetDataObject(outputDataObject, True)
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
    End Sub

    ''' <summary>
    ''' For example, a client width of 500 with row headers of 41 and a scroll bar of 17 gives 500 −
    ''' 41 − 17 − 2 = 440. With neither, it gives 500 − 3 = 497.
    ''' </summary>
    Public Function GetUsableGridWidth() As Integer
        ' Returns the number of pixels available horizontally on the DataGridView
        ' excluding vertical scroll bar and row headers.

        ' initialize return values and buffers
        Dim RowHeadersSize As Integer = 0
        Dim VerticalScrollBarWidth As Integer = 0
        Dim Padding As Integer = 2

        ' is the row header visible?
        If Me.RowHeadersVisible Then
            RowHeadersSize = Me.RowHeadersWidth
        Else
            ' if header not visible, then no extra padding is needed
        End If

        ' is the vertical scrollbar visible?
        If Me.VerticalScrollBar.Visible Then
            VerticalScrollBarWidth = Me.VerticalScrollBar.Width
        Else
            ' any contribution to padding is internal to the DataGridView
        End If

        ' is there no vertical scrollbar or header?
        If RowHeadersSize = 0 AndAlso VerticalScrollBarWidth = 0 Then Padding = 3

        Return Me.ClientSize.Width - RowHeadersSize - VerticalScrollBarWidth - Padding
    End Function

End Class
