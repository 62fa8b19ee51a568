' Prints one image file as a single page with a text block beneath it, either straight to the
' printer or through a preview dialog. PrintPicture loads the image and stores the text, font and
' color in module-level fields, and the PrintPage handler then reads those fields. The handler
' expands date tokens in the text, measures how tall the wrapped text will be at the bottom of the
' margin area, and gives the rest of the page to the image. The image is scaled to fit with its
' aspect ratio kept, drawn with the text onto an offscreen bitmap, and that bitmap is drawn into
' the page's margin bounds. Because the handler depends on the shared fields, they must be set
' before Print or the preview runs.
Option Explicit On
Option Strict Off
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Module SubRoutin

#Region "画像の印刷"
    Private PrintImage As Image        '印刷する画像
    Private PrintText As String        'ヘッダー / フッターテキスト
    ''' <summary>ヘッダー / フッターフォント</summary>
    Private PrintFont As Font
    ''' <summary>ヘッダー / フッターの色</summary>
    Private PrintFontColor As Color
    Private Const MarginPic2Txt As Integer = 30     ' 画像とテキストの間隔 

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''     画像の印刷を行う </summary>
    ''' <param name="fileName">
    '''     印刷を行う画像ファイル(フルパス) </param>
    ''' <param name="text">
    '''     印刷するテキスト </param>
    ''' <param name="font">
    '''     テキストのフォント </param>
    ''' <param name="color">
    '''     テキストの色 </param>
    ''' -----------------------------------------------------------------
    Public Sub PrintPicture(ByVal fileName As String, ByVal text As String, _
                                 ByVal font As Font, ByVal color As Color, _
                                 Optional ByVal Preview As Boolean = False)

        'ファイルがなければ終了
        If Not System.IO.File.Exists(fileName) Then
            Exit Sub
        End If

        PrintImage = Drawing.Image.FromFile(fileName)
        PrintText = text
        PrintFont = font
        PrintFontColor = color

        Dim pdi As New PrintDocument
        pdi.DocumentName = IO.Path.GetFileNameWithoutExtension(fileName) _
                                & " - " _
                                & My.Application.Info.Title
        ' StandardPrintController prints without the default progress dialog.
        pdi.PrintController = New StandardPrintController
        AddHandler pdi.PrintPage, AddressOf pdi_PrintPage

        If Preview = False Then
            ''印刷
            pdi.Print()
        Else
            ''プレビュー
            Dim dlg As New PrintPreviewDialog
            dlg.Document = pdi
            ' ShowDialog blocks, so the preview renders its page from the shared fields while they
            ' still hold this call's values.
            dlg.ShowDialog()
            dlg.Dispose()
        End If
        ' Printing and the preview have both finished by this point, so the handler no longer
        ' needs the image.
        PrintImage.Dispose()


    End Sub

    Private Sub pdi_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics
        Dim picRect As Rectangle
        Dim bmpPrint As Bitmap
        Dim txt As String

        Dim marginBounds As Rectangle = e.MarginBounds
        Dim rectFooter As Rectangle

        txt = PrintText

        txt = SetDate(txt)

        rectFooter = GetStringsRect(txt, PrintFont, e)
        ' The bitmap's origin is the top-left of the margin area, so the footer position is
        ' shifted into that space and X becomes 0. With margins (100,100,650,900) and a 60-unit
        ' footer, Y is 940 on the page and 840 in the bitmap.
        rectFooter.Location = New Point(0, rectFooter.Y - marginBounds.Y)

        ' The image gets what is left above the footer and the fixed gap: 900 - 60 - 30 = 810 in
        ' the example above.
        picRect = New Rectangle(0, 0, _
                        marginBounds.Width, _
                        marginBounds.Height - rectFooter.Height - MarginPic2Txt)

        ' Drawing happens in a margin-sized bitmap that is then stretched onto MarginBounds, so
        ' all coordinates passed to DrawImg are relative to the margin area.
        bmpPrint = New Bitmap(marginBounds.Width, marginBounds.Height)
        g = Graphics.FromImage(bmpPrint)

        DrawImg(g, txt, PrintFont, PrintFontColor, picRect, rectFooter, e.MarginBounds)

        g.Dispose()

        e.Graphics.DrawImage(bmpPrint, e.MarginBounds)

        '次のページがあるかどうか
        e.HasMorePages = False

        bmpPrint.Dispose()

    End Sub

    ''' <summary>
    ''' イメージを描画する
    ''' </summary>
    Private Sub DrawImg(ByVal g As Graphics, ByVal txt As String, _
                                    ByVal txtFont As Font, ByVal txtFontColor As Color, _
                                    ByVal picRect As Rectangle, ByVal txtRect As Rectangle, _
                                    ByVal baseRect As Rectangle)

        '↓ 画像を印刷
        Dim rect As RectangleF = Scalling(PrintImage, picRect, ContentAlignment.TopCenter)

        g.DrawImage(PrintImage, rect)

        ' 余白があれば文字を画像の下に詰める
        If rect.Bottom + MarginPic2Txt < txtRect.Top Then
            txtRect.Y = CInt(rect.Bottom) + MarginPic2Txt
        End If

        '↓ 文字を描画する
        Dim sf As New StringFormat
        '描画される文字列がどの位置から出力されるか
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Near
        'はみ出す文字列をどう扱うか
        sf.Trimming = StringTrimming.EllipsisCharacter

        Dim sb As New SolidBrush(txtFontColor)
        g.DrawString(txt, txtFont, sb, txtRect, sf)

        sb.Dispose()


    End Sub

    ''' 今日の日付に置換する
    Private Function SetDate(ByVal orgText As String) As String

        ' Expands "$TODAY$" to today's date and "$TODAY+n$" or "$TODAY-n$" to today plus or minus
        ' n days, all in yyyy/MM/dd form. A token whose offset is not numeric, or one followed by
        ' any other character, is left as is, and the search resumes one character later.
        Dim targetPos As Integer
        Dim searchPos As Integer = 0
        Do
            targetPos = orgText.IndexOf("$TODAY", searchPos)
            ' A "$TODAY" with nothing after it ends the scan, since the next character decides the
            ' token type.
            If targetPos < 0 OrElse targetPos + 6 >= orgText.Length Then Exit Do
            searchPos = targetPos + 1

            Dim formulaKind As String
            Dim endPos As Integer
            Dim subText As String

            formulaKind = orgText.Substring(targetPos + 6, 1)

            If formulaKind = "+" Then
                endPos = orgText.IndexOf("$", targetPos + 1)
                If endPos < 0 Then Exit Do

                ' The offset lies between the sign and the next "$". For "Due $TODAY+3$",
                ' targetPos is 4 and endPos is 12, so the substring from 11 with length 1 gives
                ' "3".
                subText = orgText.Substring(targetPos + 7, endPos - targetPos - 7)
                If IsNumeric(subText) Then
                    subText = orgText.Substring(0, targetPos) _
                                    & Date.Today.AddDays(CInt(subText)).ToString("yyyy/MM/dd") _
                                    & orgText.Substring(endPos + 1)
                    orgText = subText
                End If
            ElseIf formulaKind = "-" Then
                endPos = orgText.IndexOf("$", targetPos + 1)
                If endPos < 0 Then Exit Do

                subText = orgText.Substring(targetPos + 7, endPos - targetPos - 7)
                If IsNumeric(subText) Then
                    subText = orgText.Substring(0, targetPos) _
                                    & Date.Today.AddDays(-CInt(subText)).ToString("yyyy/MM/dd") _
                                    & orgText.Substring(endPos + 1)
                    orgText = subText
                End If
            ElseIf formulaKind = "$" Then
                ' Replace expands every "$TODAY$" at once, so later passes only find the offset
                ' forms.
                orgText = orgText.Replace("$TODAY$", Date.Today.ToString("yyyy/MM/dd"))
            End If

        Loop

        Return orgText

    End Function

    ''' <summary>
    ''' 文字列が占める矩形を取得する
    ''' </summary>
    Private Function GetStringsRect(ByVal txt As String, ByVal txtFont As Font, ByVal e As PrintPageEventArgs) As Rectangle

        ' Estimates the text height by breaking the text into lines itself. Characters are added
        ' until the measured width exceeds the margin width or a line feed is reached, and each
        ' line adds one font height.
        Dim rect As Rectangle = e.MarginBounds
        Dim putLine As Integer = 0
        Dim startPos As Integer = 0
        Dim buf As String

        ' CRLF and lone CR are normalized to LF so that each line break is counted once.
        txt = txt.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf)

        ' The loop stops when another line would not fit in the margin height, so the result never
        ' exceeds the margin area; empty text gives a zero-height rectangle.
        Do While (putLine + txtFont.GetHeight(e.Graphics) < rect.Height) AndAlso startPos < txt.Length
            buf = ""
            Do
                If startPos >= txt.Length OrElse txt(startPos) = ControlChars.Lf Then
                    startPos += 1
                    Exit Do
                Else
                    buf = buf & CChar(txt(startPos))
                    ' The character that overflows is not consumed, so it starts the next line.
                    If e.Graphics.MeasureString(buf, txtFont).Width > rect.Width Then Exit Do
                    startPos += 1
                End If
            Loop

            putLine += Convert.ToInt32(txtFont.GetHeight(e.Graphics))

        Loop

        ' The rectangle is anchored to the bottom of the margin area; three lines of a 20-unit
        ' font give a height of 60 ending at rect.Bottom.
        Return New Rectangle(rect.X, _
                                rect.Bottom - putLine, _
                                rect.Width, putLine)
    End Function

    ''' <summary>
    ''' 画像の縦横比を保ったまま拡大縮小した矩形を求める
    ''' </summary>
    ''' <param name="img">拡大縮小する画像</param>
    ''' <param name="baseRect">大きさを変更する基本長方形</param>
    ''' <param name="align">領域に対する配置設定</param>
    ''' <returns>拡大縮小後の矩形</returns>
    Private Function Scalling(ByVal img As Image, ByVal baseRect As RectangleF, _
                              Optional ByVal align As ContentAlignment = ContentAlignment.TopCenter) As RectangleF
        ' Both sides are divided by the larger of the width and height ratios, so the image fits
        ' inside baseRect in both directions. This enlarges small images as well as shrinking
        ' large ones.
        If img Is Nothing Then
            Return baseRect
        End If

        Dim rh As Double
        Dim rect As New RectangleF
        Dim r As Double

        r = img.Width / baseRect.Size.Width
        rh = img.Height / baseRect.Size.Height

        Dim size As Size
        ' A 1300x900 image in a 650x810 area gives r = 2 and rh ≈ 1.11, so both sides are divided
        ' by 2 to give 650x450. Size holds integers, so the quotients are rounded.
        If r < rh Then

            size = New Size(img.Width / rh, _
                            img.Height / rh)
            rect.Size = size
        Else
            size = New Size(img.Width / r, _
                            img.Height / r)
            rect.Size = size
        End If

        Select Case align
            Case ContentAlignment.BottomCenter
                rect.X = (baseRect.Left + baseRect.Right) / 2 - rect.Width / 2
                rect.Y = baseRect.Bottom - rect.Height

            Case ContentAlignment.BottomLeft
                rect.X = baseRect.X
                rect.Y = baseRect.Bottom - rect.Height

            Case ContentAlignment.BottomRight
                rect.X = baseRect.Right - rect.Width
                rect.Y = baseRect.Bottom - rect.Height

            Case ContentAlignment.MiddleCenter
                rect.X = (baseRect.Left + baseRect.Right) / 2 - rect.Width / 2
                rect.Y = (baseRect.Top + baseRect.Bottom) / 2 - rect.Height / 2

            Case ContentAlignment.MiddleLeft
                rect.X = baseRect.X
                rect.Y = (baseRect.Top + baseRect.Bottom) / 2 - rect.Height / 2
            Case ContentAlignment.MiddleRight
                rect.X = baseRect.Right - rect.Width
                rect.Y = (baseRect.Top + baseRect.Bottom) / 2 - rect.Height / 2

            Case ContentAlignment.TopCenter
                rect.X = (baseRect.Left + baseRect.Right) / 2 - rect.Width / 2
                rect.Y = baseRect.Y

            Case ContentAlignment.TopLeft
                rect.X = baseRect.X
                rect.Y = baseRect.Y

            Case ContentAlignment.TopRight
                rect.X = baseRect.Right - rect.Width
                rect.Y = baseRect.Y

            ' Every named ContentAlignment value has a case above, so this branch only applies to
            ' values outside the enumeration.
            Case Else
                rect.Location = baseRect.Location

        End Select

        Return rect

    End Function

#End Region

End Module
