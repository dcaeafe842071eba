Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Gyouji_Gazou

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's main window, the default instance Form1, started the way the program starts it,
''' on a thread of its own with a message loop, in a working folder that holds data\, data\gazo\
''' and gazou\. Form1, Form2 and Form3 are default instances of that thread, so every part of a
''' test that touches them runs there, through UI.
''' </summary>
Friend Module App
    Friend F As Form1
    Private ReadOnly started As New Lazy(Of Boolean)(AddressOf Start)
    Private workDirValue, photosValue As String

    Friend ReadOnly Property WorkDir As String
        Get
            Return If(started.Value, workDirValue, Nothing)
        End Get
    End Property

    Friend ReadOnly Property Photos As String
        Get
            Return If(started.Value, photosValue, Nothing)
        End Get
    End Property

    Private Function Start() As Boolean
        Dim WorkDir As String = Path.Combine(Path.GetTempPath(), "gyouji-" & Guid.NewGuid().ToString("N"))
        workDirValue = WorkDir
        Directory.CreateDirectory(Path.Combine(WorkDir, "data", "gazo"))
        Directory.CreateDirectory(Path.Combine(WorkDir, "gazou"))
        File.WriteAllText(Path.Combine(WorkDir, "data", "gazo", "old.jpg"), "old")
        ' Five pictures in the order that the strip shows them, and a file that is not a picture.
        photosValue = Path.Combine(WorkDir, "運動会")
        Directory.CreateDirectory(photosValue)
        Photo("a_land.jpg", 640, 480, Color.Red, Imaging.ImageFormat.Jpeg)
        Photo("b_port.png", 480, 640, Color.Blue, Imaging.ImageFormat.Png)
        Photo("c.bmp", 400, 300, Color.Lime, Imaging.ImageFormat.Bmp)
        Photo("d.gif", 320, 240, Color.Yellow, Imaging.ImageFormat.Gif)
        Photo("e.jpg", 800, 600, Color.Cyan, Imaging.ImageFormat.Jpeg)
        File.WriteAllText(Path.Combine(photosValue, "memo.txt"), "not a picture")
        Environment.CurrentDirectory = WorkDir

        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Global.Gyouji_Gazou.My.MySettings.Default.G_kakudai = 3
                                F = Global.Gyouji_Gazou.My.MyProject.Forms.Form1
                                AddHandler F.Shown, Sub() ready.Set()
                                Application.Run(F)
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        Return True
    End Function

    Friend Function Photo(ByVal name As String, ByVal w As Integer, ByVal h As Integer, ByVal c As Color, ByVal format As Imaging.ImageFormat) As String
        Dim file As String = Path.Combine(photosValue, name)
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(c)
            bmp.Save(file, format)
        End Using
        Return file
    End Function

    ''' <summary>Runs a part of a test on the window's thread.</summary>
    Friend Sub UI(ByVal work As Action)
        Dim err As Exception = Nothing
        If started.Value Then F.Invoke(Sub()
                                           Try
                                               work()
                                           Catch ex As Exception
                                               err = ex
                                           End Try
                                       End Sub)
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' Runs work on the window's thread, answering each message box that it shows with the button
    ''' of the given result (a box without one, with its first button); returns the texts of the boxes.
    ''' </summary>
    Friend Function Boxes(ByVal answer As DialogResult, ByVal work As Action) As List(Of String)
        Dim texts As New List(Of String)
        UI(Sub()
               Dim timer As New Windows.Forms.Timer With {.Interval = 200}
               AddHandler timer.Tick, Sub()
                                          For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              If text Is Nothing OrElse Not box.Visible Then Continue For
                                              texts.Add(CStr(text.GetValue(box)))
                                              Dim buttons = box.Controls.OfType(Of Button)()
                                              Dim pick = If(buttons.FirstOrDefault(Function(b) b.DialogResult = answer OrElse b.Text = answer.ToString()), buttons.First())
                                              pick.PerformClick()
                                          Next
                                      End Sub
               timer.Start()
               Try
                   work()
               Finally
                   timer.Dispose()
               End Try
           End Sub)
        Return texts
    End Function

    ''' <summary>Calls a Private member of Form1 (or of another object).</summary>
    Friend Function Priv(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Form1's zoom (TrackBar1 is Private).</summary>
    Friend Function TrackBar1() As TrackBar
        Return CType(GetType(Form1).GetProperty("TrackBar1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), TrackBar)
    End Function

    Friend Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    Friend Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>
    ''' Opens a photo folder as ToolStripButton1_Click does once its dialog has given a file in it.
    ''' </summary>
    Friend Sub OpenFolder(ByVal folder As String)
        Dim info As New DirectoryInfo(folder)
        F.d_Path = info.FullName
        F.d_Name = info.Name
        F.d_SakuseiTime = info.CreationTime
        F.insatuGazo_No = 0
        F.s_GazouHyoji(-1)
        F.s_Gazolist()
        If F.Gazosuu = 0 Then Exit Sub
        Samnail_Class.samnail_Main()
        F.s_SumnailSakujyo()
        F.TextBox1.Text = F.d_Name
        F.TextBox2.Text = Format(DateValue(F.d_SakuseiTime), "yyyy年MM月dd日")
        F.openFilename = ""
    End Sub

    ''' <summary>The strip's slot of a photo (the folder gives the order).</summary>
    Friend Function Slot(ByVal name As String) As Integer
        Return Array.IndexOf(Column(0), name)
    End Function

    ''' <summary>A click on the thumbnail strip, through PictureBox2_MouseDown.</summary>
    Friend Sub Strip(ByVal name As String, ByVal upper As Boolean, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Priv(F, "PictureBox2_MouseDown", F.PictureBox2, New MouseEventArgs(button, 1, 82 * Slot(name) + 40, If(upper, 30, 70), 0))
    End Sub

    Friend Function Column(ByVal field As Integer) As String()
        Return Enumerable.Range(0, F.strGazo_list.GetLength(1)).Select(Function(i) F.strGazo_list(field, i)).ToArray()
    End Function

    ''' <summary>Whether a colour is near another (JPEG and scaling blur the edges).</summary>
    Friend Function Near(ByVal a As Color, ByVal b As Color) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) < 40 AndAlso Math.Abs(CInt(a.G) - b.G) < 40 AndAlso Math.Abs(CInt(a.B) - b.B) < 40
    End Function
End Module
