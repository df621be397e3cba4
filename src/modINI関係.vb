' Keeps the program's settings in module-level fields and moves them to and from an INI file
' beside the executable through the Windows profile-string API. INI_Save_Load is the entry point.
' With True it writes each field through PutIni. With False it reads each field back through
' GetIni and checks ranges. On any error, or when the file is missing on a rejected drive type, it
' falls back to built-in defaults and then saves them. PutIni and GetIni both give up quietly on
' missing folders and on strings longer than max_ini_length. Small helpers cover a drive-type
' check used by loading, a JPEG encoder lookup, a range check against an object's Minimum and
' Maximum, and a call to frmInputBox through shared fields.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.IO

Module modINI関係

    ''' <summary>
    ''' Declared with Unicode so .NET strings pass without conversion; PutIni discards the Boolean
    ''' result.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Function WritePrivateProfileString(ByVal lpAppName As String,
                                              ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) _
    As Boolean
    End Function

    ''' <summary>
    ''' GetIni fills lpReturnedString with spaces to set its size and reads the value back up to the
    ''' first null character.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String,
                                            ByVal lpDefault As String, ByVal lpReturnedString As String,
                                            ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' The INI name is the product name plus ".ini", and each save also stores this text under
    ''' ID/Soft_Name.
    ''' </summary>
    Public ReadOnly ini_FileName2 As String = Application.ProductName & ".ini"
    Public ReadOnly desktop_path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    ''' <summary>
    ''' The INI lives in the executable's folder, so whether a missing file is created on load
    ''' depends on that drive's type (see Open_Drive_Check).
    ''' </summary>
    Public ReadOnly ini_FileName As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location), ini_FileName2)

    ''' <summary>
    ''' Starts as the desktop; loading keeps the saved path only if that directory still exists.
    ''' </summary>
    Public Output_Path As String = desktop_path

    ''' <summary>
    ''' These initial values match the ones Create_Default restores and the defaults passed to
    ''' GetIni during loading, so the three lists must change together.
    ''' </summary>
    Public Jpg_Quality_Flg As Integer = 85
    Public pic_Width As Integer = 240
    Public pic_Height As Integer = 400
    Public Span_Top As Integer = 0
    Public Span_Left As Integer = 0
    ''' <summary>
    ''' Colors are stored as signed ToArgb integers; loading replaces any non-negative value, which
    ''' means alpha below 128, with white.
    ''' </summary>
    Public Span_Color As Color = Color.White

    Public Moto_FileName As String = ""
    ''' <summary>
    ''' Loading keeps this within 0.01 to 4.0 and otherwise resets it to 1.0.
    ''' </summary>
    Public zoom_Flg As Single = 1.0!

    ''' <summary>
    ''' When 1, Save_Image_Sub skips the question about opening the written file.
    ''' </summary>
    Public not_open_ask_msgbox_Flg As Byte = 0

    'Bitmap
    Public std_bitmap_Flg As Byte = 1

    'base_image
    Public BackGourndImage_FileName As String = ""
    ''' <summary>
    ''' Valid values are 0 to 4; loading and BackGourndImage_Flg_Check_Sub reset anything else to 1.
    ''' </summary>
    Public BackGourndImage_Flg As Integer = 1
    Public Transparent_Color_Flg As Byte = 0

    Public Transparent_Color_Start As Color = Color.White
    Public Transparent_Color_End As Color = Color.White

    ''' <summary>
    ''' Upper bound on section, key, default and file name lengths, and also the base size of
    ''' GetIni's read buffer.
    ''' </summary>
    Private max_ini_length As Integer = 5120
    ''' <summary>
    ''' Result of InputBox_Show; it is cleared before each dialog.
    ''' </summary>
    Public InputBox_Str As String = ""
    Public InputBox_text As String = ""
    Public InputBox_title As String = ""
    Public InputBox_default_str As String = ""

    ''' <summary>
    ''' Writes nothing when the target folder is missing or a name is longer than max_ini_length,
    ''' and it ignores the API result, so callers get no sign of failure.
    ''' </summary>
    Public Sub PutIni(ByVal ApName As String,
                      ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)

        If Not Directory.Exists(Path.GetDirectoryName(Filename)) Then Exit Sub
        If ApName.Length > max_ini_length OrElse KeyName.Length > max_ini_length OrElse Filename.Length > max_ini_length Then Exit Sub

        Call WritePrivateProfileString(ApName, KeyName, Param, Filename)

    End Sub

    ''' <summary>
    ''' Returns Defaults when the folder is missing, an argument is too long, an exception occurs,
    ''' or the value read is empty.
    ''' </summary>
    Public Function GetIni(ByVal ApName As String,
      ByVal KeyName As String,
      ByVal Defaults As String,
      ByVal Filename As String) As String

        Dim KeyReturn As String
        Try
            If Not Directory.Exists(Path.GetDirectoryName(Filename)) Then Return Defaults
            If ApName.Length > max_ini_length OrElse KeyName.Length > max_ini_length OrElse Defaults.Length > max_ini_length OrElse Filename.Length > max_ini_length Then Return Defaults
            Dim rnd As New Random
            ' The buffer holds 5120 plus 0 to 49 spaces. Its length is the size handed to the API,
            ' so longer values are cut.
            KeyReturn = "".PadRight(max_ini_length + rnd.Next(50))
            rnd = Nothing

            GetPrivateProfileString(ApName, KeyName,
              Defaults,
              KeyReturn,
              KeyReturn.Length,
              Filename)

            ' The API ends the copied value with a null. For "240" the null is at index 3, so
            ' Substring(0, 3) gives "240". An empty value puts the null at index 0, fails the > 0
            ' test, and falls through to Defaults.
            If KeyReturn.IndexOf(Convert.ToChar(0)) > 0 Then
                Return KeyReturn.Substring(0, KeyReturn.IndexOf(Convert.ToChar(0)))
            End If
        Catch ex As Exception
        End Try
        Return Defaults
    End Function
    ''' <summary>
    ''' On Error is active for the whole routine. Any load error, such as stored text that cannot
    ''' convert to the field's type, jumps to Create_Default, which resets every field and then
    ''' saves those defaults.
    ''' </summary>
    Public Sub INI_Save_Load(Save_Flg As Boolean)
        '保存場所 と その状態を保存する
        On Error GoTo Create_Default
        If Save_Flg Then
