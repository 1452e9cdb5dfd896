' A Windows Forms alarm clock and countdown timer that plays a chosen audio file through DirectX
' AudioVideoPlayback and shows a biorhythm chart with a fortune message. On each tick, the clock
' timer compares the formatted current time with the wake text. The countdown timer fires after an
' interval parsed from hh:mm:ss text. Both paths call MusicStart, which relies on m_audio having
' been built by the file dialog handler. The birthday is read from a file under local application
' data at Load and written back at Disposed. On a new day the chart and status text are redrawn.
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Threading
Imports System.Environment
Imports System.IO
Imports System.Text

Public Class GarnoNia

    Private m_WakeTime As Date = Now.Date        '目覚ましにセットされている時間
    Private m_strMusicFilePath As String = Nothing    '再生予定の曲のファイル名
    Private m_bMusicIsStop As Boolean = True     '曲が停止しているかどうかの真偽値 true=停止/false=再生中
    Private m_audio As Audio                     'DirectShowオブジェクト
    Private m_bButton As Boolean = False         'btnのセット・止を判別 true=停止/false=実行
    Private m_myBio As Biorhythm = New Biorhythm
    Private m_splBio As splBio                  'Biorhythm表示用のForm
    Private m_bBio As Boolean = False
    Private m_LastDate As Date
    ''' <summary>
    ''' Holds the full "yyyy/MM/dd HH:mm:ss" text of the last alarm so that several ticks in the
    ''' same second ring only once; because the date is included, daily mode can still ring again
    ''' the next day.
    ''' </summary>
    Private m_strAlarmTime As String = Nothing   '目覚ましを鳴らした時刻(同じ秒に二度鳴らさない)

    Private Sub TM_Clock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TM_Clock.Tick
        Dim nowTime As Date
        Try
            nowTime = DateTime.Now
        Catch ex As Exception
            MsgBox("日時が不正です。", MsgBoxStyle.Critical, "Error")
            MTxtWake.Text = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
        End Try
        lblTime.Text = nowTime.ToString("yyyy/MM/dd HH:mm:ss") '現在時刻表示標示用
        '1)音楽ファイルを再生
        '2)メッセージを表示
        If (lblTime.Text = MTxtWake.Text Or (chkED.Checked = True And MTxtWake.Text = Mid(lblTime.Text, 12, 8))) And lblTime.Text <> m_strAlarmTime Then
            m_strAlarmTime = lblTime.Text
            MusicStart()
            MsgBox("起きましょう、時間です。", MsgBoxStyle.Exclamation, "目覚まし")
        End If

        ' m_LastDate is first set at Load, so this runs only when the date rolls over while the
        ' form is open, refreshing the chart and fortune for the new day.
        If m_LastDate <> Now.Date Then
            m_myBio.drawPicture(picBio)
            SetSS()
            m_LastDate = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Switching to wake mode turns off any running countdown and resets the timer text to the
    ''' three-minute default.
    ''' </summary>
    Private Sub RadWake_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadWake.MouseClick
        MTxtWake.ReadOnly = False
        MTxtTimer.ReadOnly = True
        MTxtTimer.Text = "00:03:00"
        TM_TIMER.Enabled = False
        btnTimeSet.Visible = False
        chkED.Checked = False
        chkED.Enabled = True
    End Sub

    ''' <summary>
    ''' Timer mode clears the wake text, so the clock tick comparison cannot match, and disables
    ''' daily mode.
    ''' </summary>
    Private Sub RadTimer_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadTimer.MouseClick
        MTxtWake.ReadOnly = True
        MTxtTimer.ReadOnly = False
        MTxtWake.Text = ""
        btnTimeSet.Visible = True
        chkED.Checked = False
        chkED.Enabled = False
    End Sub

    ''' <summary>
    ''' A Windows Forms timer keeps ticking until disabled, so this repeats every Interval until the
    ''' Stop button turns it off.
    ''' </summary>
    Private Sub TM_TIMER_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TM_TIMER.Tick
        '1)音楽ファイルを再生
        '2)メッセージを表示
        MusicStart()
        MsgBox("時間が来ました。", MsgBoxStyle.Exclamation, "タイマー")
    End Sub

    ''' <summary>
    ''' Stops the current instance before replacing m_audio, so the old sound is not left playing
    ''' under the new one.
    ''' </summary>
    Private Sub OFD_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OFD.FileOk
        Try
            m_strMusicFilePath = OFD.FileName
            If m_bMusicIsStop = False Then
                m_audio.Stop()
                m_bMusicIsStop = True
            End If
            m_audio = New Audio(m_strMusicFilePath)
            RadWake.Enabled = True
            RadTimer.Enabled = True
            chkED.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
    Private Sub SelectMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectMusic.Click
        '1)音楽ファイルを選択
        OFD.ShowDialog()
    End Sub


    ''' <summary>
    ''' Works as a restart: if music is playing, it is stopped, the flag is set to stopped, and the
    ''' recursive call then takes the Play branch, so the recursion is only one level deep.
    ''' </summary>
    Private Sub MusicStart()
        If m_bMusicIsStop Then  '停止中だったら
            m_audio.Play()          '再生
            m_bMusicIsStop = False  '再生中
        Else
            m_audio.Stop()          '再生中だったらに停止
            m_bMusicIsStop = True   '停止中
            MusicStart()            'recursion !!!
        End If
    End Sub

    ''' <summary>
    ''' m_bButton true means the countdown is running; a press while running stops the timer and the
    ''' music and returns before any parsing.
    ''' </summary>
    Private Sub btnTimeSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeSet.Click
        If m_bButton Then
            m_bButton = False
            btnTimeSet.Text = "Set"
            TM_TIMER.Enabled = False
            If m_bMusicIsStop = False Then
                m_audio.Stop()
            End If
            TM_TIMER.Enabled = False
            Exit Sub
        Else
            m_bButton = True
            btnTimeSet.Text = "Stop"
        End If
        Dim SplitText() As String
        ' Default of 180 seconds, replaced by the parsed value when the split succeeds.
        Dim SetTime As Long = 3 * 60
        Try
            SplitText = Split(MTxtTimer.Text, ":")
            ' Indices 0 to 2 are read as hours, minutes and seconds. For example, 00:03:00 gives
            ' 0*3600 + 3*60 + 0 = 180 s, so Interval becomes 180000 ms.
            SetTime = CInt(SplitText(0)) * 3600 + CInt(SplitText(1)) * 60 + CInt(SplitText(2)) '秒に変換
            ' Non-numeric parts, fewer than three fields, or a total of zero or an out-of-range
            ' interval raise exceptions that are caught below and shown in a message box.
            TM_TIMER.Interval = SetTime * 1000                                         '秒に変換しミリ秒にへんかん
            TM_TIMER.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' If the text cannot be used as a birthday, it is reset to today and focus is kept here with
    ''' the box editable, so the chart is not redrawn from a bad value.
    ''' </summary>
    Private Sub MTxtBirthDay_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MTxtBirthDay.LostFocus
        Try
            m_myBio.SetBirthDay(MTxtBirthDay.Text)
        Catch ex As Exception
            MTxtBirthDay.Text = Date.Now.Date.ToString
            MTxtBirthDay.ReadOnly = False
            MTxtBirthDay.Focus()
            Exit Sub
        End Try

        MTxtBirthDay.ReadOnly = True

        m_myBio.drawPicture(picBio)
        SetSS()

    End Sub

    Private Sub MTxtBirthDay_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MTxtBirthDay.MouseDoubleClick
        MTxtBirthDay.ReadOnly = False
    End Sub

    Private Sub GarnoNia_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        '***** Disposedイベント
        '***** この時に誕生日をファイルへあきこましょう！
        Call WriteBirthDay(MTxtBirthDay.Text)
    End Sub

    Private Sub GarnoNia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MTxtBirthDay.Text = LoadBirthDay()

        m_myBio.SetBirthDay(MTxtBirthDay.Text)
        m_myBio.drawPicture(picBio)
        SetSS()
        ' LoadBirthDay returns today when no file exists, so a birthday equal to today is treated
        ' as not yet entered and the box is opened for editing.
        If MTxtBirthDay.Text = Date.Now.Date Then
            '誕生日が設定されていなかったので誕生日セット
            MTxtBirthDay.ReadOnly = False
            MTxtBirthDay.Focus()
        End If

        m_LastDate = Date.Now.Date
    End Sub

    ''' <summary>
    ''' Creates the folder on first use, then overwrites BirthDay.dat with FileMode.Create and
    ''' writes the date as one line; returns False after showing the error if either step fails.
    ''' </summary>
    Private Function WriteBirthDay(ByVal BirthDay As Date) As Boolean
        Dim Folder As String
        Try
            Folder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarnoNia\"
            If Directory.Exists(Folder) = False Then
                '初起動時にはフォルダがない
                Directory.CreateDirectory(Folder)
            End If
        Catch ex As Exception
            'フォルダの作成に失敗
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
            Return False
        End Try

        Try
            Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarnoNia\BirthDay.dat"
            Using f As New FileStream(Path, FileMode.Create)
                Dim s As New StreamWriter(f, Encoding.UTF8)
                s.WriteLine(BirthDay)
                s.Flush()
            End Using

        Catch ex As Exception
            '書込み失敗
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns the first line of the file converted to Date; a missing file or folder silently
    ''' yields today, and other failures show the message and also yield today.
    ''' </summary>
    Private Function LoadBirthDay() As Date
        Dim Path As String
        Try
            Path = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\GarnoNia\BirthDay.dat"
            Using f As New FileStream(Path, FileMode.Open, FileAccess.Read)
                Dim s As New StreamReader(f, Encoding.UTF8)
                Return s.ReadLine.ToString
            End Using

        Catch exFNF As System.IO.FileNotFoundException
            Return Date.Now.Date
        Catch exDNF As System.IO.DirectoryNotFoundException
            Return Date.Now.Date
        Catch ex As Exception
            '読込み失敗
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
            Return Date.Now.Date
        End Try

    End Function

    Private Sub picBio_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBio.MouseHover
        '***** MouseOverイベント
        '***** この時に新聞形式で表示を行う
        m_splBio = New splBio
        m_splBio.Show()
        m_bBio = True
    End Sub

    Private Sub picBio_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBio.MouseLeave
        '***** MouseLEaveイベント
        '***** 0.5秒後に新聞形式の表示を閉じる処理を行う
        If m_bBio Then
            Try
                ' Sleep blocks the UI thread for half a second before the popup is closed.
                Thread.Sleep(500)
                m_splBio.Dispose()
            Catch exNullRef As NullReferenceException
                '不適切なDispose=何もしない
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub GarnoNia_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        '***** ResizeEventイベント
        '***** この時に最小化されていた場合アイコン化する
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
            Me.NFI.Visible = True
        End If
    End Sub

    Private Sub 元に戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 元に戻すToolStripMenuItem.Click
        '***** 復元イベント
        '***** フォームを復元
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        '***** 終了イベント
        '***** アプリケーションの終了
        Me.NFI.Visible = False
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only luck points 0, 3, 5, 10 and 20 are mapped; any other value leaves the status text as it
    ''' was.
    ''' </summary>
    Private Sub SetSS()
        '***** 運勢をStateStripへセット
        Select Case m_myBio.GetLuckPoint
            Case 0  '***** 凶
                TSS.Text = "凶です、今日はおとなしく・・・"
            Case 3  '***** 末吉
                TSS.Text = "末吉です、今日は用心しましょう"
            Case 5  '***** 小吉
                TSS.Text = "小吉です、今日はぼちぼちです"
            Case 10 '***** 中吉
                TSS.Text = "中吉です、今日はラッキーデー"
            Case 20 '***** 大吉
                TSS.Text = "大吉です、今日は何をしても良い方向に向くでしょう"
        End Select
    End Sub

    Private Sub chkED_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkED.CheckedChanged
        If chkED.Checked Then
            '***** チェックが入った状態
            '***** 目覚まし時計の時間のみを検索する
            MTxtWake.Mask = "00:00:00"
            MTxtWake.Text = System.DateTime.Now.ToString("HH:mm:") & "00"
        Else
            '***** チェックが入っていない状態
            MTxtWake.Mask = "0000/00/00 00:00:00"
            MTxtWake.Text = MTxtBirthDay.Text & "00:00:00"
        End If
    End Sub
End Class
