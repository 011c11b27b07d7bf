' Renders a local HTML page in an offscreen WebBrowser control and saves it as a JPEG image. Main
' checks the arguments and hands them to OpenPage. OpenPage rewrites the page through
' ReadPageFile, CleanTag and WriteNewHtml, then captures the page and may rescale it with Resize.
' It encodes the image with the codec found by GetEncoderInfo. Any exception ends the process
' silently.
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Module Module1

    '参数1,html文件路径;参数2,校正后的html文件路径;参数3,设定尺寸
    <STAThread()>
    Sub Main(ByVal params As String())
        ' Exactly three arguments are needed; any other count exits at once with no output.
        If (params.Length <> 3) Then
            End
        End If
        OpenPage(params(0), params(1), params(2))
    End Sub

    ''' <summary>
    ''' Reads the whole file as one string; any read failure ends the process.
    ''' </summary>
    Private Function ReadPageFile(ByVal pagePath As String) As String
        Try
            Dim html As String = String.Empty

            Using sr As New System.IO.StreamReader(pagePath)
                '读取文件内容
                html = sr.ReadToEnd()
                sr.Close()
            End Using

            Return html
        Catch ex As Exception
            End
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the file at pagePath; any write failure ends the process.
    ''' </summary>
    Private Sub WriteNewHtml(ByVal pagePath As String, ByVal html As String)
        Try
            Using sw As New System.IO.StreamWriter(pagePath)
                '写入文件内容
                sw.Write(html)
                sw.Close()
            End Using
        Catch ex As Exception
            End
        End Try
    End Sub
    ''' <summary>
    ''' The replacements ignore case, so "&lt;IFRAME src=x&gt;" becomes "&lt;div src=x&gt;" while
    ''' its attributes stay in place.
    ''' </summary>
    Private Function CleanTag(ByVal html As String) As String
        'div 取代锁定大小的控件
        html = Replace(html, "<iframe", "<div", , , CompareMethod.Text)
        html = Replace(html, "</iframe>", "</div>", , , CompareMethod.Text)
        html = Replace(html, "<object", "<div", , , CompareMethod.Text)
        html = Replace(html, "</object>", "</div>", , , CompareMethod.Text)
        html = Replace(html, "<embed", "<div", , , CompareMethod.Text)
        html = Replace(html, "</embed>", "</div>", , , CompareMethod.Text)

        Return html
    End Function
    ''' <summary>
    ''' sizeInfo holds four comma-separated integers: capture width, capture height, output width,
    ''' output height.
    ''' </summary>
    Private Sub OpenPage(ByVal pagePath As String, ByVal destPath As String, ByVal sizeInfo As String)
        Try
            Dim webWidth As Integer, webHeigth As Integer

            '目标图片尺寸
            Dim targetWidth As Integer, targetHeight As Integer

            '设定尺寸
            Dim array() As String = sizeInfo.Split(",")
            ' For "800,600,400,300" the page is captured at 800x600 and saved at 400x300.
            webWidth = Integer.Parse(array(0))
            webHeigth = Integer.Parse(array(1))
            targetWidth = Integer.Parse(array(2))
            targetHeight = Integer.Parse(array(3))

            ' The image is saved under a ".0tmp" name and renamed only after a full save, so the
            ' final name appears only once the save has finished.
            destPath = destPath & ".0tmp"
            Dim html As String = ReadPageFile(pagePath)
            html = CleanTag(html)
            ' The cleaned markup replaces the input file, so Navigate loads the edited version.
            WriteNewHtml(pagePath, html)


            Dim bodySize As Size

            With New Windows.Forms.WebBrowser
                .ScrollBarsEnabled = False
                .ScriptErrorsSuppressed = True
                .Navigate(pagePath)

                ' Pumps the message loop so the control can load; this needs the STAThread
                ' attribute on Main.
                Do While .ReadyState <> Windows.Forms.WebBrowserReadyState.Complete
                    Application.DoEvents()
                Loop

                bodySize = New Size(webWidth, webHeigth)

                ' The client area is sized to the capture size, and with scroll bars off nothing
                ' overlaps the rendered page.
                .ClientSize = bodySize

                Dim image As New Bitmap(bodySize.Width, bodySize.Height, Imaging.PixelFormat.Format24bppRgb)
                image.SetResolution(96, 96)

                .DrawToBitmap(image, New Rectangle(0, 0, bodySize.Width, bodySize.Height))

                ' Resizing runs if either dimension differs, so "800,600,800,300" is still
                ' rescaled.
                If webWidth <> targetWidth Or webHeigth <> targetHeight Then
                    image = Resize(image, targetWidth, targetHeight)
                End If

                ' Quality 100 asks the JPEG encoder for its least lossy setting.
                Dim myEncoderParameter As EncoderParameter = New EncoderParameter(Encoder.Quality, 100L)

                Dim myImageCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                Dim myEncoderParameters As EncoderParameters = New EncoderParameters(1)
                myEncoderParameters.Param(0) = myEncoderParameter

                image.Save(destPath, myImageCodecInfo, myEncoderParameters)

                image.Dispose()
            End With

            ' Deletes the rewritten input file, then drops the five-character ".0tmp" suffix,
            ' turning "shot.jpg.0tmp" into "shot.jpg".
            System.IO.File.Delete(pagePath)
            '.0tmp
            System.IO.File.Move(destPath, destPath.Substring(0, destPath.Length - 5))

            End
        Catch ex As Exception
            End
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first installed encoder whose MIME type matches exactly, or Nothing if none
    ''' matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

    ''' <summary>
    ''' Stretches the whole source onto a new bitmap of the given size with high-quality bicubic
    ''' filtering.
    ''' </summary>
    Private Function Resize(ByVal image As Bitmap, ByVal width As Integer, ByVal height As Integer) As Bitmap
        Try
            Dim bmpResize As New Bitmap(width, height)
            Dim gOut As Graphics = Graphics.FromImage(bmpResize)

            gOut.CompositingMode = Drawing2D.CompositingMode.SourceOver

            gOut.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gOut.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            gOut.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            gOut.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gOut.DrawImage(image, 0, 0, width, height)

            gOut.Dispose()

            Return bmpResize
        Catch ex As Exception
            End
        End Try
    End Function
End Module
