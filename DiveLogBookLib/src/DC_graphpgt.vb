' Draws a bar chart of an integer array into the picture box pbPGT, and can save the same chart to
' a file. InitializeDC must run first: it builds a background bitmap with DrawBackGround, which
' also sets the plot rectangle m_rcGraph; UpdateTissue does nothing until then. UpdateTissue
' copies the values and redraws only the foreground Image on top of that background. DrawGraph
' scales each value from 0 to 200 onto the plot height, fills each bar from a shared gradient
' bitmap, and can overlay translucent bars from the array stored by InitPrevTissue.
' OutputGraphImage redraws background and bars in black on white into a new bitmap and saves it.
Partial Public Class DC_graphpgt
    ' -----------------------------------------------------------------------
    ' Const dedinition
    Const MARGIN_LEFT As UInt16 = 5
    Const MARGIN_RIGHT As UInt16 = 10
    Const MARGIN_TOP As UInt16 = 10
    Const MARGIN_BOTTOM As UInt16 = 5
    Const PGT_MIN As Integer = 0
    ''' <summary>
    ''' A value of PGT_MAX fills the plot height; values outside PGT_MIN..PGT_MAX get a "-" label.
    ''' </summary>
    Const PGT_MAX As Integer = 200
    ''' <summary>
    ''' Number of horizontal scale lines; with PGT_MAX 200, each line is 40 units above the last.
    ''' </summary>
    Const INTERVAL As UInt16 = 5
    Const FONT_SIZE As UInt16 = 8
    Const FONT_SIZE_PGTVAL As UInt16 = 8
    Const FONT_NAME As String = "@Lucida Sans Unicode"

    Public Enum OUTPUT As Integer
        display = 0
        file
    End Enum

    ' -----------------------------------------------------------------------
    ' Class members
    Private m_objLocalize As CDCLocalize = Nothing
    ''' <summary>
    ''' Set by DrawBackGround from the image size; DrawGraph lays out bars and labels from it, so
    ''' the background must be drawn first.
    ''' </summary>
    Private m_rcGraph As Rectangle
    Private m_tissue() As Integer
    ''' <summary>
    ''' DrawGraph reads this at every index of m_tissue, so it must be at least as long as the
    ''' current values.
    ''' </summary>
    Private m_prevTissue() As Integer
    ''' <summary>
    ''' Stays False until InitializeDC has set up the background and m_rcGraph.
    ''' </summary>
    Private m_initFlag As Boolean = False

    Public Sub New()
        InitializeComponent()

        m_initFlag = False
    End Sub  's--------------------------------------------------------------

    ' --------------------------------------------------------------------------------------
    '   The function of description
    '       This function initializes the control and draws the graph background.
    '   parameter
    '       dcLocalize  [in] Localize object.
    '   return
    '       Boolean
    ' --------------------------------------------------------------------------------------
    Public Function InitializeDC( _
      ByVal dcLocalize As CDCLocalize) As Boolean
        m_objLocalize = dcLocalize


        ' Dispose the old background before replacing it, so repeated calls do not keep old
        ' bitmaps alive.
        If pbPGT.BackgroundImage IsNot Nothing Then
            pbPGT.BackgroundImage.Dispose()
            pbPGT.BackgroundImage = Nothing
        End If

        ' m_rcGraph is derived from this size, so the bar layout matches the box size as of this
        ' call.
        pbPGT.BackgroundImage = New Bitmap(pbPGT.Width, pbPGT.Height)

        ' Display mode does not clear the bitmap, so it stays transparent apart from the scale
        ' lines and white axes.
        DrawBackGround(pbPGT.BackgroundImage, OUTPUT.display)
        pbPGT.Refresh()

        m_initFlag = True
        Return True
    End Function  's----------------------------------------------------------------------

    ''' <summary>
    ''' Copies values only while no previous array is held, so a second non-null call is ignored
    ''' until Nothing clears it; an empty array leaves it Nothing.
    ''' </summary>
    Public Sub InitPrevTissue(ByVal tissue() As Integer)
        If tissue IsNot Nothing Then
            If m_prevTissue Is Nothing Then
                Dim len As Integer = tissue.Length
                If len > 0 Then
                    System.Array.Resize(m_prevTissue, len)
                    For i As Integer = 0 To len - 1
                        m_prevTissue(i) = tissue(i)
                    Next
                End If
            End If
        Else
            m_prevTissue = Nothing
        End If
    End Sub

    Public Sub UpdateTissue(ByVal tissue() As Integer)
        ' Without InitializeDC, m_rcGraph is still empty and the bars would have no area.
        If m_initFlag = False Then Return

        If tissue IsNot Nothing Then
            Dim len As Integer = tissue.Length
            If len > 0 Then
                ' Keeps its own copy, so later changes to the caller's array do not reach the
                ' chart.
                System.Array.Resize(m_tissue, len)
                For i As Integer = 0 To len - 1
                    m_tissue(i) = tissue(i)
                Next
                ' Only the foreground is rebuilt; the picture box shows it over BackgroundImage.
                If pbPGT.Image IsNot Nothing Then
                    pbPGT.Image.Dispose()
                    pbPGT.Image = Nothing
                End If
                pbPGT.Image = New Bitmap(pbPGT.Width, pbPGT.Height)
                DrawGraph(pbPGT.Image, OUTPUT.display)
            End If
        End If
    End Sub

    Private Sub DrawGraph(ByVal img As Image, Optional ByVal [out] As OUTPUT = OUTPUT.display)
        If m_tissue Is Nothing Then Return

        If m_tissue.Length <= 0 Then Return

        Dim brPGT As Brush
        ' White text suits the display background; file output is drawn on white, so it uses
        ' black.
        If [out] = OUTPUT.display Then
            brPGT = Brushes.White
        Else
            brPGT = Brushes.Black
        End If

        Dim gr As Graphics = Graphics.FromImage(img)

        ' The bars share the width left after Length+1 gaps; for a width of 300 and 10 values,
        ' (300 - 5*11) / 10 = 24.5 px.
        Dim bar_w As Double = (m_rcGraph.Width - (MARGIN_LEFT * (m_tissue.Length + 1))) / m_tissue.Length
        ' For a plot height of 100, this is 0.5 px per unit, so a value of 80 gives a 40 px bar.
        Dim scale_h As Double = m_rcGraph.Height / PGT_MAX    ' pixel/minutes

        Dim fontPGT As New Font(FONT_NAME, FONT_SIZE_PGTVAL, FontStyle.Regular)

        Dim strfmt As New StringFormat
        strfmt.Alignment = StringAlignment.Center
        strfmt.LineAlignment = StringAlignment.Center

        ' One gradient as tall as the plot is shared by all bars, so a given height has the same
        ' colour in every bar.
        Dim imgGrad As Object = CreateGradationBmp(CInt(bar_w), m_rcGraph.Height)

        Dim sizePGT As SizeF = gr.MeasureString("999", fontPGT)
        Dim sizePGTbelow10 As SizeF = gr.MeasureString("99", fontPGT)

        Dim is3digit As Boolean = False
        Dim is2digit As Boolean = False
        Dim ftwodigit As Boolean = False

        ' A value from 100 to 200 marks three digits and ends the search; values above 200 do not
        ' count because they are shown as "-".
        For i As Integer = 0 To m_tissue.Length - 1
            If m_tissue(i) > 99 AndAlso m_tissue(i) <= PGT_MAX Then
                'ケタ数が３以上なら文字を２行で表示する
                is3digit = True
                is2digit = True
                Exit For
            ElseIf m_tissue(i) > 9 Then
                'ケタ数が２なら
                is2digit = True
            End If
        Next

        If is3digit = True Then
            '文字幅が棒幅以上なら２行で表示する
            If (sizePGT.Width > bar_w) Then
                ftwodigit = True
            End If
        ElseIf (is2digit = True) Then
            If sizePGTbelow10.Width > bar_w Then
                ftwodigit = True
            End If
        Else
            ftwodigit = False
        End If

        ' Bar
        Dim pos_x As Double = m_rcGraph.Left + MARGIN_LEFT
        For i As Integer = 0 To m_tissue.Length - 1
            Dim tmpstr As String
            ' Out-of-range values get a "-" label but still draw a bar, clamped below.
            If (m_tissue(i) < PGT_MIN OrElse PGT_MAX < m_tissue(i)) Then
                tmpstr = "-"
            Else
                tmpstr = m_tissue(i).ToString()
            End If
            ' PGT
            Dim rc As Rectangle
            ' Labels wider than a bar would collide, so odd-index labels drop 12 px lower;
            ' DrawBackGround leaves room for this.
            If 0 <> (i Mod 2) AndAlso ftwodigit Then
                rc = New Rectangle(pos_x, m_rcGraph.Bottom + 12, bar_w, sizePGT.Height)
            Else
                rc = New Rectangle(pos_x, m_rcGraph.Bottom + 3, bar_w, sizePGT.Height)
            End If
            ' Widens the box by the label width plus 2 on each side, so centred text wider than
            ' the bar is not clipped.
            rc.Inflate(CInt(sizePGT.Width + 2), 0)
            gr.DrawString(tmpstr, fontPGT, brPGT, rc, strfmt)

            ' Get bar height
            Dim bar_h As Integer = CInt(m_tissue(i) * scale_h)
            ' Clamps tall bars: with 0.5 px per unit, 250 would give 125 px, which is cut to a
            ' height of 100.
            If bar_h > m_rcGraph.Height Then
                bar_h = m_rcGraph.Height
            End If
            rc = New Rectangle(pos_x, m_rcGraph.Bottom - bar_h, bar_w, bar_h)
            Dim rcGrad As Rectangle = rc
            ' The source rectangle moves to X 0 and keeps its offset from the plot top, so a bar
            ' takes the bottom rows of the gradient; only tall bars reach the OrangeRed top.
            rcGrad.Offset(-rc.Left, -m_rcGraph.Top)

            gr.DrawImage(imgGrad, rc.Left, rc.Top, rcGrad, GraphicsUnit.Pixel)

            ' The earlier values are drawn after the current bar, 2 px left and 1 px narrower, in
            ' blue at alpha 128, so they tint the bar where they overlap.
            If m_prevTissue IsNot Nothing Then
                bar_h = CInt(m_prevTissue(i) * scale_h)
                If bar_h > m_rcGraph.Height Then
                    bar_h = m_rcGraph.Height
                End If
                rc.X = rc.X - 2
                rc.Y = rc.Bottom - bar_h
                rc.Width = rc.Width - 1
                rc.Height = bar_h
                Dim brPrev As SolidBrush = New SolidBrush(Color.FromArgb(128, Color.Blue))
                gr.FillRectangle(brPrev, rc)
                brPrev.Dispose()
            End If

            ' Move next
            pos_x += MARGIN_LEFT + bar_w
        Next
        imgGrad.Dispose()
        fontPGT.Dispose()
        strfmt.Dispose()
        gr.Dispose()
    End Sub  's----------------------------------------------------------------

    Public Sub OutputGraphImage(ByVal strFileName As String)
        Using bmp As New Bitmap(pbPGT.Width, pbPGT.Height)
            ' The background must come first because it clears to white and sets m_rcGraph, which
            ' DrawGraph uses.
            DrawBackGround(bmp, OUTPUT.file)
            DrawGraph(bmp, OUTPUT.file)

            bmp.Save(strFileName)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the given values in place of the current ones; m_prevTissue is still overlaid if set.
    ''' </summary>
    Public Sub OutputGraphImage(ByVal strFileName As String, ByVal tissue() As Integer)
        Dim bmp As New Bitmap(pbPGT.Width, pbPGT.Height)
        DrawBackGround(bmp, OUTPUT.file)

        If Not m_tissue Is Nothing Then
            ' A copy is kept so the displayed values come back after drawing.
            Dim savedTissue() As Integer = m_tissue.Clone
            m_tissue = tissue
            DrawGraph(bmp, OUTPUT.file)
            m_tissue = savedTissue.Clone
        Else
            m_tissue = tissue
            DrawGraph(bmp, OUTPUT.file)
            ' Returns to the earlier empty state, so no values linger from the export.
            m_tissue = Nothing
        End If

        bmp.Save(strFileName)
        bmp.Dispose()
    End Sub

    '----------------------------------------------------------------------------
    '   Func. Create gradation bitmap
    '   Arg         w           [in]Bitmap width
    '               h           [in]Bitmap height
    '   Retrun      Created gradation bitmap
    '----------------------------------------------------------------------------
    Private Function CreateGradationBmp(ByVal w As Integer, ByVal h As Integer) As Bitmap
        'グラデーションブラシの作成
        Dim half_h As Integer = CInt(h / 2)
        ' For h = 101, CInt(50.5) rounds to 50, so the upper OrangeRed-to-Yellow part gets 50 rows
        ' and the lower Yellow-to-MediumSeaGreen part gets 51.
        Dim rectGr As New Rectangle(0, 0, w, half_h)
        Dim gbrBoundary As New System.Drawing.Drawing2D.LinearGradientBrush( _
          rectGr, Color.OrangeRed, Color.Yellow, _
          System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        rectGr = New Rectangle(0, 0, w, h - half_h)
        Dim gbrSurface As New System.Drawing.Drawing2D.LinearGradientBrush( _
          rectGr, Color.Yellow, Color.MediumSeaGreen, _
          System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        Dim bmpGrad As Bitmap = New Bitmap(w, h)
        Dim gr As Graphics = Graphics.FromImage(bmpGrad)

        gr.FillRectangle(gbrBoundary, 0, 0, w, half_h)
        gr.FillRectangle(gbrSurface, 0, half_h, w, h - half_h)

        gbrBoundary.Dispose()
        gbrSurface.Dispose()
        gr.Dispose()

        Return bmpGrad
    End Function  's----------------------------------------------------------------

    '----------------------------------------------------------------------------
    '   Func. Draw the axis and the scale lines, and set the bar area
    '   Arg         img         [in]Image to draw on
    '               out         [in]Display or file colours
    '----------------------------------------------------------------------------
    Private Sub DrawBackGround(ByVal img As Image, ByVal out As OUTPUT)
        Dim gr As Graphics = Graphics.FromImage(img)
        Dim fontPGT As New Font(FONT_NAME, FONT_SIZE, FontStyle.Regular)
        Dim penAxis As Pen
        If out = OUTPUT.display Then
            penAxis = Pens.White
        Else
            ' Only file output is cleared to white; in display mode the new bitmap stays
            ' transparent over the control.
            gr.Clear(Color.White)
            penAxis = Pens.Black
        End If

        ' Below the bars DrawGraph writes the values in up to two rows, the second 12 px lower.
        Dim sizeVal As SizeF = gr.MeasureString("999", fontPGT)
        ' For a 300x150 image and a 13 px label height, the plot is 285 wide and 150-10-5-13-12 =
        ' 110 high; the space below it holds both label rows.
        m_rcGraph = New Rectangle(MARGIN_LEFT, MARGIN_TOP, img.Width - MARGIN_LEFT - MARGIN_RIGHT, img.Height - MARGIN_TOP - MARGIN_BOTTOM - CInt(sizeVal.Height) - 12)

        ' The scale from PGT_MIN to PGT_MAX is split into INTERVAL steps.
        Dim penScale As New Pen(Color.DarkCyan, 1)
        For i As Integer = 1 To INTERVAL
            ' With a height of 110, line i sits CInt(110*i/5) px above the bottom: 22, 44, 66, 88
            ' and 110, the last at the top edge.
            Dim y As Integer = m_rcGraph.Bottom - CInt(m_rcGraph.Height * i / INTERVAL)
            gr.DrawLine(penScale, m_rcGraph.Left, y, m_rcGraph.Right, y)
        Next
        ' The axes are drawn after the scale lines, so they stay on top.
        gr.DrawLine(penAxis, m_rcGraph.Left, m_rcGraph.Top, m_rcGraph.Left, m_rcGraph.Bottom)
        gr.DrawLine(penAxis, m_rcGraph.Left, m_rcGraph.Bottom, m_rcGraph.Right, m_rcGraph.Bottom)

        penScale.Dispose()
        gr.Dispose()
    End Sub  's----------------------------------------------------------------

End Class
