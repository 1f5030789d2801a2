Imports System.Threading
Imports System.Media

''' <summary>
''' The Start button drives the whole draw by re-entering its own handler: the first click spins the
''' numbers, and the second click arrives through DoEvents while that spin is still running and
''' plays the slowdown.
''' </summary>
Public Class 抽選会
    Const DBLQUOTE = """"

    ''' <summary>
    ''' Only one SoundPlayer is kept at a time, and the play routines stop and dispose the previous
    ''' one before replacing it.
    ''' </summary>
    Dim player As SoundPlayer = Nothing

    Private Sub PlaySound(ByVal FileName As String)

        ' The old sound is stopped even when the sound box is unchecked, so a later call with
        ' sound off silences it.
        If Not player Is Nothing Then StopSound()

        If sound.Checked Then

            player = New SoundPlayer(FileName)
            player.Play()

        End If

    End Sub

    Private Sub PlaySoundLoop(ByVal FileName As String)

        If sound.Checked Then

            If Not player Is Nothing Then StopSound()

            player = New SoundPlayer(FileName)
            player.PlayLooping()

        End If

    End Sub

    Private Sub StopSound()

        If Not player Is Nothing Then
            player.Stop()
            player.Dispose()
            player = Nothing
        End If

    End Sub

    ''' <summary>
    ''' flg is 0 when idle, 1 while spinning and 2 once stop was pressed. now is the spin position,
    ''' and the stop click resumes from it.
    ''' </summary>
    Dim flg = 0
    Dim now = 0
    Private Sub 抽選会_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Only multiples of 10 are shown, so 1230 appears and 1231 through 1239 leave the display
    ''' unchanged.
    ''' </summary>
    Private Sub result(ByVal a As Long)
        If a Mod 10 = 0 Then
            ResultNumber.Text = a
        End If
    End Sub
    ''' <summary>
    ''' Callers pass b = 10, so every value is shown.
    ''' </summary>
    Private Sub result2(ByVal a As Long, ByVal b As Integer)
        If b >= 4 Then
            ResultNumber.Text = a
        ElseIf a Mod 10 = 0 Then
            ResultNumber.Text = a
        End If
    End Sub
    Dim loopcount = 0
    Dim startnum
    Dim endnum
    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click

        Dim r As New Random()
        Dim title1 As String
        Dim title2 As String
        Dim end_snd As String
        Dim a
        title1 = "drumroll4.wav"
        title2 = "drumroll2.wav"
        end_snd = "drumroll5.wav"
        ' Input is checked only on a starting click, not on the stop click.
        If flg = 0 And Val(StartNumber.Text) = 0 And Val(EndNumber.Text) = 0 Then
            ResultNumber.Text = "値が不正です"
            Exit Sub
        End If
        If flg = 0 And Val(StartNumber.Text) >= Val(EndNumber.Text) Then
            ResultNumber.Text = "値が不正です"
            Exit Sub
        End If
        ' This stop click runs nested inside the start click's DoEvents call.
        If flg = 1 Then

            Start.Enabled = False
            Reset.Enabled = False
            If flg = 1 Then

                ' Setting flg to 2 makes the outer spin loop skip its display and exit once this
                ' handler returns.
                flg = 2
                For i = now To endnum
                    result(i)
                    ' loopcount is endnum - startnum, so the per-step delay shrinks as the range
                    ' widens and a pass takes similar time.
                    Threading.Thread.Sleep((4911 / loopcount) / 10)
                    System.Windows.Forms.Application.DoEvents()
                Next
                Dim n As Integer = 1
                ' num is 3 or 4, so n runs 1, 4, 7 or 1, 5, 9, which gives two slowing passes
                ' either way, the second with larger n and thus slower.
                Dim num As Integer = 3 + r.Next(2)
                While (n <= 6)

                    For m = startnum To endnum
                        ' For range 1000 to 2000 and m = 1500, l = Int(1.5) = 1, and the delay
                        ' grows across the range from l = 0 at startnum to l = 3 at endnum.
                        Dim l = Int(((m - startnum) / (endnum - startnum)) * 3)
                        result2(m, 10)
                        Threading.Thread.Sleep(((l * n) * (4000 / loopcount)) / 7)
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    n = num + n
                End While
                ' Next returns 0 to range, so the winner is from startnum to endnum, both included.
                a = r.Next(endnum - startnum + 1)
                ' The last pass climbs from startnum to the winner with a fixed step delay of
                ' 12000 / loopcount, which is 12 ms for 1000 to 2000.
                For p = startnum To startnum + a
                    result2(p, 10)
                    Threading.Thread.Sleep(((9 * (4000 / loopcount)) / 3))
                    Application.DoEvents()
                Next
                ResultNumber.Text = (startnum + a)
            End If

            ' Back to idle, so the next click validates the input and starts anew.
            flg = 0
            Start.Text = "スタート"
            Reset.Enabled = True

            PlaySound(end_snd)

            ' About 1001 short sleeps keep the window responsive while the end sound plays, before
            ' the winner text appears.
            For q = 0 To 1000
                Thread.Sleep(2)
                Application.DoEvents()
            Next
            ResultNumber.Text = Str(startnum + a) + "番様ご当選！"
            Start.Enabled = True
        Else
            flg = 1
            startnum = Val(StartNumber.Text)
            endnum = Val(EndNumber.Text)
            Start.Text = "ストップ"

            PlaySound(title1)
            Start.Enabled = False
            Reset.Enabled = False
            ' Validation guarantees endnum > startnum, so this divisor is positive.
            loopcount = endnum - startnum
            ' Re-enabled so the same button can act as stop.
            Start.Enabled = True

            ' cnt starts as Nothing, which matches Case 0 on the first pass; the twelfth pass
            ' switches to the looping roll.
            Dim cnt

            If flg = 1 Then
                While (flg = 1 And Not IsDisposed)

                    Select Case cnt
                        Case 0
                            PlaySound(title1)
                        Case 11
                            StopSound()
                            PlaySoundLoop(title2)
                    End Select
                    cnt = cnt + 1

                    ' The form's now field is used as the loop variable, so the stop click can
                    ' continue from the current position.
                    For now = startnum To endnum
                        If flg = 1 Then
                            result(now)
                        End If
                        Threading.Thread.Sleep((4911 / loopcount) / 10)
                        System.Windows.Forms.Application.DoEvents()
                    Next
                End While
                ' DoEvents may have taken the quit that closing the window posts.
                If IsDisposed Then End
            End If


        End If
    End Sub

    Private Sub Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reset.Click
        ' Only the idle state restores the default range.
        If flg = 0 Then
            StartNumber.Text = 1000
            EndNumber.Text = 2000
            ResultNumber.Text = ""
        End If
    End Sub
    Private Sub Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit.Click
        End
    End Sub
End Class
