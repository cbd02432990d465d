Imports System.Data.SqlClient
Imports System.Reflection

' The forms share the program's globals and default instances: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's forms as it does, and reads the database that the SQL Server stand-in holds.
''' </summary>
Friend Module Ui
    Public Const Server As String = "Data Source=127.0.0.1,39875;Initial Catalog=OnPoint;Persist Security Info=True;User ID=opuser;Password=YOUR_PASSWORD;"

    ''' <summary>
    ''' Main as the program starts it, from a settings file that names this machine's server.
    ''' </summary>
    Public Function StartMain() As Main
        IO.File.WriteAllLines("/Ixvira.ini", {"127.0.0.1", "1|0|0|127.0.0.1", "1"})
        Dim main As Main = Global.RalneMex.My.MyProject.Forms.Main
        main.Show()
        USER = "JD"
        Return main
    End Function

    ''' <summary>Raises KeyPress on the control, as a key typed there does.</summary>
    Public Sub Press(ByVal control As Control, ByVal key As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {New KeyPressEventArgs(key)})
    End Sub

    ''' <summary>Raises the control's event of that name, as the user's action there does.</summary>
    Public Sub Raise(ByVal control As Object, ByVal name As String, ByVal e As EventArgs)
        control.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>KeyDown then KeyPress, as the Enter key raises them.</summary>
    Public Sub Enter(ByVal control As Control)
        Raise(control, "KeyDown", New KeyEventArgs(Keys.Enter))
        Press(control, ChrW(13))
    End Sub

    ''' <summary>Runs the steps with the SQL Server out of reach, as when the network drops.</summary>
    Public Sub Offline(ByVal steps As Action)
        Dim online As String = ServerConnection
        ServerConnection = "Data Source=127.0.0.1,1;Connect Timeout=2;Initial Catalog=OnPoint;User ID=opuser;Password=YOUR_PASSWORD;"
        Try
            steps()
        Finally
            ServerConnection = online
        End Try
    End Sub

    ''' <summary>The first row of a query's result.</summary>
    Public Function Row(ByVal sql As String) As Object()
        Using c As New SqlConnection(Server)
            c.Open()
            Using reader As SqlDataReader = New SqlCommand(sql, c).ExecuteReader()
                reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                Return values
            End Using
        End Using
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using c As New SqlConnection(Server)
            c.Open()
            Dim cmd As New SqlCommand(sql, c)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module

''' <summary>
''' A user at the screen while the program waits in a modal form: each step waits until its form is
''' the one in front, then acts on it. A form that no step expects is closed after ten seconds, and
''' the test fails, as it does when a step throws.
''' </summary>
Friend Class Clerk
    Implements IDisposable

    Private ReadOnly steps As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents tick As New Timer With {.Interval = 50}
    Private waiting As DateTime = DateTime.Now
    Private shown As Form
    Private shownAt As DateTime
    Private ReadOnly faults As New List(Of String)
    Public ReadOnly Messages As New List(Of String)

    Public Function [On](Of T As Form)(ByVal act As Action(Of T)) As Clerk
        steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T))))
        tick.Start()
        Return Me
    End Function

    ''' <summary>Answers a message box with its button of that text, and keeps the message.</summary>
    Public Function Answer(ByVal button As String) As Clerk
        steps.Enqueue(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) f.GetType().Name = "MessageBoxForm",
            Sub(f)
                Messages.Add(Message(f))
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
            End Sub))
        tick.Start()
        Return Me
    End Function

    Private Shared Function Message(ByVal box As Form) As String
        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(text Is Nothing, "", CStr(text.GetValue(box)))
    End Function

    Private Sub tick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tick.Tick
        Dim front As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If front Is Nothing Then Return
        ' A form is acted on after half a second in front, once the window manager has activated
        ' it and its Activated handler, which may fill it, has run.
        If front IsNot shown Then
            shown = front
            shownAt = DateTime.Now
        End If
        If (DateTime.Now - shownAt).TotalSeconds < 0.5 Then Return
        If steps.Count > 0 AndAlso steps.Peek().Item1.Invoke(front) Then
            waiting = DateTime.Now
            ' Mono fires no tick while one runs: the step runs after this one, so that a form it
            ' opens is answered too.
            Dim act As Action(Of Form) = steps.Dequeue().Item2
            front.BeginInvoke(New MethodInvoker(Sub()
                                                     Try
                                                         act(front)
                                                     Catch ex As Exception
                                                         faults.Add(ex.ToString())
                                                     End Try
                                                 End Sub))
        ElseIf (DateTime.Now - waiting).TotalSeconds > 10 Then
            waiting = DateTime.Now
            faults.Add(front.Text & " " & front.GetType().Name & " " & Message(front) & " after " & String.Join(" | ", Messages))
            ' A form left disabled takes no Close.
            front.Enabled = True
            front.Close()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tick.Dispose()
        Assert.Empty(faults)
        Assert.Empty(steps)
    End Sub
End Class
