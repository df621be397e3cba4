Imports System.Drawing.Imaging

Module mod画像明度調整用

    Public Brightness_Value As Integer = 0
    Public Contrast_Value As Single = 0.0!
    Public img_Rotate_Flg As Byte = 0
    Public img_Flip_Flg As Byte = 0
    ''' <summary>
    ''' Returns img itself when brightness is 0, otherwise a new bitmap; img is not disposed.
    ''' brightness / 255 is added to each RGB channel, so 51 adds 0.2 and the stored range of ±254
    ''' gives about ±0.996.
    ''' </summary>
    Public Function AdjustBrightness(img As Image, brightness As Integer) As Image
        If brightness = 0 Then Return img
        '描画先とするImageオブジェクトを作成する
        Dim canvas As Image = New Bitmap(img.Width, img.Height)
        'ImageオブジェクトのGraphicsオブジェクトを作成する
        Dim g As Graphics = Graphics.FromImage(canvas)

        '明度（Brightness）を指定する。-1.00 から 1.00 まで。
        'Brightness = 0 で、明度は元画像と同じ。
        '0 < Brightness <= 1.00 で、明度が増す。
        '-1.00 <= Brightness < 0 で、明度が減る。
        Dim brightness_rate As Single = brightness / 255.0F

        'カラーマトリックスを作成
        Dim mat As ColorMatrix = New ColorMatrix(New Single()() _
        {New Single() {1, 0, 0, 0, 0}, _
         New Single() {0, 1, 0, 0, 0}, _
         New Single() {0, 0, 1, 0, 0}, _
         New Single() {0, 0, 0, 1, 0}, _
         New Single() {brightness_rate, brightness_rate, brightness_rate, 0, 1}})
        '図の描画
        g.DrawImage(img, _
                 New Rectangle(0, 0, img.Width, img.Height), _
                 0, 0, img.Width, img.Height, GraphicsUnit.Pixel)
        '後始末
        g.Dispose()
        ApplyColorMatrix(canvas, mat)

        Return canvas

    End Function

    ''' <summary>
    ''' Returns img itself when contrast is 0, otherwise a new bitmap. v = ((100 + contrast) / 100)²
    ''' and t = (1 - v) / 2, so mid-gray 0.5 stays fixed. For example, contrast 50 gives v 2.25 and
    ''' t -0.625, and a channel of 0.8 becomes 1.175, clipped to 1.
    ''' </summary>
    Public Function AdjustContrast(img As Image, contrast As Single) As Image
        If contrast = 0 Then Return img
        '描画先とするImageオブジェクトを作成する
        Dim canvas As Image = New Bitmap(img.Width, img.Height)
        'ImageオブジェクトのGraphicsオブジェクトを作成する
        Dim g As Graphics = Graphics.FromImage(canvas)

        'コントラスト（Contrast）を指定する。-100.00 から 100.00 まで。
        'Contrast = 0 で、明度は元画像と同じ。
        '0 < Contrast <= 100.00 で、明度が増す。
        '-100.00 <= Contrast < 0 で、明度が減る。
        Dim v As Single = (100.0F + contrast) / 100.0F
        v *= v
        Dim t As Single = 0.5F * (1.0F - v)
        'カラーマトリックスを作成
        Dim mat As System.Drawing.Imaging.ColorMatrix = New System.Drawing.Imaging.ColorMatrix(New Single()() _
                {New Single() {v, 0, 0, 0, 0}, _
                 New Single() {0, v, 0, 0, 0}, _
                 New Single() {0, 0, v, 0, 0}, _
                 New Single() {0, 0, 0, 1, 0}, _
                 New Single() {t, t, t, 0, 1}})
        '図の描画
        g.DrawImage(img, _
                 New Rectangle(0, 0, img.Width, img.Height), _
                 0, 0, img.Width, img.Height, GraphicsUnit.Pixel)

        '後始末
        g.Dispose()
        ApplyColorMatrix(canvas, mat)

        Return canvas

    End Function

    ''' <summary>
    ''' Applies mat's scale (its diagonal) and offset row to each RGB channel of img in place, each
    ''' result clamped to 0-255 as Windows' GDI+ does. It is not drawn through an ImageAttributes
    ''' because libgdiplus (Mono) wraps results below 0 instead of clamping them: 0 - 5 gives 251.
    ''' </summary>
    Private Sub ApplyColorMatrix(img As Bitmap, mat As ColorMatrix)
        ' 画素の並びは B, G, R, A、行列の行と列は R, G, B, A の順
        Dim table(2, 255) As Byte
        For i As Integer = 0 To 2
            For c As Integer = 0 To 255
                table(i, c) = CByte(Math.Max(0.0F, Math.Min(255.0F, c * mat(2 - i, 2 - i) + mat(4, 2 - i) * 255.0F)))
            Next
        Next
        Dim data As BitmapData = img.LockBits(New Rectangle(0, 0, img.Width, img.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim px(data.Stride * data.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(data.Scan0, px, 0, px.Length)
        For p As Integer = 0 To px.Length - 1
            If p Mod 4 <> 3 Then px(p) = table(p Mod 4, px(p))
        Next
        Runtime.InteropServices.Marshal.Copy(px, 0, data.Scan0, px.Length)
        img.UnlockBits(data)
    End Sub

    ''' <summary>
    ''' Clamps the flag to 0-4 and checks only the matching one of the five menu items.
    ''' </summary>
    Public Sub BackGourndImage_Flg_Check_Sub()

        If BackGourndImage_Flg < 0 OrElse BackGourndImage_Flg > 4 Then BackGourndImage_Flg = 1
        With Form1
            .mnuBackGourndImage_Flg0.Checked = (BackGourndImage_Flg = 0)
            .mnuBackGourndImage_Flg1.Checked = (BackGourndImage_Flg = 1)
            .mnuBackGourndImage_Flg2.Checked = (BackGourndImage_Flg = 2)
            .mnuBackGourndImage_Flg3.Checked = (BackGourndImage_Flg = 3)
            .mnuBackGourndImage_Flg4.Checked = (BackGourndImage_Flg = 4)
        End With

    End Sub

End Module
