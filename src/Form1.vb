''' <summary>
''' Shows the primes up to a chosen limit as dots on concentric rings and radial spokes, and can
''' also list primes on a background thread. Button1 finds the primes by odd trial division into
''' prmNum and buckets them by remainder modulo the spoke count into prmNum2. It then sets angle and
''' DrawNUM, raises drawFlag and refreshes Panel2, whose Paint handler calls PrimeDraw. Each prime n
''' lands on spoke n Mod DevNUM at ring n \ DevNUM + 1. Button2 starts BackgroundWorker1, which
''' repeats the trial division up to a larger limit, appends each prime to TextBox3 through Invoke
''' and reports n as progress, while Button3 requests cancellation.
''' </summary>
Public Class Form1

    'プリヒタの素数円
    'フォームロード時に画面に諸元を表示
    Private drawFlag As Boolean = False
    ''' <summary>
    ''' Written by both Button1 and Button2 and read by the background worker, so after a Button2
    ''' run it may no longer match the drawing.
    ''' </summary>
    Private MaxNUM As Integer = 500 '上限値
    ''' <summary>
    ''' Snapshot of MaxNUM taken when drawing, so repaints after Button2 changes MaxNUM keep the
    ''' same ring count.
    ''' </summary>
    Private DrawNUM As Integer '描画した上限値
    ''' <summary>
    ''' Read from NumericUpDown1 only in Button1, so it always matches the bucketing in prmNum2.
    ''' </summary>
    Private DevNUM As Integer = 24   '分割数
    ''' <summary>
    ''' Degrees between neighbouring spokes, e.g. 360 / 24 = 15.
    ''' </summary>
    Private angle As Double          '円の等分角
    Private PrmCnt As Integer       'カウント数
    Structure prmN               'prmNum2()の構造体を設定
        Public cnt As Integer  '最大値までの素数の個数
        ''' <summary>
        ''' Grown in steps of 10, so it can hold spare slots past cnt and only the first cnt entries
        ''' are valid; it stays Nothing while cnt is 0.
        ''' </summary>
        Public num() As Integer '素数を格納する配列（容量は可変。10）
    End Structure
    ''' <summary>
    ''' Indexed by remainder modulo DevNUM, one entry per spoke, with primes stored in ascending
    ''' order because prmNum is scanned in order.
    ''' </summary>
    Private prmNum2() As prmN '分割ごとの素数を格納する構造体の配列
    ''' <summary>
    ''' Ascending primes from 2 to the Button1 limit, trimmed to exactly the count found.
    ''' </summary>
    Private prmNum() As Integer

    '画面表示アクセッサ等
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = MaxNUM '上限値初期表示
        NumericUpDown1.Value = DevNUM '分割数初期表示
        Panel2.BackColor = Color.White
        lbCnt.Text = "" 'カウント数表示クリア
        ComboBox1.SelectedIndex = 1 '大印初期表示
        Me.WindowState = FormWindowState.Maximized   'フォームを最大化
    End Sub


    '1万までの素数に対応。as far as ten thousand 
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not IsNumeric(TextBox1.Text) Then
            MessageBox.Show("数値を入力してください。", "注意", MessageBoxButtons.OK)
            Exit Sub
        Else
            ' Both limits are checked on the Double value, so "2.5" passes and is then rounded by
            ' CInt.
            If CDbl(TextBox1.Text) > 10000 Then
                MessageBox.Show("最大値を超えています。10,000以内にしてください。", "注意", MessageBoxButtons.OK)
                Exit Sub
            ElseIf CDbl(TextBox1.Text) < 2 Then
                MessageBox.Show("最小値を下回っています。2以上にしてください。", "注意", MessageBoxButtons.OK)
                Exit Sub
            End If
            MaxNUM = CInt(TextBox1.Text)
        End If
        Button1.Enabled = False  '素数描画ボタン使用不能
        Button2.Enabled = False  '素数取得ボタン使用不能
        TextBox3.Visible = False '素数ペイン不可視

        '素数列（配列）を得る
        Call getPrimeNumbers(MaxNUM)

        '輪の等分数取得
        DevNUM = Convert.ToInt32(NumericUpDown1.Value)

        '輪の等分数により各輪の数値を集計
        Call SetPrmNums(DevNUM)

        ' Must be set before the Refresh below, since PrimeDraw rotates by multiples of it.
        angle = 360 / DevNUM '度（°）で計算。
        DrawNUM = MaxNUM '再描画も同じ上限値で

        '素数描画フラグ設定
        drawFlag = True

        'キャンバス（Panel2）を更新して素数描画（Panel2_Paintイベント内で）を実行
        Panel2.Refresh()

        '素数描画ボタン使用可能
        Button1.Enabled = True

        '素数取得ボタン使用可能
        Button2.Enabled = True       '素数取得ボタン使用可能
    End Sub


    '素数描画
    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        If Not drawFlag Then Exit Sub
        Call PrimeDraw()

    End Sub

    '画面リサイズ
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Panel2.Refresh() 'キャンバス（Panel2）を更新
    End Sub

    '素数を求める関数。get prime numbers
    '入力はint値（最大値）出力は一次元配列
    Private Sub getPrimeNumbers(ByVal maxNum As Integer)
        Dim i As Integer, n As Integer, j As Integer, k As Integer
        Dim sbNum As New System.Text.StringBuilder() '値設定初期化
        '変数設定
        ReDim prmNum(CInt(maxNum / 2))           '容量設定（2で割った結果の数に応じて）
        i = 0                 '配列初期
        sbNum.Append("2")     'textBox表示用
        prmNum(i) = 2         '配列初期
        ' Only odd candidates are tested; 2 was stored as element 0 above.
        For n = 3 To maxNum Step 2 '3からmaxNumまでが素数を調べる範囲なので
            j = 0
            ' Only odd divisors up to about the square root are tried, because any odd composite
            ' has an odd factor no larger than its square root; for n = 3, 5 or 7 no divisor
            ' fails, so j stays 0.
            For k = 3 To Math.Sqrt(n) Step 2   '3からnの平方根までの奇数で割った時
                If n Mod k = 0 Then     '余りが0になったら素数でない
                    j = 1
                    Exit For
                End If
            Next
            If j = 0 Then            '　j=0は素数の意味（素数の時はjが初期の0のまま）
                i += 1
                prmNum(i) = n
                sbNum.Append("," & n.ToString)   'textBox2は表示用
            End If
        Next
        '配列のサイズを縮小する
        ReDim Preserve prmNum(i)

        TextBox2.Text = sbNum.ToString
        lbCnt.Text = "全" & (i + 1).ToString("#,##0") & "個"
    End Sub

    '輪の等分により各輪の数を集計
    Private Sub SetPrmNums(ByVal dev As Integer)   'deviceの略
        Dim i As Integer, j As Integer

        ' Re-creating the array resets every cnt to 0 and every num to Nothing before counting.
        ReDim prmNum2(0 To dev - 1)     '構造体の配列数を設定

        For i = 0 To prmNum.Length - 1  '求められた素数数（最大数を問わない）だけループ
            ' Example with dev = 24: 5, 29 and 53 all give 5, so prmNum2(5) ends with cnt 3 and
            ' num 5, 29, 53.
            j = prmNum(i) Mod dev　   'j = (素数) Mod (分割数)
            prmNum2(j).cnt += 1         'prmNum2(j)構造体のcntメンバーに1を加算
            If prmNum2(j).cnt = 1 Then  'prmNum2(j)構造体のcntメンバーが1なら
                '構造体の配列を10に再定義
                ReDim prmNum2(j).num(0 To 10 - 1)
            Else
                ' Capacity is added as soon as cnt reaches the length, so the write at index cnt -
                ' 1 below always stays in bounds.
                If prmNum2(j).cnt = prmNum2(j).num.Length Then  '構造体のcntの個数とnum配列の容量が同じなら
                    '配列の容量を10増やす
                    ReDim Preserve prmNum2(j).num(0 To prmNum2(j).cnt + 10 - 1)
                End If
            End If
            'prmNum2(j).num(cnt - 1)にprmNum(i)を代入
            prmNum2(j).num(prmNum2(j).cnt - 1) = prmNum(i)
        Next
    End Sub

    '素数描画
    Private Sub PrimeDraw()
        Dim i As Integer, j As Integer, k As Integer
        ' Example: DrawNUM 500 and DevNUM 24 give 20 rings.
        Dim ringCnt As Integer = DrawNUM \ DevNUM  '輪の数
        Dim distX As Integer, distY As Integer, distNum As Integer
        Dim cX As Integer = CInt(Panel2.Width / 2) 'キャンバス中心
        Dim cY As Integer = CInt(Panel2.Height / 2) 'キャンバス中心
        ' With an 800x600 panel and 20 rings, distX = CInt(400 / 21) = 19 and distY = CInt(300 /
        ' 21) = 14, so the smaller 14 is used and the circles stay round.
        distX = CInt(cX / (ringCnt + 1))  '横方向の輪の間隔
        distY = CInt(cY / (ringCnt + 1))  '縦方向の輪の間隔
        distNum = distX
        If distX > distY Then distNum = distY

        ' Draws straight onto the panel window rather than through the Paint event's Graphics,
        ' after clearing it to white.
        Dim g As Graphics = Graphics.FromHwnd(Panel2.Handle)
        Dim myPenBlue As New Pen(Color.Blue, 1)
        'キャンバス（Panel2）を白で塗りつぶす。
        g.Clear(Color.White)

        For k = 1 To ringCnt
            g.DrawEllipse(myPenBlue, cX - distNum * k, cY - distNum * k, (distNum * k) * 2, (distNum * k) * 2)
        Next

        '各輪の数だけの放射線
        Dim myPenGray As New Pen(Color.Gray, 1)
        ' Spokes reach one step past the last ring, because the largest quotient puts a dot at
        ' ring ringCnt + 1.
        For i = 0 To DevNUM - 1
            g.ResetTransform()
            '図形のTransform（変換？）を回転
            Dim matrix As New System.Drawing.Drawing2D.Matrix
            ' Rotate first, then append the move to the centre, so a line pointing straight up
            ' from the origin becomes spoke i, turned clockwise on the y-down screen.
            matrix.Rotate(i * angle)
            matrix.Translate(cX, cY, System.Drawing.Drawing2D.MatrixOrder.Append)  '平行移動行列
            g.Transform = matrix
            '描画

            g.DrawLine(myPenGray, 0, 0, 0, -distNum * (ringCnt + 1))
        Next

        '丸印の大きさ
        Dim markRadius As Integer
        ' Form load selects index 1, so large dots are the default.
        If ComboBox1.SelectedIndex = 1 Then
            markRadius = 5
        Else
            markRadius = 2
        End If

        Dim myBrushBlack As New SolidBrush(Color.Black)
        Dim myBrushRed As New SolidBrush(Color.Red)
        Dim multiPrmSpokeCnt As Integer = 0
        For i = 0 To prmNum2.Length - 1
            '素数を含む場合
            If (prmNum2(i).cnt > 0) Then
                For j = 0 To prmNum2(i).cnt - 1
                    Dim Num As Integer = prmNum2(i).num(j)
                    '輪の半径
                    Dim ringRadius As Integer = (Num \ DevNUM + 1) * distNum

                    '放射線の角度
                    Dim spokeAngle = (Num Mod DevNUM) * angle

                    g.ResetTransform()

                    '図形のTransform（変換？）を回転
                    Dim matrix As New System.Drawing.Drawing2D.Matrix
                    matrix.Rotate(spokeAngle)
                    matrix.Translate(cX, cY, System.Drawing.Drawing2D.MatrixOrder.Append)  '平行移動行列
                    g.Transform = matrix
                    '描画

                    If Num <= 3 Then
                        g.FillEllipse(myBrushBlack, -markRadius, -ringRadius - markRadius, markRadius * 2, markRadius * 2) '素数を示す小円の描画
                    Else
                        g.FillEllipse(myBrushRed, -markRadius, -ringRadius - markRadius, markRadius * 2, markRadius * 2) '素数を示す小円の描画
                    End If

                Next

                ' Counts spokes holding two or more primes for the summary label below.
                If prmNum2(i).cnt > 1 Then multiPrmSpokeCnt += 1

            End If
        Next
        lbComments.Text = "※２個以上の素数を含む放射線の数は" & DevNUM.ToString & "本中" & multiPrmSpokeCnt.ToString & "本"
    End Sub

    '起動時（ボタンクリック直後)
    '×常にすべての素数(有限)を求める。always find the all prime numbers. 
    '×画面が固まり続ける（画面操作が不能になる）。the window stiffens.
    '→バックグラウンドワーカーを使って改善により、画面操作が可能。
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If Not IsNumeric(TextBox1.Text) Then
            MessageBox.Show("数値を入力してください。", "注意", MessageBoxButtons.OK)
            Exit Sub
        Else
            ' The Background limit is checked on the Double value, as in Button1, and is far above
            ' the 10,000 drawing limit.
            If CDbl(TextBox1.Text) > 100000000 Then
                MessageBox.Show("最大値を超えています。1億以内にしてください。", "注意", MessageBoxButtons.OK)
                Exit Sub
            ElseIf CDbl(TextBox1.Text) < 2 Then
                MessageBox.Show("最小値を下回っています。2以上にしてください。", "注意", MessageBoxButtons.OK)
                Exit Sub
            End If
            MaxNUM = CInt(TextBox1.Text)
        End If

        'ProgressBarを設定
        ProgressBar1.Minimum = 0
        ' The maximum equals MaxNUM because the worker reports the candidate n itself as the
        ' progress value, not a percentage.
        ProgressBar1.Maximum = MaxNUM
        ProgressBar1.Value = 0      '初期値
        ProgressBar1.Visible = True '可視化

        TextBox3.Visible = True
        ' Seeds the list with 2, since the worker tests only odd numbers.
        TextBox3.Text = "2"

        '中止ボタンを表示
        Button3.Visible = True

        'バックグラウンド処理開始
        BackgroundWorker1.RunWorkerAsync()

        '素数取得ボタン不能
        Button2.Enabled = False
        '素数描画ボタン不能
        Button1.Enabled = False

    End Sub


    'バックグラウンドで素数を求める。get prime numbers
    Private Delegate Sub chgTextBox(ByVal txt As String)
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim n As Integer, j As Integer, k As Integer
        Dim sbNum As New System.Text.StringBuilder() '値設定初期化
        '変数設定
        PrmCnt = 0   'カウント初期

        For n = 3 To MaxNUM Step 2 '3からmaxNumまでが素数を調べる範囲なので
            j = 0
            For k = 3 To Math.Sqrt(n) Step 2   '3からnの平方根までの奇数で割った時
                If n Mod k = 0 Then     '余りが0になったら素数でない
                    j = 1
                    Exit For
                End If
                ' Progress and cancellation are handled once per trial divisor, so candidates with
                ' no divisor to try report nothing and cannot be cancelled.
                Threading.Thread.Sleep(0)
                'バックグラウンドワーカー用関数
                BackgroundWorker1.ReportProgress(n)

                'キャンセル（中止）される場合
                If BackgroundWorker1.CancellationPending Then
                    'キャンセル（中止）設定
                    e.Cancel = True

                    Exit Sub
                End If
            Next
            If j = 0 Then            '　j=0は素数の意味（素数の時はjが初期の0のまま）
                PrmCnt = PrmCnt + 1   '素数の個数。
                '別スレッドからのTextBox操作のため
                TextBox3.Invoke(New chgTextBox(AddressOf chg_TextBox), New Object() {"," & n.ToString})

            End If
        Next

    End Sub

    '文字列を追加
    Private Sub chg_TextBox(ByVal txt As String)
        TextBox3.Text += txt
    End Sub

    'プログレスバーの変更を知らせる。イベント
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        'ProgressBarに経過状況を通知
        ProgressBar1.Value = e.ProgressPercentage

    End Sub

    'バックグラウンド処理完了
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If e.Cancelled Then
            MessageBox.Show("計算が中止されました。", "中止")
        End If

        '素数取得ボタン使用可能
        Button2.Enabled = True
        '素数描画ボタン使用可能
        Button1.Enabled = True
        'ボタン3:中止ボタンを不可視
        Button3.Visible = False
        ProgressBar1.Visible = False

        ' Shows the count so far plus 1 for the prime 2, even when the run was cancelled.
        lbCnt.Text = "全" & (PrmCnt + 1).ToString("#,##0") & "個"
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only sets CancellationPending; the worker stops at its next divisor check and then
        ' raises RunWorkerCompleted with Cancelled set.
        Me.BackgroundWorker1.CancelAsync()
    End Sub

End Class
