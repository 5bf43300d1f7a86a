' Paints a red aiming reticle on a white window and redraws it whenever the window or one of its
' controls changes. Each handler first updates the shared fields (style code, reduced angle, size,
' unit, resolution) and then calls DrawReticle, which clears the client area and draws straight
' through the Graphics object g taken from CreateGraphics rather than through the Paint event's
' graphics. For this reason the form is redrawn on paint, move, show and resize events, and g is
' recreated whenever the client area or its colours change. OkPourDessiner stays False until Load
' finishes, so events raised while the controls are being set up draw nothing.
Imports System.Windows.Forms


Public Class Reticule
    Public ReticleColor As Color
    ''' <summary>
    ''' Style codes 1 to 9 match the values of ReticuleUpDown, whose handler wraps 0 to 9 and 10 to
    ''' 1 so that spinning cycles through all nine.
    ''' </summary>
    Public Const DefaultRet As Integer = 1
    Public Const SquareRet As Integer = 2
    Public Const Round2Ret As Integer = 3
    Public Const Round3Ret As Integer = 4
    Public Const Round4Ret As Integer = 5
    Public Const Round5Ret As Integer = 6
    Public Const CrossEmptyRet As Integer = 7
    Public Const GuiderRet As Integer = 8
    Public Const ColimRet As Integer = 9

    ''' <summary>
    ''' reticuleencours holds the style that DrawReticle draws; angleencours is the rotation in
    ''' degrees, which the AngleSelector handler reduces to 0..89.
    ''' </summary>
    Public reticuleencours As Integer
    Public angleencours As Integer

    ''' <summary>
    ''' Obtained from CreateGraphics and disposed and recreated on resize and on a night-mode
    ''' change, so it always covers the current client area.
    ''' </summary>
    Private g As Graphics

    Public Const DimPixel As Integer = 1
    Public Const DimArcSec As Integer = 2
    Public Const DimArcMin As Integer = 3

    ''' <summary>
    ''' Unit for RetSize. The arc units are only kept while both focal and pixel sizes are filled
    ''' in.
    ''' </summary>
    Public Dimension As Integer = DimPixel
    ''' <summary>
    ''' Diameter in the chosen unit; the TailleRond handler keeps it odd and no larger than 451.
    ''' </summary>
    Public RetSize As Integer = 21
    Public Angle As Integer
    ''' <summary>
    ''' Arcseconds per pixel, or 0 when the focal or pixel size is empty.
    ''' </summary>
    Public Resolution As Double
    Public modeNuit As Boolean

    ''' <summary>
    ''' State for rotating by dragging with the left button; Oldposx = 0 means there is no previous
    ''' sample yet.
    ''' </summary>
    Public Oldposx As Integer = 0
    Public  Newposx As integer = 0
    Public DeltaPos As Integer = 0
    Public  OkPourDessiner As Boolean = False

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' g has to exist before any drawing call, including the one at the end of this handler.
        g = Me.CreateGraphics()
        TopMost = True
        reticuleencours = DefaultRet

        ComboDimRond.Text = "Pixel"
        RetSize = 25
        TailleRond.Value = RetSize
        ' Set only after TailleRond.Value is assigned, so the events raised by that assignment
        ' skip drawing.
        OkPourDessiner = True

        DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseMove


        ' Rotation by dragging only happens while exactly the left button is held.
        If MouseButtons.Equals(MouseButtons.Left) Then
            Newposx = MousePosition.X
            If Oldposx = 0 Then
                Oldposx = MousePosition.X
                DeltaPos = 0
            Else
                ' Only the sign of the movement is kept, so each move event turns the angle by at
                ' most one degree: a 15 px jump to the right gives +1.
                DeltaPos = MousePosition.X - Oldposx
                If DeltaPos < 0 Then
                    DeltaPos = -1
                End If
                If DeltaPos > 0 Then
                    DeltaPos = 1
                End If

                Oldposx = MousePosition.X

            End If


            ' Wraps the angle around a full turn, so 361 becomes 1 and -1 becomes 359.
            Dim newAngle As Decimal = AngleSelector.Value + DeltaPos
            If newAngle > 360 Then
                newAngle = newAngle - 360
            End If
            If newAngle < 0 Then
                newAngle = newAngle + 360
            End If
            AngleSelector.Value = newAngle


        End If
    End Sub


    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' The previous Graphics is tied to the old client size, so it is replaced before
        ' redrawing.
        If g IsNot Nothing Then g.Dispose()
        g = Me.CreateGraphics()
        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If
    End Sub

    Public Sub DrawReticle(ByVal reticule As Integer, ByVal MyWidth As Integer, ByVal MyHeight As Integer)
        Dim pn As New System.Drawing.Pen(Color.Red, 1)

        Dim centreX As Integer
        Dim centreY As Integer
        Dim a1x0 As Integer
        Dim a1y0 As Integer
        Dim a1x1 As Integer
        Dim a1y1 As Integer
        Dim a2x0 As Integer
        Dim a2y0 As Integer
        Dim a2x1 As Integer
        Dim a2y1 As Integer
        Dim aRonde As Integer
        Dim pn2 As Pen
        Dim pen2cx As Single
        Dim myRect As Rectangle
        Dim pen2comp() As Single



        ' Math.Round rounds halves to even, so a width of 401 gives a centre of 200.
        centreX = Math.Round(MyWidth / 2)
        centreY = Math.Round(MyHeight / 2)
        Dim strres As String = ""

        If FocaleSize.Text <> "" And PixelSize.Text <> "" Then
            ' Parsed with the current culture. Example: pixel size 5.2 and focal 1000 give 206 *
            ' 5.2 / 1000 = 1.0712 arcsec per pixel.
            Resolution = 206 * Double.Parse(PixelSize.Text) / Integer.Parse(FocaleSize.Text)
            strres = "      résolution : " & Resolution.ToString & " arcsec/pixel"
        Else
            Resolution = 0
            strres = ""
        End If
        ' The title shows the client size and, when known, the resolution.
        Me.Text = "Reticule     " & ClientSize.Width & " X " & ClientSize.Height & strres & "     www.fensatia-astro.example"
        ' A pixel size of 0 gives no resolution to turn arc units into pixels, so the size stays in pixels.
        If Dimension = DimPixel Or Resolution = 0 Or Double.IsNaN(Resolution) Then
            aRonde = RetSize

        ElseIf Dimension = DimArcSec Then
            ' Converts arcseconds to pixels; assigning to Integer rounds the result, so 25 /
            ' 1.0712 = 23.34 gives 23.
            aRonde = RetSize / Resolution

        ElseIf Dimension = DimArcMin Then
            ' Arcminutes are first converted to arcseconds: 25 / 1.0712 * 60 = 1400.3 gives 1400.
            aRonde = RetSize / Resolution * 60


        End If
        ' In pixel mode a RetSize of 25 therefore gives a 26 px shape.
        aRonde = aRonde + 1

      
        ' The pen below needs a width of at least 2 to split into two strands.
        If aRonde < 2 Then
            aRonde = 2


        End If

        ' The compound array keeps only the outer 1/aRonde of the stroke on each side, so one line
        ' drawn with this pen shows two thin parallel strands about aRonde px apart. With aRonde
        ' 26, each strand is about 1 px wide.
        pn2 = New System.Drawing.Pen(Color.Red, aRonde)
        pen2cx = 1 / aRonde
        pen2comp = New Single() {0, pen2cx, 1 - pen2cx, 1}
        pn2.CompoundArray = pen2comp
        a1x0 = 0
        a1x1 = MyWidth
        ' The first arm crosses the full width through the centre with slope tan(angle); because
        ' screen y points down, it rises to the right. At 45° with centre (200,150) it runs from
        ' (0,350) to (400,-50).
        a1y0 = Math.Round(centreY + Math.Tan(angleencours * Math.PI / 180) * centreX)
        a1y1 = Math.Round(centreY - Math.Tan(angleencours * Math.PI / 180) * centreX)

        ' The second arm is perpendicular to the first and crosses the full height. With the same
        ' example it runs from (50,0) to (350,300). Keeping the angle below 90 keeps the tangent
        ' finite.
        a2x0 = Math.Round(centreX - Math.Tan(angleencours * Math.PI / 180) * centreY)
        a2x1 = Math.Round(centreX + Math.Tan(angleencours * Math.PI / 180) * centreY)
        a2y0 = 0
        a2y1 = MyHeight
        ' efface fond
        myRect = New Rectangle(0, 0, ClientSize.Width, ClientSize.Height)
        ' Clears the whole client area, including the last row that the MyHeight argument leaves
        ' out.
        g.FillRectangle(Brushes.White, myRect)


        If reticuleencours = DefaultRet Then
            ' The square around the centre is aRonde on a side; aRonde / 2 is a floating division,
            ' rounded on conversion. With aRonde 26 and centre 200 the left edge is 187.
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)
            g.DrawEllipse(pn, myRect)
            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
        ElseIf reticuleencours = SquareRet Then
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)
            g.DrawRectangle(pn, myRect)
            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
        ElseIf reticuleencours = Round2Ret Then
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)

            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            ' A white disc after each arm erases the cross inside the circle, leaving an open
            ' centre; the outline is drawn last so the fills do not cover it.
            g.FillEllipse(Brushes.White, myRect)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawEllipse(pn, myRect)
        ElseIf reticuleencours = Round3Ret Then
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)

            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawEllipse(pn, myRect)

            ' au milieu
            g.DrawLine(pn, centreX, centreY, centreX + 1, centreY)
            ' Leaves a single red point at the exact centre and blanks the pixel after it.
            g.DrawLine(Pens.White, centreX + 1, centreY, centreX + 2, centreY)

        ElseIf reticuleencours = Round4Ret Then
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)

            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawEllipse(pn, myRect)
            ' Adds a small 5 px plus inside the open circle.
            g.DrawLine(pn, centreX - 2, centreY, centreX + 2, centreY)
            g.DrawLine(pn, centreX, centreY - 2, centreX, centreY + 2)


        ElseIf reticuleencours = Round5Ret Then
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)
            g.DrawEllipse(pn, myRect)

        ElseIf reticuleencours = GuiderRet Then
            g.DrawLine(pn2, a1x0, a1y0, a1x1, a1y1)
            g.DrawLine(pn2, a2x0, a2y0, a2x1, a2y1)
            ' Only the local value changes: the guider circle is five times the size (26 gives
            ' 130) and surrounds the double-strand cross.
            aRonde = aRonde * 5
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)
            g.DrawEllipse(pn, myRect)

        ElseIf reticuleencours = CrossEmptyRet Then
            ' Same open cross as Round2Ret, but without a circle outline.
            myRect = New Rectangle(centreX - aRonde / 2, centreY - aRonde / 2, aRonde, aRonde)
            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.FillEllipse(Brushes.White, myRect)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
            g.FillEllipse(Brushes.White, myRect)
            

        ElseIf reticuleencours = ColimRet Then
            ' Concentric circles with radii aRonde/2, /3, /4, /5 and /7. Each square is twice the
            ' rounded radius, so every circle stays centred; aRonde 26 gives radii 13, 9, 6, 5 and
            ' 4.
            myRect = New Rectangle(centreX - Math.Round(aRonde / 2), centreY - Math.Round(aRonde / 2), aRonde, aRonde)
            g.DrawEllipse(pn, myRect)
            myRect = New Rectangle(centreX - Math.Round(aRonde / 3), centreY - Math.Round(aRonde / 3), Math.Round(aRonde / 3) * 2, Math.Round(aRonde / 3) * 2)
            g.DrawEllipse(pn, myRect)
            myRect = New Rectangle(centreX - Math.Round(aRonde / 4), centreY - Math.Round(aRonde / 4), Math.Round(aRonde / 4) * 2, Math.Round(aRonde / 4) * 2)
            g.DrawEllipse(pn, myRect)
            myRect = New Rectangle(centreX - Math.Round(aRonde / 5), centreY - Math.Round(aRonde / 5), Math.Round(aRonde / 5) * 2, Math.Round(aRonde / 5) * 2)
            g.DrawEllipse(pn, myRect)
            myRect = New Rectangle(centreX - Math.Round(aRonde / 7), centreY - Math.Round(aRonde / 7), Math.Round(aRonde / 7) * 2, Math.Round(aRonde / 7) * 2)
            g.DrawEllipse(pn, myRect)
            g.DrawLine(pn, a1x0, a1y0, a1x1, a1y1)
            g.DrawLine(pn, a2x0, a2y0, a2x1, a2y1)
        End If
        ' Both pens are created on each call, so both are released here.
        pn.Dispose()
        pn2.Dispose()
    End Sub


    ''' <summary>
    ''' Also handles Resize, so a resize runs both this method and Form1_Resize.
    ''' </summary>
    Private Sub Form1_OnPaint(ByVal sender As Object, ByVal pe As System.EventArgs) _
Handles MyBase.Resize, MyBase.ResizeBegin, MyBase.ResizeEnd, MyBase.Move, MyBase.Shown, MyBase.Paint
        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If


    End Sub

    Private Sub AngleSelector_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AngleSelector.MouseUp, AngleSelector.Validated, AngleSelector.TextChanged

        ' Turns the ends of the range into a wrap-around, so stepping past 359 gives 0 and
        ' stepping below 0 gives 359.
        If AngleSelector.Value = 360 Then
            AngleSelector.Value = 0
        End If
        If AngleSelector.Value = -1 Then
            AngleSelector.Value = 359
        End If

        ' The cross looks the same after a quarter turn, so only the angle modulo 90 is kept: 135
        ' gives 45.
        If AngleSelector.Value < 90 Then
            angleencours = AngleSelector.Value
        ElseIf AngleSelector.Value < 180 Then
            angleencours = AngleSelector.Value - 90
        ElseIf AngleSelector.Value < 270 Then
            angleencours = AngleSelector.Value - 180
        ElseIf AngleSelector.Value < 360 Then
            angleencours = AngleSelector.Value - 270
        End If
        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If

    End Sub

    Private Sub ComboDimRond_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboDimRond.SelectedIndexChanged
        ' Arc units need a resolution, so either arc choice falls back to Pixel while the focal or
        ' pixel size is empty.
        If ComboDimRond.Text = "Pixel" Then
            Dimension = DimPixel
        ElseIf ComboDimRond.Text = "ArcSec" Then
            If FocaleSize.Text = "" Or PixelSize.Text = "" Then

                ComboDimRond.Text = "Pixel"
                Dimension = DimPixel
            Else
                Dimension = DimArcSec
            End If
        ElseIf ComboDimRond.Text = "ArcMin" Then
            If FocaleSize.Text = "" Or PixelSize.Text = "" Then
                ComboDimRond.Text = "Pixel"
                Dimension = DimPixel
            Else
                Dimension = DimArcMin
            End If

        End If
      If OkPourDessiner Then
        DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
      End If
    End Sub

    Private Sub PixelSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PixelSize.TextChanged

        ' Text that does not parse, including empty text, is cleared and the unit is forced back
        ' to Pixel, so DrawReticle never has to convert with a missing value.
        If PixelSize.Text = "" Then
            ComboDimRond.Text = "Pixel"
        End If
        Try
            Double.Parse(PixelSize.Text)
        Catch ex As Exception
            PixelSize.Text = ""
            ComboDimRond.Text = "Pixel"
            Dimension = DimPixel
        End Try


        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If
    End Sub


    Private Sub FocaleSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FocaleSize.TextChanged

        If FocaleSize.Text = "" Then
            ComboDimRond.Text = "Pixel"
        End If
        Try
            ' The focal length must be a whole number: "1000.5" fails Integer.Parse and is
            ' cleared.
            Integer.Parse(FocaleSize.Text)
        Catch ex As Exception
            FocaleSize.Text = ""
            ComboDimRond.Text = "Pixel"
            Dimension = DimPixel
        End Try


        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If
    End Sub

    Private Sub TailleRond_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TailleRond.MouseUp, TailleRond.Validated, TailleRond.TextChanged
        Try
            RetSize = Integer.Parse(TailleRond.Text)

            ' Even sizes are raised to the next odd number so the shape can be centred on a pixel:
            ' 24 becomes 25, and 452 becomes 453 and is then capped at 451.
            If RetSize / 2 = Math.Round(RetSize / 2, 0) Then
                'pair
                RetSize = RetSize + 1
            End If
            If RetSize = 0 Then
                RetSize = 1
            End If
            If RetSize > 451 Then
                RetSize = 451
            End If
            ' Writes the corrected value back so the control shows what is actually drawn. Text
            ' that does not parse leaves RetSize unchanged, and the shape is still redrawn.
            TailleRond.Text = RetSize
        Catch ex As Exception


        End Try



        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If
    End Sub

    Private Sub ReticuleUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReticuleUpDown.MouseUp, ReticuleUpDown.Validated, ReticuleUpDown.TextChanged


        ' Wraps both ends so the control cycles through the nine style codes.
        If ReticuleUpDown.Value = 0 Then
            ReticuleUpDown.Value = 9
        End If


        If ReticuleUpDown.Value = 10 Then
            ReticuleUpDown.Value = 1

        End If
        reticuleencours = Convert.ToInt32(ReticuleUpDown.Value)

        If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If
    End Sub


    Private Sub gestionmodenuit()
      Dim i As Integer
      If modeNuit Then
        BackColor = Color.Black
        ' Only the form's direct child controls are recoloured.
        For i = 0 To Me.Controls.Count - 1
          Me.Controls(i).BackColor = Color.Black
          Me.Controls(i).ForeColor = Color.Red
        Next
      Else
        BackColor = SystemColors.Control
        For i = 0 To Me.Controls.Count - 1
          Me.Controls(i).BackColor = SystemColors.Control
          Me.Controls(i).ForeColor = SystemColors.ControlText
        Next
      
      End If
      ' A new Graphics is taken after the colour change, and the reticle is drawn again after
      ' Refresh so that it sits over the repainted form.
      g.Dispose()
      g = Me.CreateGraphics()
      Refresh()
      If OkPourDessiner Then
        DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
      End If
    End Sub

    Private Sub CheckNuit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckNuit.CheckedChanged

      ' The night-mode flag follows the check box before the colours are applied.
      modeNuit = CheckNuit.Checked
      gestionmodenuit()
       
     
      If OkPourDessiner Then
            DrawReticle(reticuleencours, ClientSize.Width, ClientSize.Height - 1)
        End If

    End Sub
End Class
