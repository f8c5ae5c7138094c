''' <summary>
''' Runs a small shooting game: key presses move a red square, space launches a rocket from the
''' square's position, and Timer1 moves the rocket up until it leaves the top or hits the green
''' target that Timer2 places. The handlers share state only through the class fields. The rocket
''' starts from the square's x and y at launch, and hits are checked against the target's x and y.
''' </summary>
Public Class Form1
    Dim x As Integer
    Dim y As Integer
    ''' <summary>
    ''' Rocket position, copied from x and y when space is pressed and then lowered by one pixel
    ''' each tick.
    ''' </summary>
    Dim x_rocket As Integer
    Dim y_rocket As Integer
    Dim x_target As Integer
    Dim y_target As Integer
    Dim score As Integer
    Dim Line1 As New Label
    Dim Line2 As New Label
    Dim Square As New Label
    Dim Rocket As New Label
    Dim Target As New Label

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' x starts at 1 and y at its default of 0, so the first key press wraps them into the 2 to
        ' 400 range.
        x = 1
        Line1.Location = New Point(1, 1)
        Line1.Size = New Size(400, 1)
        Line1.BorderStyle = BorderStyle.None
        Line1.BackColor = Color.Red
        Line1.Text = ""
        Me.Controls.Add(Line1)
        Line2.Location = New Point(400, 1)
        Line2.Size = New Size(1, 400)
        Line2.BorderStyle = BorderStyle.None
        Line2.BackColor = Color.Blue
        Line2.Text = ""
        Me.Controls.Add(Line2)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The rocket is placed before y_rocket is decremented, so on screen it trails the stored
        ' position by one pixel.
        Rocket.Location = New Point(x_rocket, y_rocket)
        Rocket.Size = New Size(4, 4)
        Rocket.BorderStyle = BorderStyle.None
        Rocket.BackColor = Color.HotPink
        Rocket.Text = ""

        Me.Controls.Add(Rocket)

        y_rocket = y_rocket - 1

        If y_rocket < 0 Then
            Timer1.Enabled = False

        End If

        ' Compares top-left corners within one pixel on each axis, after the decrement. With the
        ' target at (50,50), a rocket at x=51 hits once y_rocket reaches 51, because 50 equals 51
        ' minus 1.
        If (y_target = y_rocket + 1 Or y_target = y_rocket Or y_target = y_rocket - 1) And (x_target = x_rocket + 1 Or x_target = x_rocket Or x_target = x_rocket - 1) Then
            Timer1.Enabled = False
            score = score + 1
            Label4.Text = score

        End If
    End Sub

    Private Sub Form1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Each movement branch draws the square at the current x and y and only then changes the
        ' coordinate, so the square shows the position from before the key.
        If e.KeyChar = "w" Or e.KeyChar = "ц" Then
            Square.Location = New Point(x, y)
            Square.Size = New Size(15, 15)
            Square.BorderStyle = BorderStyle.None
            Square.BackColor = Color.Red
            Square.Text = ""

            Me.Controls.Add(Square)

            y = y - 1

        End If

        If e.KeyChar = "s" Or e.KeyChar = "ы" Then
            Square.Location = New Point(x, y)
            Square.Size = New Size(15, 15)
            Square.BorderStyle = BorderStyle.None
            Square.BackColor = Color.Red
            Square.Text = ""

            Me.Controls.Add(Square)

            y = y + 1

        End If

        If e.KeyChar = "ф" Or e.KeyChar = "a" Then
            Square.Location = New Point(x, y)
            Square.Size = New Size(15, 15)
            Square.BorderStyle = BorderStyle.None
            Square.BackColor = Color.Red
            Square.Text = ""

            Me.Controls.Add(Square)

            x = x - 1

        End If

        If e.KeyChar = "в" Or e.KeyChar = "d" Then
            Square.Location = New Point(x, y)
            Square.Size = New Size(15, 15)
            Square.BorderStyle = BorderStyle.None
            Square.BackColor = Color.Red
            Square.Text = ""

            Me.Controls.Add(Square)

            x = x + 1

        End If

        If e.KeyChar = " " Then

            x_rocket = x
            y_rocket = y
            Timer1.Enabled = True
        End If


        ' Wraps around the play area. For example, pressing w at y=2 gives y=1, which becomes 399.
        If y < 2 Then
            y = 399
        End If

        If y > 400 Then
            y = 2
        End If

        If x < 2 Then
            x = 399
        End If

        If x > 400 Then
            x = 2
        End If

        Label1.Text = x
        Label2.Text = y

    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The target is re-placed at the fixed point (50,50) on every tick.
        x_target = 50
        y_target = 50

        Target.Location = New Point(x_target, y_target)
        Target.Size = New Size(18, 18)
        Target.BorderStyle = BorderStyle.None
        Target.BackColor = Color.Green
        Target.Text = ""

        Me.Controls.Add(Target)

    End Sub
End Class