Retry1:
            ' Written as an identifying entry; loading never reads it back.
            Call PutIni("ID", "Soft_Name", ini_FileName2, ini_FileName)
            Call PutIni("Data", "Output_Path", Output_Path, ini_FileName)

            Call PutIni("Data", "pic_Width", pic_Width.ToString, ini_FileName)
            Call PutIni("Data", "pic_Height", pic_Height.ToString, ini_FileName)
            Call PutIni("Data", "Jpg_Quality_Flg", Jpg_Quality_Flg.ToString, ini_FileName)
            Call PutIni("Data", "Span_Top", Span_Top.ToString, ini_FileName)
            Call PutIni("Data", "Span_Left", Span_Left.ToString, ini_FileName)
            ' Colors are written as ToArgb integers, so opaque white is stored as -1.
            Call PutIni("Data", "Span_Color", Span_Color.ToArgb.ToString, ini_FileName)
            Call PutIni("Data", "Moto_FileName", Moto_FileName, ini_FileName)
            Call PutIni("Data", "zoom_Flg", zoom_Flg.ToString, ini_FileName)
            Call PutIni("Data", "not_open_ask_msgbox_Flg", not_open_ask_msgbox_Flg.ToString, ini_FileName)
            Call PutIni("Data", "std_bitmap_Flg", std_bitmap_Flg.ToString, ini_FileName)

            ' These four fields are declared in the brightness module but are saved and loaded
            ' here with the rest.
            Call PutIni("Data", "Brightness_Value", Brightness_Value.ToString, ini_FileName)
            Call PutIni("Data", "Contrast_Value", Contrast_Value.ToString, ini_FileName)
            Call PutIni("Data", "img_Rotate_Flg", img_Rotate_Flg.ToString, ini_FileName)
            Call PutIni("Data", "img_Flip_Flg", img_Flip_Flg.ToString, ini_FileName)


            Call PutIni("Data", "BackGourndImage_FileName", BackGourndImage_FileName, ini_FileName)
            Call PutIni("Data", "BackGourndImage_Flg", BackGourndImage_Flg.ToString, ini_FileName)
            Call PutIni("Data", "Transparent_Color_Flg", Transparent_Color_Flg.ToString, ini_FileName)
            Call PutIni("Data", "Transparent_Color_Start", Transparent_Color_Start.ToArgb.ToString, ini_FileName)
            Call PutIni("Data", "Transparent_Color_End", Transparent_Color_End.ToArgb.ToString, ini_FileName)
        Else
            ' A missing file on a drive type that Open_Drive_Check rejects goes straight to
            ' defaults. On an accepted drive, each GetIni below returns its default, and nothing
            ' is saved until the next explicit save.
            If Not File.Exists(ini_FileName) AndAlso Open_Drive_Check() = False Then GoTo Create_Default

            Output_Path = GetIni("Data", "Output_Path", desktop_path, ini_FileName)
            If Not Directory.Exists(Output_Path) Then Output_Path = desktop_path

            ' GetIni returns a string, so these lines rely on implicit conversion. Text such as
            ' "abc", or "-1" for a Byte field, raises an error that sends the whole load to
            ' Create_Default.
            pic_Width = GetIni("Data", "pic_Width", 240, ini_FileName)
            pic_Height = GetIni("Data", "pic_Height", 400, ini_FileName)
            Jpg_Quality_Flg = GetIni("Data", "Jpg_Quality_Flg", 85, ini_FileName)
            Span_Top = GetIni("Data", "Span_Top", 0, ini_FileName)
            Span_Left = GetIni("Data", "Span_Left", 0, ini_FileName)
            ' A stored -1 gives opaque white. A stored 16777215 has alpha 0, is non-negative, and
            ' is replaced with white.
            Span_Color = Color.FromArgb(GetIni("Data", "Span_Color", Color.White.ToArgb, ini_FileName))
            If Span_Color.ToArgb >= 0 Then Span_Color = Color.White

            Moto_FileName = GetIni("Data", "Moto_FileName", "", ini_FileName)
            zoom_Flg = GetIni("Data", "zoom_Flg", 1, ini_FileName)
            If zoom_Flg < 0.01 OrElse zoom_Flg > 4.0! Then zoom_Flg = 1.0!
            not_open_ask_msgbox_Flg = GetIni("Data", "not_open_ask_msgbox_Flg", 0, ini_FileName)
            std_bitmap_Flg = GetIni("Data", "std_bitmap_Flg", 1, ini_FileName)

            Brightness_Value = GetIni("Data", "Brightness_Value", 0, ini_FileName)
            ' Brightness must stay within ±254 and contrast within ±99; values outside fall back
            ' to 0.
            If Brightness_Value < -254 OrElse Brightness_Value > 254 Then Brightness_Value = 0
            Contrast_Value = GetIni("Data", "Contrast_Value", 0, ini_FileName)
            If Contrast_Value < -99 OrElse Contrast_Value > 99 Then Contrast_Value = 0
            img_Rotate_Flg = GetIni("Data", "img_Rotate_Flg", 0, ini_FileName)
            ' Rotation and flip codes run from 0 to 3; anything else becomes 0.
            If img_Rotate_Flg < 0 OrElse img_Rotate_Flg > 3 Then img_Rotate_Flg = 0
            img_Flip_Flg = GetIni("Data", "img_Flip_Flg", 0, ini_FileName)
            If img_Flip_Flg < 0 OrElse img_Flip_Flg > 3 Then img_Flip_Flg = 0

            BackGourndImage_FileName = GetIni("Data", "BackGourndImage_FileName", "", ini_FileName)
            BackGourndImage_Flg = GetIni("Data", "BackGourndImage_Flg", 1, ini_FileName)
            If BackGourndImage_Flg < 0 OrElse BackGourndImage_Flg > 4 Then BackGourndImage_Flg = 1
            Transparent_Color_Flg = GetIni("Data", "Transparent_Color_Flg", 0, ini_FileName)

            Transparent_Color_Start = Color.FromArgb(GetIni("Data", "Transparent_Color_Start", Color.White.ToArgb, ini_FileName))
            If Transparent_Color_Start.ToArgb >= 0 Then Transparent_Color_Start = Color.White
            Transparent_Color_End = Color.FromArgb(GetIni("Data", "Transparent_Color_End", Color.White.ToArgb, ini_FileName))
            If Transparent_Color_End.ToArgb >= 0 Then Transparent_Color_End = Color.White
        End If
        Exit Sub
