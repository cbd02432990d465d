' A pick-list dialog: the caller sets sqlres to a query and fills Field and LField with column
' names and widths in slots 0 to 10, then shows the form. On first activation it sizes itself to
' the summed widths and loads the query into the grid. Picking a row writes that row's first
' column to Main.ResultStr, and cancelling writes an empty string.
Imports System.Data.SqlClient

Public Class SelectBox
    ''' <summary>
    ''' Set on Load and cleared on the first Activated, so the query runs once even though Activated
    ''' fires each time the form regains focus.
    ''' </summary>
    Dim ini As Boolean
    Public sqlres As String

    Public Field(10) As String
    Public LField(10) As Integer
    Dim searchf As Integer
    Dim reader As SqlDataReader

    ''' <summary>
    ''' True means cancel and yields an empty result; otherwise the current row's first cell is
    ''' left-trimmed.
    ''' </summary>
    Public Sub asigna(ByVal em As Boolean)
        Dim tmp As String
        If em Then
            tmp = ""
        Else
            tmp = LTrim(Data1.Item(Data1.CurrentRowIndex, 0))
        End If
        Main.ResultStr = tmp
    End Sub



    Private Sub SelectBox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If ini Then
            ini = False
            Dim i As Integer
            Dim x As Integer = 0
            ' Unused slots add 0, so widths of 100 and 250 give a form 350 wide.
            For i = 0 To 10
                x = x + LField(i)
            Next
            Me.Width = x
            LoadData()
        End If
    End Sub

    Private Sub SelectBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ini = True
    End Sub
    ''' <summary>
    ''' Runs sqlres and shows the columns Field(i), LField(i) wide.
    ''' </summary>
    Public Sub LoadData()

        Dim i As Integer
        Dim x As Integer = 0
        i = 0
        Dim table As New DataTable("items")
        Dim style As New DataGridTableStyle
        Using conn As New SqlConnection(ServerConnection)
            Try
                ' If the query fails, the error is shown and the grid is bound to an empty table.
                Dim adapter As New SqlDataAdapter(sqlres, conn)
                adapter.Fill(table)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
        ' The style's MappingName must equal the table name "items" for the grid to apply these
        ' column styles.
        style.MappingName = table.TableName
        For i = 0 To 10
            ' Slots with no name are skipped, so only filled slots become columns.
            If Len(Field(i)) > 0 Then
                Dim column As New DataGridTextBoxColumn
                column.MappingName = Field(i)
                column.HeaderText = Field(i)
                column.Width = LField(i)
                style.GridColumnStyles.Add(column)
            End If
        Next
        Data1.TableStyles.Clear()
        Data1.TableStyles.Add(style)
        Data1.DataSource = table
    End Sub

    Private Sub Data1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Data1.Click
        asigna(False)
        ' A click also disposes the form, while the key path only closes it.
        Close()
        Me.Dispose()
    End Sub

    Private Sub Data1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Data1.KeyDown
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F9 Then
            asigna(True)
            Close()
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F10 Then
            asigna(False)
            Close()
        End If
    End Sub

End Class
