''' <summary>
''' Checks that settings survive a restart, that one unreadable stored value makes the whole set
''' fall back, and that export and import refuse the wrong files. Each test starts from
''' FreshSettings with a generated image. It then either clicks Form1's menus inside WithForm1, with
''' file picks and dialog answers queued through ChooseFile and Reply, or calls INI_Save_Load and
''' the INI helpers directly.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub closing_saves_every_setting_and_the_next_start_restores_them()
        FreshSettings(MakeImage("settings.png", 300, 500, Color.Red))
        WithForm1(Sub(f)
                      f.X480ToolStripMenuItem.PerformClick()
                      f.拡大ToolStripMenuItem.PerformClick()
                      f.上余白追加ToolStripMenuItem.PerformClick()
                      f.mnustd_bitmap_Flg3.PerformClick()
                      f.画像を暗くするToolStripMenuItem.PerformClick()
                  End Sub)
        ' The globals are overwritten between the two runs, so the checks below pass only if the
        ' second start reads the values back from the file.
        pic_Width = 100 : zoom_Flg = 3 : Span_Top = 0 : std_bitmap_Flg = 1 : Brightness_Value = 0
        WithForm1(Sub(f)
                      ' One 拡大 click shows as 1.01 in the title, and one darkening click as a
                      ' brightness of -1.
                      Assert.Equal("640x480 * 1.01", f.Text)
                      Assert.Equal(1, f.PictureBox1.Top)
                      Assert.True(f.mnustd_bitmap_Flg3.Checked)
                      Assert.Equal(-1, Brightness_Value)
                  End Sub)
    End Sub

    <Fact>
    Public Sub a_value_that_does_not_fit_resets_every_setting_and_a_missing_one_takes_its_default()
        FreshSettings(MakeImage("settings.png", 300, 500, Color.Red))
        PutIni("Data", "zoom_Flg", "2", ini_FileName)
        INI_Save_Load(False)
        Assert.Equal(2.0!, zoom_Flg)
        Assert.Equal(240, pic_Width)
        PutIni("Data", "pic_Width", "abc", ini_FileName)
        ' An unparsable pic_Width puts zoom_Flg back to 1, clears Moto_FileName and writes 240
        ' back into the file.
        INI_Save_Load(False)
        Assert.Equal(1.0!, zoom_Flg)
        Assert.Equal("", Moto_FileName)
        Assert.Equal("240", GetIni("Data", "pic_Width", "", ini_FileName))
    End Sub

    <Fact>
    Public Sub export_refuses_the_live_file_and_import_takes_only_this_programs_file()
        Dim outDir = FreshSettings(MakeImage("settings.png", 300, 500, Color.Red))
        Dim foreign = IO.Path.Combine(outDir, "foreign.ini"), exported = IO.Path.Combine(outDir, "exported.ini")
        PutIni("ID", "Soft_Name", "other.ini", foreign)
        PutIni("Data", "pic_Width", "500", foreign)
        WithForm1(Sub(f)
                      ' Exporting onto the live settings file must fail with 出力失敗.
                      ChooseFile(ini_FileName)
                      Reply(DialogResult.Yes) ' the save dialog's own overwrite prompt
                      Reply(DialogResult.OK)
                      f.現在の設定を保存するToolStripMenuItem.PerformClick()
                      ' Soft_Name here names another program, so the import is rejected and the
                      ' 500 width never reaches the title.
                      ChooseFile(foreign)
                      Reply(DialogResult.OK)
                      f.保存した設定を読み込むToolStripMenuItem.PerformClick()
                      Assert.Equal("240x400 * 1.00", f.Text)
                      ChooseFile(exported)
                      Reply(DialogResult.OK)
                      f.現在の設定を保存するToolStripMenuItem.PerformClick()
                      PutIni("Data", "pic_Width", "320", exported)
                      ChooseFile(exported)
                      Reply(DialogResult.OK)
                      f.保存した設定を読み込むToolStripMenuItem.PerformClick()
                      Assert.Equal("320x400 * 1.00", f.Text)
                  End Sub)
        ' Substring(15) strips the "MessageBoxForm:" prefix, and blank entries are dropped before
        ' the order is compared.
        Assert.Equal({"Save", "出力失敗", "読み込み失敗", "出力完了", "呼込み完了"}, Shown.Where(Function(s) s.StartsWith("MessageBoxForm:") AndAlso s <> "MessageBoxForm:").Select(Function(s) s.Substring(15)).ToArray())
    End Sub

End Class
