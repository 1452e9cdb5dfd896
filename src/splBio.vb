Public Class splBio

    ''' <summary>
    ''' Shows today's reading for the birthday in the main form's box, beside the chart so that the
    ''' pointer stays on it.
    ''' </summary>
    Private Sub splBio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '***** 本日のバイオリズムを新聞形式で表示
        Dim myBio As Biorhythm = New Biorhythm
        Dim iSense As ULong
        myBio.SetBirthDay(GarnoNia.MTxtBirthDay.Text)
        myBio.GetSense(iSense)
        lblBio.Text = Date.Now.ToString("yyyy/MM/dd") & " のバイオリズム" & vbCrLf & _
                      "誕生日　" & GarnoNia.MTxtBirthDay.Text & vbCrLf & _
                      "感情　28日周期の" & iSense & "日目" & vbCrLf & _
                      GarnoNia.TSS.Text
        Me.Location = GarnoNia.picBio.PointToScreen(New Point(GarnoNia.picBio.Width, 0))
    End Sub

End Class
