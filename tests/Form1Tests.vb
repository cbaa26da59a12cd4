Imports System.Drawing
Imports System.IO.Ports
Imports System.Windows.Forms
Imports USB_RLY16
Imports Xunit

' The jobs of Form1, run through the form as the program shows it.
Public Class Form1Tests

    <Fact>
    Public Sub StartShowsTheWindowWithThePortListAndTheHeartbeat()
        Dim shown As Form = Nothing
        Dim ports As Object() = Nothing
        Dim heartbeat As New List(Of Color)
        Using look As New Windows.Forms.Timer With {.Interval = 30}
            AddHandler look.Tick, Sub()
                                      shown = Application.OpenForms(0)
                                      heartbeat.Add(Control(Of Button)("Led9", shown).BackColor)
                                      If heartbeat.Count = 30 Then
                                          ports = Control(Of ComboBox)("ComboBoxPortSelect", shown).Items.Cast(Of Object).ToArray()
                                          shown.Close()
                                      End If
                                  End Sub
            look.Start()
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.Equal("Controle Power USB", shown.Text)
        Assert.Equal(SerialPort.GetPortNames(), ports)
        Assert.Contains(Color.Red, heartbeat)
        Assert.Contains(Color.Black, heartbeat)
    End Sub

    Private Shared Function Control(Of T As Windows.Forms.Control)(ByVal name As String, ByVal owner As Form) As T
        Return DirectCast(owner.Controls.Find(name, True)(0), T)
    End Function
End Class
