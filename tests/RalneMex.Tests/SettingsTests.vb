''' <summary>
''' The settings dialog as Main runs it: on a start with no settings file, and from the NetWork menu.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' While Main waits on the modal dialog, a timer fills it in as a user would and accepts it.
    ''' </summary>
    Private Shared Function Answer(ByVal fill As Action(Of IniIp)) As Timer
        Dim tick As New Timer With {.Interval = 100}
        AddHandler tick.Tick, Sub()
                                  Dim dialog As IniIp = Global.RalneMex.My.MyProject.Forms.IniIp
                                  If Not dialog.Visible Then Return
                                  tick.Stop()
                                  fill(dialog)
                                  dialog.Button1.PerformClick()
                              End Sub
        tick.Start()
        Return tick
    End Function

    <Fact>
    Public Sub What_the_dialog_saves_is_what_Main_holds()
        IO.File.Delete("/Ixvira.ini")
        Using main As New Main
            Using Answer(Sub(d)
                             d.TextBox2.Text = "127.0.0.1"
                             d.RadioButton2.Checked = True
                             d.ComboBox2.SelectedIndex = 1
                             d.ComboBox3.SelectedIndex = 0
                             d.TextBox1.Text = "127.0.0.1"
                             d.ComboBox1.SelectedIndex = 2
                         End Sub)
                main.Show()
            End Using
            Assert.Equal({"127.0.0.1", "2|1|0|127.0.0.1", "3"}, IO.File.ReadAllLines("/Ixvira.ini"))
            Assert.Equal("127.0.0.1", main.Label3.Text)
            Assert.Equal(2, PrinterSel.type)
            Assert.Equal(1, PrinterSel.model)
            Assert.Equal("127.0.0.1", PrinterSel.MAC_IP)
            Assert.Equal("3", TypeLabel)
            Assert.StartsWith("Data Source=127.0.0.1,39875;", ServerConnection)

            ' NetWork shows the stored values, and a change accepted there is what Main then holds.
            Dim shown As String = ""
            Using Answer(Sub(d)
                             shown = d.TextBox2.Text & " " & d.RadioButton2.Checked & " " & d.ComboBox1.SelectedIndex
                             d.TextBox2.Text = "localhost"
                             d.RadioButton3.Checked = True
                             d.ComboBox3.SelectedIndex = 1
                             d.TextBox1.Text = "00:11:22:33:44:55"
                             d.ComboBox1.SelectedIndex = 0
                         End Sub)
                main.NetWork.PerformClick()
            End Using
            Assert.Equal("127.0.0.1 True 2", shown)
            Assert.Equal("localhost", main.Label3.Text)
            Assert.Equal(3, PrinterSel.type)
            Assert.Equal(1, PrinterSel.Connection)
            Assert.Equal("00:11:22:33:44:55", PrinterSel.MAC_IP)
            Assert.Equal("1", TypeLabel)
            Assert.StartsWith("Data Source=localhost,39875;", ServerConnection)
        End Using
        IO.File.Delete("/Ixvira.ini")
    End Sub
End Class
