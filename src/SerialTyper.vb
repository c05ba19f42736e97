''' <summary>
''' Types a pasted serial as keystrokes into whichever window has focus, after a short countdown.
''' The start button checks that a serial is present, locks the box and starts the countdown timer.
''' That timer lowers the shared count and shows it on the progress bar until it reaches zero, then
''' hands over to the typing timer. The typing timer sends one character per tick, then restores the
''' form for another run.
''' </summary>
Public Class SerialTyper
    ''' <summary>
    ''' Ticks left before typing starts; the first run counts from 50, later runs from the bar's
    ''' Maximum.
    ''' </summary>
    Dim count As Integer = 50
    Dim charnr As Integer = 0

    Private Sub SerialTyper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btn_start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_start.Click

        ' The placeholder counts as empty, because LostFocus writes it back whenever the box is
        ' left blank.
        If tb_Serial.Text = "" Or tb_Serial.Text = "[Paste Serial]" Then
            MsgBox("Paste a Serial first.")
        Else
            Timer_countdown.Start()
            ' The box is locked so the text cannot change while the typing timer reads it by
            ' index.
            tb_Serial.Enabled = False
            ProgressBar1.Visible = True
        End If

    End Sub

    Private Sub tb_Serial_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_Serial.GotFocus
        If tb_Serial.Text = "[Paste Serial]" Then
            tb_Serial.Text = ""
        End If

        tb_Serial.ForeColor = Drawing.Color.Black

    End Sub

    Private Sub tb_Serial_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_Serial.LostFocus

        If tb_Serial.Text = "" Then
            tb_Serial.Text = "[Paste Serial]"
            tb_Serial.ForeColor = Drawing.Color.Gray
        End If

    End Sub

    Private Sub tb_Serial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_Serial.TextChanged
        Try
            ' Assigning Text raises TextChanged again, but the nested call finds no dash to
            ' remove, so it ends there.
            tb_Serial.Text = tb_Serial.Text.Replace("-", "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer_countdown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_countdown.Tick

        count = count - 1
        Try
            ' A value outside the bar's range throws, and the empty Catch then skips only the
            ' display update.
            ProgressBar1.Value = count
        Catch ex As Exception
        End Try
        If count <= 0 Then
            Timer_countdown.Stop()
            Timer_type.Start()
        End If

    End Sub

    Private Sub Timer_type_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_type.Tick


        Try
            charnr = charnr + 1

            ' charnr counts the characters sent, so index charnr - 1 is the one sent now, one per
            ' 200 ms tick. SendKeys reads + ^ % ~ ( ) { } as commands, so these go in braces.
            Dim key As String = tb_Serial.Text.Substring(charnr - 1, 1)
            If "+^%~(){}".Contains(key) Then key = "{" & key & "}"
            My.Computer.Keyboard.SendKeys(key)

            ' For "AB", the first tick sends A and the second sends B; charnr then equals the
            ' length 2, so typing stops.
            If charnr = tb_Serial.Text.Length Then
                Timer_type.Stop()
                ' Ready for the next serial.
                count = ProgressBar1.Maximum
                charnr = 0
                tb_Serial.Enabled = True
                ProgressBar1.Visible = False
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
