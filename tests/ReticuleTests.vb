Imports Xunit

Public Class ReticuleTests

    ''' <summary>Creates and shows the form as the program does, and lets it paint.</summary>
    Private Shared Function ShowForm() As Global.Reticule.Reticule
        Dim form As New Global.Reticule.Reticule()
        form.Show()
        Pump()
        Return form
    End Function

    Private Shared Sub Pump()
        Dim until As Date = Now.AddMilliseconds(500)
        While Now < until
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>Reads back from the screen the colour of a point of the form's client area.</summary>
    Private Shared Function ScreenColor(form As Form, x As Integer, y As Integer) As Integer
        Pump()
        Using bmp As New Bitmap(1, 1), gr As Graphics = Graphics.FromImage(bmp)
            gr.CopyFromScreen(form.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return bmp.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    Private Shared Function CentreColor(form As Form) As Integer
        Return ScreenColor(form, Math.Round(form.ClientSize.Width / 2), Math.Round((form.ClientSize.Height - 1) / 2))
    End Function

    <Fact>
    Public Sub StartShowsDefaultReticleAndTitle()
        Using form = ShowForm()
            Assert.Equal(Global.Reticule.Reticule.DefaultRet, form.reticuleencours)
            Assert.Equal(Color.Red.ToArgb(), CentreColor(form))
            Assert.Equal("Reticule     " & form.ClientSize.Width & " X " & form.ClientSize.Height & "     www.fensatia-astro.example", form.Text)
        End Using
    End Sub
End Class
