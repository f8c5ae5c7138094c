Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' Drives the real Form1: shown, keys through its KeyPress event, timers ticking on this thread.
Public Class Form1Tests

    ''' <summary>
    ''' Subclasses Form1 only to reach its protected members and look up its controls, so every test
    ''' still runs through Form1's own event handlers.
    ''' </summary>
    Private Class TestForm
        Inherits Form1

        Sub Press(ByVal keys As String)
            For Each c As Char In keys
                ' OnKeyPress raises KeyPress, so each character reaches Form1's handler one at a
                ' time and in order, as a typed key would.
                OnKeyPress(New KeyPressEventArgs(c))
            Next
        End Sub

        Function Box(ByVal width As Integer, ByVal height As Integer) As Control
            For Each c As Control In Controls
                ' Controls are told apart only by their exact size, so the first match wins;
                ' Nothing means no control of that size exists yet, and the Pump predicates wait
                ' on that.
                If c.Size = New Size(width, height) Then Return c
            Next
            Return Nothing
        End Function

        Function LabelText(ByVal name As String) As String
            ' Looks the control up by its Name, so the label names used by the tests must match
            ' Form1's.
            Return Controls(name).Text
        End Function

        ' Lets the timers tick until done says so, at most a few seconds.
        Function Pump(ByVal done As Func(Of Boolean)) As Boolean
            Dim watch = Stopwatch.StartNew()
            ' Windows Forms timers tick only while messages are processed, so DoEvents is what
            ' moves the game; the predicate is checked after each batch, and False after five
            ' seconds lets the caller fail with its own message.
            While watch.Elapsed.TotalSeconds < 5
                Application.DoEvents()
                If done() Then Return True
                Thread.Sleep(1)
            End While
            Return False
        End Function

        Sub Wait(ByVal milliseconds As Integer)
            Dim watch = Stopwatch.StartNew()
            ' Pumps instead of sleeping, so the timers keep ticking for the whole span and a test
            ' can check that nothing changes afterwards.
            Pump(Function() watch.ElapsedMilliseconds >= milliseconds)
        End Sub
    End Class

    Private Shared Function Shown() As TestForm
        Dim f As New TestForm
        f.Show()
        ' Show raises Load; DoEvents then handles queued messages before any test looks at the
        ' controls.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Sub StartOpensTheWindowUntilItIsClosed()
        Dim exe = GetType(Form1).Assembly.Location
        ' Runs the built assembly under mono in its own process, with the path quoted in case it
        ' holds spaces.
        Using p = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Thread.Sleep(4000)
            Dim running = Not p.HasExited
            ' Kills the process before asserting, so a passing run does not leave the window open.
            If running Then p.Kill()
            Assert.True(running, "the program ended at once")
        End Using
    End Sub

    <Fact>
    Sub LoadDrawsTheBordersAndAZeroScore()
        Using f = Shown()
            Assert.Equal(New Point(1, 1), f.Box(400, 1).Location)
            Assert.Equal(Color.Red, f.Box(400, 1).BackColor)
            Assert.Equal(New Point(400, 1), f.Box(1, 400).Location)
            Assert.Equal(Color.Blue, f.Box(1, 400).BackColor)
            Assert.Equal("0", f.LabelText("Label4"))
        End Using
    End Sub

    <Fact>
    Sub MoveKeysStepTheSquareAndTheLabelsShowIt()
        Using f = Shown()
            ' Loaded at x = 1, y = 0: the first key's wrap puts y at 399.
            Dim steps = {"d", "2", "399", "d", "3", "399", "a", "2", "399", "w", "2", "398", "s", "2", "399",
                         "в", "3", "399", "ф", "2", "399", "ц", "2", "398", "ы", "2", "399"}
            ' Each group of three is a key, the expected Label1 and the expected Label2; the
            ' second row repeats the moves with в, ф, ц and ы, which must act like d, a, w and s.
            For i = 0 To steps.Length - 1 Step 3
                f.Press(steps(i))
                Assert.Equal(steps(i + 1) & "," & steps(i + 2), f.LabelText("Label1") & "," & f.LabelText("Label2"))
            Next
            ' The red square is drawn where it stood before the last key.
            Assert.Equal(New Point(2, 398), f.Box(15, 15).Location)
            Assert.Equal(Color.Red, f.Box(15, 15).BackColor)
        End Using
    End Sub

    <Fact>
    Sub UppercaseAndOtherKeysMoveNothing()
        Using f = Shown()
            f.Press("d")
            ' From 2,399 none of these keys may change the labels, so capitals, digits and other
            ' characters are all ignored.
            f.Press("WASDЦФЫВx1")
            Assert.Equal("2,399", f.LabelText("Label1") & "," & f.LabelText("Label2"))
        End Using
    End Sub

    <Fact>
    Sub PositionWrapsAtTheEdges()
        Using f = Shown()
            ' A left step from x 2 reads 399, and two right steps from 399 read 2; y wraps the
            ' same way between 399 and 2.
            f.Press("da")
            Assert.Equal("399", f.LabelText("Label1"))
            f.Press("dd")
            Assert.Equal("2", f.LabelText("Label1"))
            f.Press("ss")
            Assert.Equal("2", f.LabelText("Label2"))
            f.Press("w")
            Assert.Equal("399", f.LabelText("Label2"))
        End Using
    End Sub

    <Fact>
    Sub Timer2DrawsTheGreenTarget()
        Using f = Shown()
            Assert.True(f.Pump(Function() f.Box(18, 18) IsNot Nothing), "no target")
            Assert.Equal(New Point(50, 50), f.Box(18, 18).Location)
            Assert.Equal(Color.Green, f.Box(18, 18).BackColor)
        End Using
    End Sub

    <Fact>
    Sub ShotClimbsFromTheSquareAndStopsPastTheTop()
        Using f = Shown()
            ' d puts the square at x 2, y 399; two s wrap y to 2 and eight more bring it to 10, so
            ' the shot should start at (2,10).
            f.Press("dss" & New String("s"c, 8) & " ")
            Assert.True(f.Pump(Function() f.Box(4, 4) IsNot Nothing), "no shot")
            Assert.Equal(New Point(2, 10), f.Box(4, 4).Location)
            Assert.True(f.Pump(Function() f.Box(4, 4).Top = 0), "the shot did not reach the top")
            ' Still reading (2,0) after 200 ms shows that the shot stops at the top instead of
            ' wrapping, and with no target met the score stays 0.
            f.Wait(200)
            Assert.Equal(New Point(2, 0), f.Box(4, 4).Location)
            Assert.Equal("0", f.LabelText("Label4"))

            ' Space again fires from where the square is now.
            f.Press("d ")
            ' Left 3 shows that the second shot takes its x from the square after the extra d.
            Assert.True(f.Pump(Function() f.Box(4, 4).Left = 3), "no second shot")
            Assert.True(f.Pump(Function() f.Box(4, 4).Top = 0), "the second shot did not reach the top")
        End Using
    End Sub

    <Fact>
    Sub ShotThatMeetsTheTargetScoresOnce()
        Using f = Shown()
            ' Forty-nine d from x 1 give 50; y goes 0 to 399, two s wrap it to 2, and 98 more
            ' reach 100, below the target at (50,50).
            f.Press("d" & New String("d"c, 48) & "ss" & New String("s"c, 98))
            Assert.Equal("50,100", f.LabelText("Label1") & "," & f.LabelText("Label2"))
            Assert.True(f.Pump(Function() f.Box(18, 18) IsNot Nothing), "no target")
            f.Press(" ")
            Assert.True(f.Pump(Function() f.LabelText("Label4") = "1"), "no hit")
            f.Wait(200)
            ' Still reading 1 after 200 ms more shows the hit is counted once; the shot rests at
            ' (50,52), inside the target's top edge.
            Assert.Equal("1", f.LabelText("Label4"))
            Assert.Equal(New Point(50, 52), f.Box(4, 4).Location)
        End Using
    End Sub
End Class
