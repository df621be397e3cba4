' Captures the visible part of Form1's Panel1 as an image and saves it to disk. Show_Setting
' places two edge strips on the panel and writes the resulting capture size into the caption,
' status bar and position menu. Capture_Panel1 renders the panel with PrintWindow into a bitmap
' sized to leave those strips out. Save_Image_Sub takes that bitmap, picks a file name
' automatically or through a dialog, and writes JPEG, PNG or BMP according to std_bitmap_Flg. The
' output folder, JPEG quality and prompt settings come from the INI module's shared fields, and
' ThumbnailImage_Running_Flg keeps a second save from starting while one is running.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.IO

Module mod画像取得

    'コントロールのサイズを記録しておく変数宣言
    Public span_w As Integer = 16
    Public span_h As Integer = 16
    ''' <summary>
    ''' Thickness of the right and bottom strips. Each is subtracted from the capture only when the
    ''' panel's outer and client sizes are equal on that axis.
    ''' </summary>
    Public span_pw As Integer = 16
    Public span_ph As Integer = 16

    Public conver_List_Items As ArrayList = Nothing
    Public conver_Cancel_Flg As Boolean = False
    ''' <summary>
    ''' Suffix added to the source file's base name for automatic and suggested names, so "photo"
    ''' becomes "photo_convert.jpg".
    ''' </summary>
    Private Const SaveFileCName As String = "_convert"

    ''' <summary>
    ''' Re-entry guard for ThumbnailImage_Get and Save_Image_Sub, because the DoEvents calls during
    ''' a redraw or a save can start another one.
    ''' </summary>
    Public ThumbnailImage_Running_Flg As Boolean = False
    ''' <summary>
    ''' Returns the panel's client area minus the edge strips. When the area is too small or any
    ''' step throws, it returns the embedded fallback picture instead.
    ''' </summary>
    Public Function Capture_Panel1() As Image

        Try

            Dim frm As Form1
            frm = Form1

            ' Repaints and pumps pending messages so that PrintWindow copies the current contents
            ' rather than a stale frame.
            frm.PictureBox1.Refresh()
            frm.Panel1.Refresh()
            Application.DoEvents()

            Dim span_mw As Integer = 0

            Dim span_mh As Integer = 0

            ' Equal outer and client width means no scrollbar or border takes space, which is the
            ' case where Show_Setting draws the strip. With the default 16, a 256-pixel panel then
            ' gives a 240-pixel capture.
            If frm.Panel1.Width - frm.Panel1.ClientRectangle.Width = 0 Then
                span_mw = span_pw
            End If
            If frm.Panel1.Height - frm.Panel1.ClientRectangle.Height = 0 Then
                span_mh = span_ph
            End If

            ' Skips to the fallback only when both sides are 1 pixel or less. A single
            ' non-positive side makes the Bitmap constructor throw, and the Catch also leads to
            ' the fallback.
            If frm.Panel1.ClientRectangle.Width - span_mw <= 1 AndAlso
                frm.Panel1.ClientRectangle.Height - span_mh <= 1 Then Exit Try

            '表示イメージの大きさを指定して
            'Bitmapオブジェクトを作成する
            Dim bmp As New Bitmap(frm.Panel1.ClientRectangle.Width - span_mw,
                                  frm.Panel1.ClientRectangle.Height - span_mh)
            'ImageオブジェクトのGraphicsオブジェクトを作成する
            Dim g As Graphics = Graphics.FromImage(bmp)
            'コントロールを描画する

            'WindowsAPIのPrintWindow関数を使う
            'デバイスコンテキストのハンドルを取得する
            Dim hdc As IntPtr = g.GetHdc()
            'PrintWindowを呼び出す
            PrintWindow(frm.Panel1.Handle, hdc, 0)
            'デバイスコンテキストのハンドルを解放する
            g.ReleaseHdc(hdc)
            'Graphicsオブジェクトのリソースを解放する
            g.Dispose()

            If bmp Is Nothing Then Exit Try
            Return bmp
        Catch ex As Exception
        End Try
        ' Fallback image built from an embedded resource, reached after any failure or a too-small
        ' panel.
        Return My.Resources._2013_11_09_南知多_285_convert.ToBitmap

    End Function

    ''' <summary>
    ''' Places lblBorderW along the right edge and lblBorderH along the bottom of the client area,
    ''' span_pw and span_ph thick. It hides each strip when borders or scrollbars already reduce
    ''' that dimension. Then it shows the capture size that Capture_Panel1 will produce.
    ''' </summary>
    Public Sub Show_Setting()

        Dim frm As Form1
        frm = Form1

        Dim span_mw As Integer = 0
        If frm.Panel1.Width - frm.Panel1.ClientRectangle.Width = 0 Then
Retry1:
            span_mw = span_pw
            frm.lblBorderW.Left = frm.Panel1.ClientRectangle.Width - span_mw
            frm.lblBorderW.Top = 0
            frm.lblBorderW.Width = span_pw
            frm.lblBorderW.Height = frm.Panel1.ClientRectangle.Height
            If frm.lblBorderW.Visible = False Then
                frm.lblBorderW.Visible = True
            End If
        Else
            If frm.lblBorderW.Visible Then frm.lblBorderW.Visible = False
        End If

        Dim span_mh As Integer = 0
        If frm.Panel1.Height - frm.Panel1.ClientRectangle.Height = 0 Then
Retry2:
            span_mh = span_ph
            frm.lblBorderH.Left = 0
            frm.lblBorderH.Top = frm.Panel1.ClientRectangle.Height - span_mh
            frm.lblBorderH.Width = frm.Panel1.ClientRectangle.Width
            frm.lblBorderH.Height = span_ph
            If frm.lblBorderH.Visible = False Then
                frm.lblBorderH.Visible = True
            End If
        Else
            If frm.lblBorderH.Visible Then frm.lblBorderH.Visible = False
        End If

        ' Re-checks the client size after layout. If an axis now has equal outer and client size
        ' but its strip was not placed, it pumps messages and reruns that layout block; jumping to
        ' Retry1 also passes through the height block again.
        If frm.Panel1.Width - frm.Panel1.ClientRectangle.Width = 0 AndAlso span_mw = 0 Then
            Application.DoEvents()
            GoTo Retry1
        End If
        If frm.Panel1.Height - frm.Panel1.ClientRectangle.Height = 0 AndAlso span_mh = 0 Then
            Application.DoEvents()
            GoTo Retry2
        End If

        ' Shows the capture size and zoom; for example, a 256x416 client area with both strips
        ' shows "240x400 * 1.00".
        frm.Text = (frm.Panel1.ClientRectangle.Width - span_mw).ToString _
                 & "x" & (frm.Panel1.ClientRectangle.Height - span_mh).ToString _
                 & " * " & zoom_Flg.ToString("0.00")
        frm.ToolStripStatusLabel1.Text = frm.Text & " / " _
                                       & Path.GetFileName(Moto_FileName)
        ' Sizes the status label to the form's client width less 100 pixels.
        frm.ToolStripStatusLabel1.Width = frm.ClientRectangle.Width - 100

        frm.NowPositionToolStripMenuItem.Text = "(X:" & frm.PictureBox1.Left & ", Y:" & frm.PictureBox1.Top & " )" & Environment.NewLine _
                & "幅:" & (frm.Panel1.ClientRectangle.Width - span_mw).ToString & "x 高さ:" & (frm.Panel1.ClientRectangle.Height - span_mh).ToString & Environment.NewLine _
                 & "Zoom: *" & zoom_Flg.ToString("0.00")
        frm = Nothing
    End Sub
    ''' <summary>
    ''' With flags 0, PrintWindow asks the panel window to paint itself into the bitmap's device
    ''' context.
    ''' </summary>
    Private Declare Function PrintWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal hdcBlt As IntPtr, ByVal nFlags As Integer) As Boolean

    ''' <summary>
    ''' sender decides the naming. A String supplies the base name, the capture menu item uses the
    ''' source name plus the suffix, and anything else opens a save dialog. msgbox_flg allows the
    ''' open-file question, and errors are reported in a message box.
    ''' </summary>
    Public Sub Save_Image_Sub(sender As Object, msgbox_flg As Boolean)

        ' Returns silently while another save or thumbnail redraw holds the flag; the end of the
        ' routine clears it after the Try on each path.
        If ThumbnailImage_Running_Flg Then Exit Sub
        ThumbnailImage_Running_Flg = True

        Dim img_tmp As Image = Nothing
        Try
            img_tmp = Capture_Panel1()

            If img_tmp Is Nothing Then
                MessageBox.Show("コントロール・キャプチャに失敗しました。", "キャプチャ失敗", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo L1
            End If

            Dim saveFileName As String = ""
            Dim saveFileFilterIndex As Byte

            ' 1 means JPEG, 2 means PNG, and anything else means BMP. These numbers are also the
            ' dialog's 1-based filter indices, so the user's choice can replace the setting for
            ' this save.
            saveFileFilterIndex = std_bitmap_Flg

            If TypeOf (sender) Is String OrElse
            sender.Equals(Form1.画像の取得ToolStripMenuItem) Then
                If TypeOf (sender) Is String Then
                    saveFileName = Path.GetFileNameWithoutExtension(sender)
                Else
                    saveFileName = Path.GetFileNameWithoutExtension(Moto_FileName) & SaveFileCName
                End If
                Select Case saveFileFilterIndex
                    Case 1
                        saveFileName = saveFileName & ".jpg"
                    Case 2
                        saveFileName = saveFileName & ".png"
                    Case Else
                        saveFileName = saveFileName & ".bmp"
                End Select
                saveFileName = Path.Combine(Output_Path, saveFileName)
                ' An existing name gets a three-digit counter: "a_convert.jpg" becomes
                ' "a_convert[000].jpg", then "[001]", and so on until the name is free, so
                ' automatic saves do not overwrite an existing file.
                If File.Exists(saveFileName) Then
                    Dim ff_i As Integer = 0
                    Dim ff_a As String = Path.Combine(Path.GetDirectoryName(saveFileName), Path.GetFileNameWithoutExtension(saveFileName) & "[")
                    Try
                        Do
                            saveFileName = ff_a & ff_i.ToString("000") & "]" & Path.GetExtension(saveFileName)
                            ff_i += 1
                        Loop While File.Exists(saveFileName)
                    Catch ex As Exception
                    End Try
                End If
            Else
                Using saveDialog As New SaveFileDialog
                    saveDialog.FileName = Path.GetFileNameWithoutExtension(Moto_FileName) & SaveFileCName
                    Select Case saveFileFilterIndex
                        Case 1
                            saveDialog.FileName &= ".jpg"
                        Case 2
                            saveDialog.FileName &= ".png"
                        Case Else
                            saveDialog.FileName &= ".bmp"
                    End Select
                    saveDialog.Filter = "Jpegファイル(*.jpg)|*.jpg|pngファイル(*.png)|*.png|Bitmapファイル(*.bmp)|*.bmp"
                    saveDialog.FilterIndex = saveFileFilterIndex
                    saveDialog.Title = "名前を付けて保存"
                    saveDialog.RestoreDirectory = True

                    If (saveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                        saveFileName = saveDialog.FileName
                        ' The chosen filter, not the typed extension, decides the format written
                        ' below.
                        saveFileFilterIndex = CByte(saveDialog.FilterIndex)
                    Else
                        GoTo L1
                    End If
                End Using
            End If

            '該当するImageFormatを取得する
            '拡張子が.jpg,.png,.bmp以外だと、例外がスローされる
            If saveFileFilterIndex <> 1 Then
                Try
                    If saveFileFilterIndex = 2 Then
                        img_tmp.Save(saveFileName, Imaging.ImageFormat.Png)
                    Else
                        img_tmp.Save(saveFileName, Imaging.ImageFormat.Bmp)
                    End If
                Catch ex As Exception
                    ' A failed PNG or BMP write falls back to a plain JPEG save under the same
                    ' file name and extension.
                    GoTo Save_Jpeg
                End Try
            Else
                ' Out-of-range quality is corrected in the shared setting itself, so the next INI
                ' save stores 85.
                If Jpg_Quality_Flg <= 0 OrElse Jpg_Quality_Flg > 100 Then
                    Jpg_Quality_Flg = 85
                End If

                Dim encParams As Imaging.EncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
                Dim encParam As Imaging.EncoderParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(Jpg_Quality_Flg))
                encParams.Param(0) = encParam
                ' When no JPEG encoder is found or the quality-specific save throws, control
                ' reaches Save_Jpeg and saves with default JPEG settings.
                Dim jpgInfo As System.Drawing.Imaging.ImageCodecInfo = Get_Jpg_EncoderInfo()
                If Not jpgInfo Is Nothing AndAlso Not encParams Is Nothing Then
                    Try
                        img_tmp.Save(saveFileName, jpgInfo, encParams)
                        GoTo Save_Done
                    Catch ex As Exception
                    End Try
                End If
Save_Jpeg:
                img_tmp.Save(saveFileName, Imaging.ImageFormat.Jpeg)
            End If
Save_Done:

            Application.DoEvents()

            img_tmp.Dispose()
            ' The question is skipped when not_open_ask_msgbox_Flg is 1 or the caller passed
            ' False. Yes opens the file through its shell association, and any failure there is
            ' ignored.
            If not_open_ask_msgbox_Flg <> 1 AndAlso msgbox_flg AndAlso
                MessageBox.Show(saveFileName & Environment.NewLine & "に、出力しました" & Environment.NewLine & "出力ファイルを開きますか？", Application.ProductName,
                            MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    System.Diagnostics.Process.Start(saveFileName)
                Catch ex As Exception
                End Try
            End If
' A failed capture or a cancelled dialog jumps here and leaves the Try without saving.
L1:
        Catch ex As Exception
            MessageBox.Show("画像の保存に失敗しました。" & Environment.NewLine & ex.Message, "画像保存の失敗", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' A cancelled dialog or a failed save skips the Dispose above.
        If img_tmp IsNot Nothing Then img_tmp.Dispose()
        ' Repaints the picture box after the capture and any dialogs, then releases the re-entry
        ' guard.
        Form1.PictureBox1.Refresh()
        ThumbnailImage_Running_Flg = False

    End Sub
End Module
