<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on a UI thread of their own, as the program's start does, and answers
''' the dialogs they open as a user would: a timer on that thread hands each newly shown form to the
''' next queued answer for its type.
''' </summary>
Friend Module Harness

    Private ReadOnly answers As New List(Of KeyValuePair(Of String, Func(Of Form, Boolean)))
    Private ReadOnly answered As New List(Of Form)
    Private answerError As Exception
    ''' <summary>The forms answered, in order, as "type name:caption".</summary>
    Friend ReadOnly Shown As New List(Of String)

    ''' <summary>
    ''' Queues an answer for the next form of that type; it is retried on every tick until it
    ''' returns True.
    ''' </summary>
    Friend Sub Answer(typeName As String, act As Func(Of Form, Boolean))
        answers.Add(New KeyValuePair(Of String, Func(Of Form, Boolean))(typeName, act))
    End Sub

    ''' <summary>
    ''' Queues an answer for the next form of that type. It runs from the form's message loop, not
    ''' inside the timer's tick, so that a dialog it opens is answered in turn.
    ''' </summary>
    Friend Sub Answer(typeName As String, act As Action(Of Form))
        Answer(typeName, Function(f)
                             f.BeginInvoke(Sub()
                                               Try
                                                   act(f)
                                               Catch ex As Exception
                                                   answerError = ex
                                                   f.Close()
                                               End Try
                                           End Sub)
                             Return True
                         End Function)
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If answered.Contains(f) OrElse Not f.Visible Then Continue For
            Dim i = answers.FindIndex(Function(a) a.Key = f.GetType.Name)
            If i < 0 Then
                ' A dialog that no answer expects fails the test instead of waiting forever.
                If f.Modal Then answerError = New Exception("unexpected " & f.GetType.Name & ":" & f.Text) : f.Close()
                Continue For
            End If
            If answers(i).Value(f) Then
                answers.RemoveAt(i)
                answered.Add(f)
                Shown.Add(f.GetType.Name & ":" & f.Text)
            End If
        Next
    End Sub

    ''' <summary>Answers the next message box with that button.</summary>
    Friend Sub Reply(result As DialogResult)
        Answer("MessageBoxForm", Sub(f) f.DialogResult = result)
    End Sub

    ''' <summary>Types text into the next input box and presses OK.</summary>
    Friend Sub Typing(text As String)
        Answer("frmInputBox", Sub(f)
                                  Dim box = CType(f, frmInputBox)
                                  box.TextBox1.Text = text
                                  box.Button1.PerformClick()
                              End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next open or save dialog with that path and, where given, the filter's 1-based
    ''' index.
    ''' </summary>
    Friend Sub ChooseFile(path As String, Optional filterIndex As Integer = 0)
        Answer("DialogForm", Sub(f)
                                 For Each combo In f.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType Is GetType(ComboBox))
                                     If combo.DropDownStyle = ComboBoxStyle.DropDownList Then
                                         If filterIndex > 0 Then combo.SelectedIndex = filterIndex - 1
                                     Else
                                         combo.Text = path
                                     End If
                                 Next
                                 CType(f.AcceptButton, Button).PerformClick()
                             End Sub)
    End Sub

    ''' <summary>
    ''' Runs body on a new STA thread with the answering timer going; fails when body or an answer
    ''' throws, or when a queued answer found no form.
    ''' </summary>
    Friend Sub OnUiThread(body As Action)
        Dim err As Exception = Nothing
        answered.Clear() : Shown.Clear() : answerError = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Using timer As New Timer With {.Interval = 50}
                                              AddHandler timer.Tick, AddressOf Answer_Tick
                                              timer.Start()
                                              Try
                                                  body()
                                              Catch ex As Exception
                                                  err = ex
                                              End Try
                                          End Using
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        If Not t.Join(120000) Then Throw New TimeoutException("the UI thread did not finish")
        If err Is Nothing Then err = answerError
        If err Is Nothing AndAlso answers.Count > 0 Then err = New Exception("no " & answers(0).Key & " was shown to answer")
        answers.Clear()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Settings as a previous session left them: a fresh INI file whose last image is image and
    ''' whose output folder is a new empty folder, returned.
    ''' </summary>
    Friend Function FreshSettings(image As String) As String
        Dim outDir = IO.Path.Combine(IO.Path.GetTempPath(), "part-tests-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(outDir)
        IO.File.Delete(ini_FileName)
        PutIni("Data", "Moto_FileName", image, ini_FileName)
        PutIni("Data", "Output_Path", outDir, ini_FileName)
        Return outDir
    End Function

    ''' <summary>
    ''' Shows the main form (My.Forms.Form1, as the program's start does) on the UI thread, which
    ''' opens the last image from the settings; runs body with it, then closes it.
    ''' </summary>
    Friend Sub WithForm1(body As Action(Of Form1))
        OnUiThread(Sub()
                       Dim f = Global.画像を部分的に切り抜くソフト.My.MyProject.Forms.Form1
                       f.Show()
                       Application.DoEvents()
                       Try
                           body(f)
                       Finally
                           If Not f.IsDisposed Then f.Close()
                       End Try
                   End Sub)
    End Sub

    ''' <summary>A new PNG file of that size, filled with one colour, with blue over blueArea.</summary>
    Friend Function MakeImage(name As String, width As Integer, height As Integer, fill As Color, Optional blueArea As Rectangle = Nothing) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "part-tests-" & Guid.NewGuid.ToString("N") & "-" & name)
        Using bmp As New Bitmap(width, height), g = Graphics.FromImage(bmp)
            g.Clear(fill)
            g.FillRectangle(Brushes.Blue, blueArea)
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

End Module
