' Drives an eight-relay serial board from a form. The user picks a port, and the form opens it at
' fixed settings and keeps it only if the board returns the expected first reply byte. After that,
' each Timer1 tick polls the board and repaints the relay buttons and indicator panels from the
' returned bit mask. The click handlers read that mask to choose between two command bytes for a
' relay. All exchanges share one port object and one byte buffer and run on the UI thread as a
' written command byte followed by a fixed-length read.
Imports System.IO.Ports
Public Class Form1
    ''' <summary>
    ''' Replaced on every port selection; the tick and click handlers act only while it reports
    ''' IsOpen, so a closed or failed port leaves them inert.
    ''' </summary>
    Dim USB_PORT As New SerialPort
    ''' <summary>
    ''' Holds elements 0 to 10, of which only the first two are used; it serves as both command and
    ''' reply buffer, so each read overwrites the command byte just sent.
    ''' </summary>
    Dim SerBuf(10) As Byte
    ''' <summary>
    ''' Bit mask from the last poll, where bit 0 is relay 1 and bit 7 is relay 8; it stays 0 until
    ''' the first successful tick.
    ''' </summary>
    Dim relay_states As Byte
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Port names are gathered once at load, so a port that appears later is not offered.
        For Each sp As String In My.Computer.Ports.SerialPortNames
            ComboBoxPortSelect.Items.Add(sp)
        Next sp

    End Sub

    Private Sub ComboBoxPortSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPortSelect.SelectedIndexChanged
        ' Closing first frees the previous port before a new one is opened on another name.
        If (USB_PORT.IsOpen) Then USB_PORT.Close()
        Try
            ' Uses 19200 baud, 8 data bits, no parity and two stop bits; if opening fails,
            ' USB_PORT keeps the old closed object and nothing polls.
            USB_PORT = My.Computer.Ports.OpenSerialPort(ComboBoxPortSelect.Text, 19200, Parity.None, 8, StopBits.Two)
        Catch
            Return
        End Try

        ' 100 ms makes Read throw a timeout instead of blocking when the board stays silent.
        USB_PORT.ReadTimeout = 100

        SerBuf(0) = &H5A
        Try
            USB_PORT.Write(SerBuf, 0, 1)
            ' Only the first reply byte is checked below; the second is not used here.
            USB_PORT.Read(SerBuf, 0, 2)

        Catch ex As Exception
            USB_PORT.Close()
            MessageBox.Show("RLY16L PAS RECONNU ")
        End Try
        ' The IsOpen test keeps the message from showing twice when the Catch above has already
        ' closed the port.
        If (SerBuf(0) <> &HF) And (USB_PORT.IsOpen = True) Then
            USB_PORT.Close()

            MessageBox.Show("RLY16L PAS RECONNU ")

        End If


    End Sub

   
    ''' <summary>
    ''' Per tick, three queries run in a fixed order, each writing one byte and reading its reply: a
    ''' two-byte reply whose second byte fills TextBoxVer, then one byte for TextBoxDcIn, then the
    ''' relay mask.
    ''' </summary>
    Private Sub READUSBRLY16(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If (USB_PORT.IsOpen) Then
            ' A board that answers late or is unplugged closes the port, as at connection.
            Try
            SerBuf(0) = &H5A
            USB_PORT.Write(SerBuf, 0, 1)
            ' Waits on the UI thread until both reply bytes are buffered, for ReadTimeout at most;
            ' the Read then throws if none has come.
            Dim deadline As Date = Now.AddMilliseconds(USB_PORT.ReadTimeout)
            Do
            Loop Until USB_PORT.BytesToRead >= 2 Or Now > deadline
            USB_PORT.Read(SerBuf, 0, 2)
            ' The byte is shown as its decimal value, e.g. 0x0C shows "12".
            TextBoxVer.Text = SerBuf(1)

            SerBuf(0) = &H5D
            USB_PORT.Write(SerBuf, 0, 1)
            USB_PORT.Read(SerBuf, 0, 1)
            ' The reply is divided by 10 before display, so a byte of 124 shows as 12.4.
            TextBoxDcIn.Text = SerBuf(0) / 10

            SerBuf(0) = &H5B
            USB_PORT.Write(SerBuf, 0, 1)
            USB_PORT.Read(SerBuf, 0, 1)

            relay_states = SerBuf(0)
            ' And yields a nonzero byte for a set bit, which is treated as True; e.g. a mask of
            ' 0x05 paints relays 1 and 3 red and the others white.
            If relay_states And 1 Then
                ButtonRelay1.BackColor = Color.Red
                Led1.BackColor = Color.Red
            Else
                ButtonRelay1.BackColor = Color.White
                Led1.BackColor = Color.White

            End If
            If relay_states And 2 Then
                ButtonRelay2.BackColor = Color.Red
                Led2.BackColor = Color.Red
            Else
                ButtonRelay2.BackColor = Color.White
                Led2.BackColor = Color.White

            End If
            If relay_states And 4 Then
                ButtonRelay3.BackColor = Color.Red
                Led3.BackColor = Color.Red
            Else
                ButtonRelay3.BackColor = Color.White
                Led3.BackColor = Color.White

            End If
            If relay_states And 8 Then
                ButtonRelay4.BackColor = Color.Red
                Led4.BackColor = Color.Red
            Else
                ButtonRelay4.BackColor = Color.White
                Led4.BackColor = Color.White

            End If
            If relay_states And 16 Then
                ButtonRelay5.BackColor = Color.Red
                Led5.BackColor = Color.Red
            Else
                ButtonRelay5.BackColor = Color.White
                Led5.BackColor = Color.White

            End If
            If relay_states And 32 Then
                ButtonRelay6.BackColor = Color.Red
                Led6.BackColor = Color.Red
            Else
                ButtonRelay6.BackColor = Color.White
                Led6.BackColor = Color.White

            End If
            If relay_states And 64 Then
                ButtonRelay7.BackColor = Color.Red
                Led7.BackColor = Color.Red
            Else
                ButtonRelay7.BackColor = Color.White
                Led7.BackColor = Color.White

            End If
            If relay_states And &H80 Then
                ButtonRelay8.BackColor = Color.Red
                Led8.BackColor = Color.Red
            Else
                ButtonRelay8.BackColor = Color.White
                Led8.BackColor = Color.White

            End If
            Catch ex As Exception
                USB_PORT.Close()
                ' Under Mono a timer that is still in its tick keeps the message loop busy.
                Timer1.Stop()
                MessageBox.Show("RLY16L PAS RECONNU ")
                Timer1.Start()
            End Try

        End If
        ' Flips on every tick whether or not a port is open, so Led9 blinks at half the tick rate.
        If (Led9.BackColor = Color.Red) Then
            Led9.BackColor = Color.Black
        Else
            Led9.BackColor = Color.Red
        End If

    End Sub


    ''' <summary>
    ''' A set bit sends 0x6F and a clear bit sends 0x65; across relays n = 1 to 8 these bytes step
    ''' as 0x6F+n-1 and 0x65+n-1, e.g. relay 3 uses 0x71 and 0x67.
    ''' </summary>
    Private Sub ButtonRelay1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay1.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And 1 Then

                SerBuf(0) = &H6F
                USB_PORT.Write(SerBuf, 0, 1)
                ' Only the panel is changed at once; the button colour and relay_states follow on
                ' the next tick, so a second click before then sends the same byte again.
                Led1.BackColor = Color.White
            Else

                SerBuf(0) = &H65
                USB_PORT.Write(SerBuf, 0, 1)
                Led1.BackColor = Color.Red

            End If

        End If
    End Sub


    Private Sub ButtonRelay2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay2.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And 2 Then

                SerBuf(0) = &H70
                USB_PORT.Write(SerBuf, 0, 1)
                Led2.BackColor = Color.White
            Else

                SerBuf(0) = &H66
                USB_PORT.Write(SerBuf, 0, 1)
                Led2.BackColor = Color.Red

            End If

        End If
    End Sub

    Private Sub ButtonRelay3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay3.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And 4 Then

                SerBuf(0) = &H71
                USB_PORT.Write(SerBuf, 0, 1)
                Led3.BackColor = Color.White
            Else

                SerBuf(0) = &H67
                USB_PORT.Write(SerBuf, 0, 1)
                Led3.BackColor = Color.Red

            End If

        End If
    End Sub

    Private Sub ButtonRelay4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay4.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And 8 Then

                SerBuf(0) = &H72
                USB_PORT.Write(SerBuf, 0, 1)
                Led4.BackColor = Color.White
            Else

                SerBuf(0) = &H68
                USB_PORT.Write(SerBuf, 0, 1)
                Led4.BackColor = Color.Red

            End If

        End If
    End Sub
    Private Sub ButtonRelay5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay5.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And 16 Then

                SerBuf(0) = &H73
                USB_PORT.Write(SerBuf, 0, 1)
                Led5.BackColor = Color.White
            Else

                SerBuf(0) = &H69
                USB_PORT.Write(SerBuf, 0, 1)
                Led5.BackColor = Color.Red

            End If

        End If
    End Sub

    Private Sub ButtonRelay6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay6.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And &H20 Then

                SerBuf(0) = &H74
                USB_PORT.Write(SerBuf, 0, 1)
                Led6.BackColor = Color.White
            Else

                SerBuf(0) = &H6A
                USB_PORT.Write(SerBuf, 0, 1)
                Led6.BackColor = Color.Red

            End If

        End If
    End Sub
    Private Sub ButtonRelay7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay7.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And &H40 Then

                SerBuf(0) = &H75
                USB_PORT.Write(SerBuf, 0, 1)
                Led7.BackColor = Color.White
            Else

                SerBuf(0) = &H6B

                USB_PORT.Write(SerBuf, 0, 1)
                Led7.BackColor = Color.Red

            End If

        End If
    End Sub

    Private Sub ButtonRelay8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRelay8.Click

        If (USB_PORT.IsOpen) Then
            If relay_states And &H80 Then

                SerBuf(0) = &H76
                USB_PORT.Write(SerBuf, 0, 1)
                Led8.BackColor = Color.White
            Else

                SerBuf(0) = &H6C

                USB_PORT.Write(SerBuf, 0, 1)
                Led8.BackColor = Color.Red

            End If

        End If
    End Sub

    ''' <summary>
    ''' No colours change here; the next tick repaints all eight relays from the board's reply.
    ''' </summary>
    Private Sub ButtonAllOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllOn.Click

        If (USB_PORT.IsOpen) Then

            SerBuf(0) = &H64
            USB_PORT.Write(SerBuf, 0, 1)

        End If
    End Sub

    ''' <summary>
    ''' As with the all-on button, the display updates only on the next poll.
    ''' </summary>
    Private Sub ButtonAllOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllOff.Click

        If (USB_PORT.IsOpen) Then

            SerBuf(0) = &H6E
            USB_PORT.Write(SerBuf, 0, 1)

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myDialogResult As Integer
        ' The returned DialogResult is stored in an Integer and compared against DialogResult.Yes.
        myDialogResult = MessageBox.Show(" Voulez vous quitter ?", "Arret total", _
                                          MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Exclamation, _
                                          MessageBoxDefaultButton.Button1, 0, False)
        If myDialogResult = DialogResult.Yes Then
            ' The port is closed before the form so the handle is released even though closing the
            ' form ends the application.
            USB_PORT.Close()
            Me.Close()
            Exit Sub
        Else

        End If
    End Sub

End Class
