''' <summary>
''' Drives the real Form1 through its controls. A MessageBox is answered by a timer that records
''' its text (Mono's MessageBox form keeps it in msgbox_text) and closes it.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As Form1
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Ticks every 50 ms on the UI thread, so it only runs while messages are pumped: inside
    ''' WaitUntil's DoEvents or a MessageBox's own modal loop.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 50}

    Public Sub New()
        form = New Form1()
        form.Show()
        ' The timer starts once the form is shown, so any dialog raised during a test is recorded
        ' in messages and closed instead of blocking.
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Stop()
        form.Close()
    End Sub

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        ' Each tick handles at most one extra open form; a second dialog waits for the next tick.
        For Each box As Form In Application.OpenForms
            If box IsNot form Then
                ' Reads a non-public field by reflection; if no field of that name exists,
                ' GetField returns Nothing and GetValue throws.
                messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                box.Close()
                Exit For
            End If
        Next
    End Sub

    ' The mark of a prime, drawn on the screen, is read where its spoke and ring put it.
    Private Function MarkIsRed(prime As Integer, spokes As Integer, limit As Integer) As Boolean
        Dim cX = CInt(form.Panel2.Width / 2), cY = CInt(form.Panel2.Height / 2)
        ' Ring spacing fits the outermost ring in the smaller half-dimension, e.g. limit 500 and
        ' 100 spokes give 500\100+1 = 6 rings, so dist = Min(cX/6, cY/6).
        Dim dist = Math.Min(CInt(cX / (limit \ spokes + 1)), CInt(cY / (limit \ spokes + 1)))
        ' Prime 499 with 100 spokes lands on ring 499\100+1 = 5 at angle 99·2π/100, just short of
        ' a full turn.
        Dim r = (prime \ spokes + 1) * dist, a = (prime Mod spokes) * 2 * Math.PI / spokes
        ' Screen y grows downward, so subtracting the cosine puts angle 0 straight up with angles
        ' running clockwise.
        Dim at = form.Panel2.PointToScreen(New Point(CInt(cX + r * Math.Sin(a)), CInt(cY - r * Math.Cos(a))))
        Using pixel As New Bitmap(1, 1), g = Graphics.FromImage(pixel)
            ' Samples the real screen, so the form must be visible and uncovered at that point.
            g.CopyFromScreen(at, Point.Empty, New Size(1, 1))
            Return pixel.GetPixel(0, 0).ToArgb() = Color.Red.ToArgb()
        End Using
    End Function

    Private Sub WaitUntil(done As Func(Of Boolean))
        Dim limit = Date.Now.AddSeconds(30)
        ' DoEvents lets the answerer tick and the form process background-run updates while the
        ' test waits, up to 30 seconds.
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Checked again after the loop so a timeout fails the test rather than passing silently.
        Assert.True(done())
    End Sub

    <Fact>
    Public Sub StartShowsTheDefaults()
        Assert.Equal("500", form.TextBox1.Text)
        Assert.Equal(24D, form.NumericUpDown1.Value)
        Assert.Equal(1, form.ComboBox1.SelectedIndex)
        Assert.Equal("", form.lbCnt.Text)
    End Sub

    <Fact>
    Public Sub DrawListsCountsAndCommentsOnTheSpokes()
        form.TextBox1.Text = "100"
        form.NumericUpDown1.Value = 6
        form.Button1.PerformClick()
        Assert.Equal("2,3,5,7,11,13,17,19,23,29,31,37,41,43,47,53,59,61,67,71,73,79,83,89,97", form.TextBox2.Text)
        Assert.Equal("全25個", form.lbCnt.Text)
        Assert.Equal("※２個以上の素数を含む放射線の数は6本中2本", form.lbComments.Text)
        Assert.True(form.Button2.Enabled)
    End Sub

    <Fact>
    Public Sub MarksSitOnTheirSpokesWhenTheCountDoesNotDivide360()
        form.NumericUpDown1.Value = 100
        form.Button1.PerformClick()
        Assert.True(MarkIsRed(499, 100, 500))
    End Sub

    <Fact>
    Public Sub ABackgroundRunLeavesTheDrawnCircle()
        form.TextBox1.Text = "1000"
        form.Button1.PerformClick()
        form.TextBox1.Text = "30"
        form.Button2.PerformClick()
        ' Waiting on Button2 being re-enabled is how these tests detect that the background run
        ' has finished.
        WaitUntil(Function() form.Button2.Enabled)
        ' Forces a repaint before sampling, so the pixel shows whatever is drawn after the
        ' background run.
        form.Panel2.Refresh()
        Assert.True(MarkIsRed(857, 24, 1000))
    End Sub

    <Fact>
    Public Sub BackgroundRunFindsThePrimes()
        form.TextBox1.Text = "30"
        form.Button2.PerformClick()
        WaitUntil(Function() form.Button2.Enabled)
        Assert.Equal("2,3,5,7,11,13,17,19,23,29", form.TextBox3.Text)
        Assert.Equal("全10個", form.lbCnt.Text)
        Assert.True(form.Button1.Enabled)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub StopEndsALongRun()
        form.TextBox1.Text = "100000000"
        form.Button2.PerformClick()
        ' Waits for partial output so Stop is pressed while the run is still in progress.
        WaitUntil(Function() form.TextBox3.Text.Length > 100)
        form.Button3.PerformClick()
        WaitUntil(Function() form.Button2.Enabled)
        Assert.Equal({"計算が中止されました。"}, messages)
        Assert.True(form.Button1.Enabled)
        Assert.False(form.Button3.Visible)
        Assert.False(form.ProgressBar1.Visible)
    End Sub

    <Theory>
    <InlineData(1, "abc", "数値を入力してください。")>
    <InlineData(2, "abc", "数値を入力してください。")>
    <InlineData(1, "10001", "最大値を超えています。10,000以内にしてください。")>
    <InlineData(2, "100000001", "最大値を超えています。1億以内にしてください。")>
    Public Sub InputChecksShowTheirMessage(button As Integer, input As String, message As String)
        form.TextBox1.Text = input
        ' Both buttons read the same TextBox1 input, so each check is run through either path.
        If button = 1 Then form.Button1.PerformClick() Else form.Button2.PerformClick()
        WaitUntil(Function() messages.Count > 0)
        Assert.Equal({message}, messages)
        Assert.Equal("", form.TextBox2.Text)
        Assert.False(form.Button3.Visible)
        Assert.Equal("", form.lbCnt.Text)
    End Sub

End Class
