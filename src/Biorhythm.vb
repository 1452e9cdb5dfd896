' Plots three sine cycles of 23, 28 and 33 days, counted from a stored birth date, into a
' PictureBox and scores today's position on them. SetBirthDay must run first, since every cycle
' day is the day count since birth taken modulo the period. drawPicture has calcBioArray fill the
' three shared point arrays, then draws a frame, axes, markers and curves onto a fresh bitmap.
' GetSense and GetLuckPoint read today's cycle days directly.
Option Explicit On 

Option Strict On

Imports System.Drawing

Partial Public Class Biorhythm

  Private Const GRAPH_WIDTH As Integer = 312
  Private Const GRAPH_HEIGHT As Integer = 120

  Private Const DAYS As Short = 30

  Private m_BirthDay As Date

  ''' <summary>
  ''' Each array holds DAYS + 1 = 31 points (indexes 0 to 30), written by calcBioArray and read by
  ''' drawPicture.
  ''' </summary>
  Private m_apBioPhysi(DAYS) As Point
  Private m_apBioSense(DAYS) As Point
  Private m_apBioIntel(DAYS) As Point

  Public Sub SetBirthDay(ByVal BDate As Date)
    Try
      m_BirthDay = BDate
    Catch ex As Exception
      MsgBox(ex.Message.ToString)
    End Try
  End Sub

  Private Function GetTotalDate() As Long
    Return DateDiff(DateInterval.Day, m_BirthDay, Now.Date)
  End Function

  Public Function GetSense(ByRef iSense As ULong) As Boolean

    Try
      ' VB Mod keeps the sign of the dividend, so a birth date after today gives a negative
      ' remainder, CULng throws, and the method returns False.
      iSense = CULng(GetTotalDate() Mod 28)
      Return True
    Catch ex As Exception
      MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
      Return False
    End Try

  End Function

  Private Function CalcPhysi(ByVal SDate As Date) As Integer
    Dim iBio As Integer

    Try
      ' Days before the birth give remainders from -22 to 0. For example, 30 days gives 7. The
      ' value is -1 only when an exception is caught.
      iBio = CInt(DateDiff(DateInterval.Day, m_BirthDay, SDate) Mod 23)
    Catch ex As Exception
      Return -1
    End Try

    Return iBio

  End Function

  Private Function CalcSense(ByVal SDate As Date) As Integer
    Dim iBio As Integer

    Try
      iBio = CInt(DateDiff(DateInterval.Day, m_BirthDay, SDate) Mod 28)
    Catch ex As Exception
      Return -1
    End Try

    Return iBio

  End Function

  Private Function CalcIntel(ByVal SDate As Date) As Integer
    Dim iBio As Integer

    Try
      iBio = CInt(DateDiff(DateInterval.Day, m_BirthDay, SDate) Mod 33)
    Catch ex As Exception
      Return -1
    End Try

    Return iBio

  End Function

  ''' <summary>
  ''' Fills one point a day from DAYS / 2 days before today to DAYS / 2 after, so that today falls on
  ''' the middle line. iKind 0, 1 and 2 are the 23-day physical, 28-day sensitivity and 33-day
  ''' intellectual cycles. Days before the birth give negative cycle days, which lie on the same curve.
  ''' </summary>
  Private Function calcBioArray(ByVal apBio() As Point, ByVal iKind As Integer) As Boolean
    Dim iCount As Integer
    Dim SDate As Date
    Dim iBio As Integer
    Dim iCycle As Integer

    Try
      For iCount = 0 To DAYS
        SDate = Now.Date.AddDays(iCount - DAYS \ 2)
        Select Case iKind
          Case 0
            iBio = CalcPhysi(SDate)
            iCycle = 23
          Case 1
            iBio = CalcSense(SDate)
            iCycle = 28
          Case Else
            iBio = CalcIntel(SDate)
            iCycle = 33
        End Select
        ' Spreads the 31 points across X 0 to 311. Index 15 gives 155.5, which CInt rounds to
        ' even, giving 156.
        apBio(iCount).X = CInt(iCount * (GRAPH_WIDTH - 1) / DAYS)
        ' Centred on 60 with amplitude 57, so Y stays within 3 to 117. Screen Y grows downward, so
        ' the first half of a cycle plots above the middle line. For example, day 7 of 23 gives
        ' sin ≈ 0.942, so Y = 60 - 53.7 ≈ 6.
        apBio(iCount).Y = CInt(GRAPH_HEIGHT / 2 - Math.Sin(2 * Math.PI * iBio / iCycle) * (GRAPH_HEIGHT / 2 - 3))
      Next
      Return True
    Catch ex As Exception
      Return False
    End Try

  End Function

  Public Function drawPicture(ByRef oGraph As PictureBox) As Boolean

    Dim ogra As Graphics = Nothing
    Dim iCount As Integer
    Try

      oGraph.Size = New Size(GRAPH_WIDTH, GRAPH_HEIGHT)

      ogra = oGraph.CreateGraphics()

      ' Or does not short-circuit, so all three arrays are recomputed even when one fails.
      If (calcBioArray(m_apBioPhysi, 0)) = False Or calcBioArray(m_apBioSense, 1) = False Or calcBioArray(m_apBioIntel, 2) = False Then
        Throw New Exception("ExCalcError")
      End If

      ' Disposes the previous bitmap before replacing it, so repeated redraws do not pile up
      ' images.
      If Not oGraph.Image Is Nothing Then oGraph.Image.Dispose()
      oGraph.Image = New Bitmap(oGraph.Width, oGraph.Height)
      ogra.Dispose()
      ogra = Graphics.FromImage(oGraph.Image)
      ogra.DrawRectangle(Pens.Black, New Rectangle(New Point(0, 0), New Size(oGraph.Width - 1, oGraph.Height - 1)))
      ogra.DrawLine(Pens.DarkBlue, New Point(0, CInt(oGraph.Height / 2)), New Point(oGraph.Width, CInt(oGraph.Height / 2)))
      ogra.DrawLine(Pens.DarkCyan, New Point(CInt(oGraph.Width / 2), 0), New Point(CInt(oGraph.Width / 2), oGraph.Height))

      ' Needs oGraph to have a parent for its font. Otherwise the exception is caught below and
      ' the method returns False.
      ogra.DrawString("本日", oGraph.Parent.Font, Brushes.Black, New Point(CInt(oGraph.Width / 2), CInt(oGraph.Height / 2)))


      For iCount = 0 To DAYS
        ogra.DrawRectangle(Pens.Black, m_apBioPhysi(iCount).X, m_apBioPhysi(iCount).Y, 2, 2)
        ogra.DrawRectangle(Pens.Black, m_apBioSense(iCount).X, m_apBioSense(iCount).Y, 2, 2)
        ogra.DrawRectangle(Pens.Black, m_apBioIntel(iCount).X, m_apBioIntel(iCount).Y, 2, 2)
      Next

      ' DrawCurve draws a smooth spline through the 31 sampled points over the 2×2 markers.
      ogra.DrawCurve(Pens.LawnGreen, m_apBioPhysi)
      ogra.DrawCurve(Pens.Red, m_apBioSense)
      ogra.DrawCurve(Pens.Turquoise, m_apBioIntel)

      Return True
    Catch ex As Exception
      MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
      Return False
    Finally
      ' Disposes whichever Graphics is current: the control one if the code failed before 135,
      ' otherwise the bitmap one.
      If Not ogra Is Nothing Then ogra.Dispose()
    End Try

  End Function

  Public Function GetLuckPoint() As Short
    Dim iSense As Short = CShort(CalcSense(Now.Date))
    Dim iIntel As Short = CShort(CalcIntel(Now.Date))

    ' Returns 0 where a cycle is at its start or midpoint. Otherwise it returns 20 when both
    ' cycles are in their first half, 10 when one is, and 3 when neither is.
    If iSense = 0 Or iSense = 14 Or iIntel = 0 Or iIntel = 16 Or iIntel = 17 Then Return 0
    If iSense < 14 And iIntel < 16 Then Return 20
    If iSense < 14 Or iIntel < 16 Then Return 10
    Return 3

  End Function

End Class
