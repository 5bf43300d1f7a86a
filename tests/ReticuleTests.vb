Imports Xunit

''' <summary>
''' Each test shows a live Reticule form, sets its controls directly, then checks the form's public
''' fields and the colours actually painted on screen.
''' </summary>
Public Class ReticuleTests

    ''' <summary>Creates and shows the form as the program does, and lets it paint.</summary>
    Private Shared Function ShowForm() As Global.Reticule.Reticule
        Dim form As New Global.Reticule.Reticule()
        form.Show()
        ' Pumping before returning lets the first paint reach the screen before any test reads a
        ' pixel.
        Pump()
        Return form
    End Function

    Private Shared Sub Pump()
        ' The message loop runs for a fixed half second rather than until idle, so pending paints
        ' and the handlers fired by control changes get processed.
        Dim until As Date = Now.AddMilliseconds(500)
        While Now < until
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>Reads back from the screen the colour of a point of the form's client area.</summary>
    Private Shared Function ScreenColor(form As Form, x As Integer, y As Integer) As Integer
        ' Pumping first lets the repaint caused by the last control change reach the screen before
        ' the copy.
        Pump()
        Using bmp As New Bitmap(1, 1), gr As Graphics = Graphics.FromImage(bmp)
            ' CopyFromScreen reads whatever is visible at that screen point, so the form must be
            ' shown and not covered by another window.
            gr.CopyFromScreen(form.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return bmp.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    Private Shared Function CentreColor(form As Form) As Integer
        ' The probe is Width / 2 across and (Height - 1) / 2 down, rounded; for a 400 x 301 client
        ' area that gives (200, 150), the point ResizeRedrawsAtTheNewCentre reads.
        Return ScreenColor(form, Math.Round(form.ClientSize.Width / 2), Math.Round((form.ClientSize.Height - 1) / 2))
    End Function

    <Fact>
    Public Sub StartShowsDefaultReticleAndTitle()
        Using form = ShowForm()
            Assert.Equal(Global.Reticule.Reticule.DefaultRet, form.reticuleencours)
            ' The default reticle paints its centre pixel red.
            Assert.Equal(Color.Red.ToArgb(), CentreColor(form))
            Assert.Equal("Reticule     " & form.ClientSize.Width & " X " & form.ClientSize.Height & "     www.fensatia-astro.example", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReticleSpinnerSelectsAndCyclesTheShapes()
        Using form = ShowForm()
            Assert.Equal(Color.Red.ToArgb(), CentreColor(form))
            form.ReticuleUpDown.Value = Global.Reticule.Reticule.Round2Ret
            Assert.Equal(Global.Reticule.Reticule.Round2Ret, form.reticuleencours)
            ' Round2Ret leaves the centre pixel white, unlike the default reticle.
            Assert.Equal(Color.White.ToArgb(), CentreColor(form))
            ' Spinner value 0 selects ColimRet, and one step up gives 1, which selects DefaultRet
            ' again.
            form.ReticuleUpDown.Value = 0
            Assert.Equal(Global.Reticule.Reticule.ColimRet, form.reticuleencours)
            form.ReticuleUpDown.UpButton()
            Assert.Equal(1D, form.ReticuleUpDown.Value)
            Assert.Equal(Global.Reticule.Reticule.DefaultRet, form.reticuleencours)
        End Using
    End Sub

    <Fact>
    Public Sub AngleSpinnerWrapsAndFoldsIntoOneQuadrant()
        Using form = ShowForm()
            ' The angle folds into one quadrant: 100 gives 10, 360 wraps the spinner to 0, and -1
            ' wraps it to 359, which folds to 89.
            form.AngleSelector.Value = 100
            Assert.Equal(10, form.angleencours)
            form.AngleSelector.Value = 360
            Assert.Equal(0D, form.AngleSelector.Value)
            Assert.Equal(0, form.angleencours)
            form.AngleSelector.Value = -1
            Assert.Equal(359D, form.AngleSelector.Value)
            Assert.Equal(89, form.angleencours)
            ' Stepping from 358 to 359 does not wrap; 359 still folds to 89.
            form.AngleSelector.Value = 358
            form.AngleSelector.Value = 359
            Assert.Equal(89, form.angleencours)
        End Using
    End Sub

    <Fact>
    Public Sub SizeIsOddAndArcUnitsNeedTheOptics()
        Using form = ShowForm()
            Assert.Equal(25, form.RetSize)
            Assert.Equal(25D, form.TailleRond.Value)
            ' An even size is raised to the next odd value, so 20 gives 21, while an odd value
            ' such as 23 is kept.
            form.TailleRond.Value = 20
            Assert.Equal(21, form.RetSize)
            form.TailleRond.Value = 23
            Assert.Equal(23, form.RetSize)
            ' An arc unit is refused while the pixel size or the focal length is missing; the
            ' combo falls back to Pixel and Dimension stays DimPixel.
            form.ComboDimRond.SelectedItem = "ArcSec"
            Assert.Equal("Pixel", form.ComboDimRond.Text)
            Assert.Equal(Global.Reticule.Reticule.DimPixel, form.Dimension)
            form.PixelSize.Text = "5.4"
            form.ComboDimRond.SelectedItem = "ArcMin"
            Assert.Equal(Global.Reticule.Reticule.DimPixel, form.Dimension)
            form.FocaleSize.Text = "1000"
            form.ComboDimRond.SelectedItem = "ArcMin"
            Assert.Equal(Global.Reticule.Reticule.DimArcMin, form.Dimension)
        End Using
    End Sub

    <Fact>
    Public Sub OpticsGiveTheResolutionAndBadTextIsCleared()
        Using form = ShowForm()
            form.PixelSize.Text = "5.4"
            form.FocaleSize.Text = "1000"
            ' With 5.4 and 1000 entered, the resolution must be 1.1124 to ten decimal places, and
            ' the title must show it.
            Assert.Equal(1.1124, form.Resolution, 10)
            Assert.Contains("résolution : 1.1124 arcsec/pixel", form.Text)
            form.ComboDimRond.SelectedItem = "ArcSec"
            Assert.Equal(Global.Reticule.Reticule.DimArcSec, form.Dimension)
            ' A zero pixel size gives a resolution of 0.
            form.PixelSize.Text = "0"
            Assert.Equal(0.0, form.Resolution)
            form.FocaleSize.Text = "0"
            form.PixelSize.Text = "5.4"
            ' Non-numeric text is cleared. The unit combo also resets to Pixel, and the resolution
            ' drops out of the title.
            form.FocaleSize.Text = "abc"
            Assert.Equal("", form.FocaleSize.Text)
            Assert.Equal("Pixel", form.ComboDimRond.Text)
            Assert.Equal(Global.Reticule.Reticule.DimPixel, form.Dimension)
            Assert.DoesNotContain("résolution", form.Text)
            form.FocaleSize.Text = "1000"
            form.ComboDimRond.SelectedItem = "ArcMin"
            ' The pixel-size box is cleared the same way, and the unit falls back to DimPixel.
            form.PixelSize.Text = "abc"
            Assert.Equal("", form.PixelSize.Text)
            Assert.Equal(Global.Reticule.Reticule.DimPixel, form.Dimension)
        End Using
    End Sub

    <Fact>
    Public Sub NightModeColoursTheControlsAndKeepsTheReticle()
        Using form = ShowForm()
            form.CheckNuit.Checked = True
            ' Night mode must set every top-level control to red text on black; controls nested
            ' inside containers are not checked here.
            For Each c As Control In form.Controls
                Assert.Equal(Color.Black.ToArgb(), c.BackColor.ToArgb())
                Assert.Equal(Color.Red.ToArgb(), c.ForeColor.ToArgb())
            Next
            Assert.Equal(Color.Red.ToArgb(), CentreColor(form))
            ' Turning night mode off restores the system colours (checked on TailleRond only), and
            ' the reticle stays red in both modes.
            form.CheckNuit.Checked = False
            Assert.Equal(SystemColors.Control.ToArgb(), form.TailleRond.BackColor.ToArgb())
            Assert.Equal(SystemColors.ControlText.ToArgb(), form.TailleRond.ForeColor.ToArgb())
            Assert.Equal(Color.Red.ToArgb(), CentreColor(form))
        End Using
    End Sub

    <Fact>
    Public Sub ResizeRedrawsAtTheNewCentre()
        Using form = ShowForm()
            ' An odd height of 301 puts the centre on row 150. The title must also report the new
            ' client size.
            form.ClientSize = New Size(400, 301)
            Assert.Equal(Color.Red.ToArgb(), ScreenColor(form, 200, 150))
            Assert.Contains("     400 X 301     ", form.Text)
        End Using
    End Sub
End Class
