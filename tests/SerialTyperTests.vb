''' <summary>
''' Drives a shown SerialTyper form through its named controls (tb_Serial, btn_start, ProgressBar1)
''' by moving focus, pasting, clicking and pumping Windows messages, then checks the resulting text,
''' colours, visibility and progress. ShowForm opens each form under test. ClickAndCloseMessage
''' clicks Type and captures any modal message box. Pump keeps the message loop running for a set
''' time so the form's countdown and typing can advance. The typing test shows a second window that
''' receives the typed serial.
''' </summary>
Public Class SerialTyperTests

    Private Shared Function ShowForm() As SerialTyper
        Dim form As New SerialTyper()
        form.Show()
        ' Processing pending messages lets the form finish showing before any assertion reads its
        ' controls.
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Clicks Type and returns the text of the modal message box it shows (read from Mono's message
    ''' box form), closed from a timer started before the click; Nothing when no message box opens.
    ''' </summary>
    Private Shared Function ClickAndCloseMessage(ByVal form As SerialTyper) As String
        Dim message As String = Nothing
        ' The timer must start before the click because PerformClick does not return while the
        ' modal box is open; the timer ticks inside the box's own message loop. If no box opens,
        ' the click returns, Using disposes the timer, and message stays Nothing.
        Using closer As New Timer()
            closer.Interval = 300
            AddHandler closer.Tick, Sub()
                                        closer.Stop()
                                        ' Any open form other than the one under test is taken as
                                        ' the message box; if it lacks the msgbox_text field,
                                        ' GetField returns Nothing and GetValue throws.
                                        For Each open As Form In Application.OpenForms
                                            If open IsNot form Then
                                                message = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open)
                                                open.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            CType(form.Controls("btn_start"), Button).PerformClick()
        End Using
        Return message
    End Function

    ''' <summary>
    ''' Sleeping 10 ms between DoEvents calls lets wall-clock time pass without spinning, while the
    ''' form's timers still get their ticks.
    ''' </summary>
    Private Shared Sub Pump(ByVal seconds As Double)
        Dim until = Date.Now.AddSeconds(seconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub MainFormShowsTitlePlaceholderAndHiddenProgress()
        Using form = ShowForm()
            Assert.Equal("Serial Typer", form.Text)
            Assert.Equal("[Paste Serial]", form.Controls("tb_Serial").Text)
            Assert.Equal(Drawing.Color.Gray, form.Controls("tb_Serial").ForeColor)
            Assert.False(form.Controls("ProgressBar1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PlaceholderClearsOnFocusAndReturnsWhenLeftEmpty()
        Using form = ShowForm()
            Dim box = form.Controls("tb_Serial")
            box.Focus()
            Application.DoEvents()
            ' Focus alone clears the gray placeholder and switches the text to black.
            Assert.Equal("", box.Text)
            Assert.Equal(Drawing.Color.Black, box.ForeColor)

            form.Controls("btn_start").Focus()
            Application.DoEvents()
            Assert.Equal("[Paste Serial]", box.Text)
            Assert.Equal(Drawing.Color.Gray, box.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub PastedSerialLosesItsDashes()
        Using form = ShowForm()
            Dim box = CType(form.Controls("tb_Serial"), TextBox)
            box.Focus()
            box.Paste("AB12-CD34-EF56")
            Assert.Equal("AB12CD34EF56", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TypeWithNothingToTypeAsksForASerial()
        Using form = ShowForm()
            Dim box = form.Controls("tb_Serial")
            box.Focus()
            Application.DoEvents()
            ' Both empty text (focused) and the restored placeholder (unfocused) count as nothing
            ' to type.
            Assert.Equal("Paste a Serial first.", ClickAndCloseMessage(form))

            form.Controls("btn_start").Focus()
            Application.DoEvents()
            Assert.Equal("Paste a Serial first.", ClickAndCloseMessage(form))

            Assert.True(box.Enabled)
            Assert.False(form.Controls("ProgressBar1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TypeCountsDownThenTypesTheSerialIntoTheActiveWindow()
        Using form = ShowForm(), target As New Form(), field As New TextBox()
            Dim box = form.Controls("tb_Serial")
            Dim progress = CType(form.Controls("ProgressBar1"), ProgressBar)
            box.Focus()
            ' The text is set directly, not pasted, yet the typed result below still has no
            ' dashes.
            box.Text = "AB12-CD34-EF56"
            ' Nothing here means the click opened no message box, so the countdown has begun.
            Assert.Null(ClickAndCloseMessage(form))
            Assert.False(box.Enabled)
            Assert.True(progress.Visible)
            ' The countdown starts at 50: after 1 s it must lie strictly between 0 and 50, and
            ' later reach exactly 0.
            Assert.Equal(50, progress.Value)

            target.Controls.Add(field)
            target.Show()
            ' Keys go to whichever window is active, so the target must be active with its field
            ' focused before the countdown ends.
            target.Activate()
            field.Focus()
            Pump(1)
            Assert.InRange(progress.Value, 1, 49)
            Assert.Equal("", field.Text)
            Pump(10)
            Assert.Equal(0, progress.Value)
            Assert.Equal("AB12CD34EF56", field.Text)

            ' A second Type counts down and types the serial again.
            field.Text = ""
            CType(form.Controls("btn_start"), Button).PerformClick()
            Pump(1)
            Assert.Equal("", field.Text)
            Pump(10)
            Assert.Equal("AB12CD34EF56", field.Text)
        End Using
    End Sub

End Class