' Restores every field to its declared default, then jumps into the save branch so the INI is
' rewritten with these values.
Create_Default:
        Output_Path = desktop_path
        pic_Width = 240
        pic_Height = 400
        Jpg_Quality_Flg = 85
        Span_Top = 0
        Span_Left = 0
        Span_Color = Color.White
        Moto_FileName = ""
        zoom_Flg = 1.0!
        not_open_ask_msgbox_Flg = 0
        std_bitmap_Flg = 1
        Brightness_Value = 0
        Contrast_Value = 0.0!
        img_Rotate_Flg = 0
        img_Flip_Flg = 0
        BackGourndImage_FileName = ""
        BackGourndImage_Flg = 1
        Transparent_Color_Flg = 0
        Transparent_Color_Start = Color.White
        Transparent_Color_End = Color.White
        GoTo Retry1
    End Sub

    ''' <summary>
    ''' Uses late binding, so Renge_Object must expose Minimum, Maximum and Value. A value outside
    ''' the range is replaced by Defalt_Value rather than clamped, then assigned to Value. Any
    ''' failure, including a missing member, also sets Defalt_Value. With Nothing, CheckValue is
    ''' left as it was.
    ''' </summary>
    Public Sub Value_Overflow_Range_Check_Set(ByRef CheckValue As Decimal, ByRef Renge_Object As Object, Defalt_Value As Decimal)
        Try
            If Not Renge_Object Is Nothing Then
                If CheckValue < Renge_Object.Minimum OrElse CheckValue > Renge_Object.Maximum Then
                    CheckValue = Defalt_Value
                End If
                Renge_Object.Value = CheckValue
            End If
        Catch ex As Exception
            CheckValue = Defalt_Value
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for fixed, RAM and removable drives and False for CD, network, unknown and
    ''' rootless ones. Loading consults it only when the INI file is missing.
    ''' </summary>
    Public Function Open_Drive_Check() As Boolean

        Dim My_Drive As New DriveInfo(Reflection.Assembly.GetExecutingAssembly.Location)
        Select Case My_Drive.DriveType

            Case DriveType.CDRom
                Return False
            Case DriveType.Fixed
                Return True
            Case DriveType.Network
                Return False
            Case DriveType.NoRootDirectory
                Return False
            Case DriveType.Ram
                Return True
            Case DriveType.Removable
                Return True
            Case DriveType.Unknown
                Return False
        End Select

    End Function

    Public Function Get_Jpg_EncoderInfo() As ImageCodecInfo

        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            ' Matches encoders by format GUID and returns Nothing when no JPEG encoder is found;
            ' Save_Image_Sub then saves with default JPEG settings.
            If encoders(j).FormatID = ImageFormat.Jpeg.Guid Then Return encoders(j)
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' The prompt, title and default reach the dialog through module fields rather than parameters.
    ''' The return value is whatever InputBox_Str holds after the modal dialog closes, which stays
    ''' empty unless something sets it meanwhile.
    ''' </summary>
    Public Function InputBox_Show(text As String, title As String, default_str As String) As String

        InputBox_Str = ""
        InputBox_text = text
        InputBox_title = title
        InputBox_default_str = default_str
        frmInputBox.ShowDialog()
        Return InputBox_Str

    End Function

End Module
