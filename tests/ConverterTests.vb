Imports Img2Ext
Imports System.Windows.Forms

''' <summary>
''' Every test shares the program's default MainFrm list and fixed file names in the temp folder.
''' </summary>
Public Class ConverterTests

    ''' <summary>
    ''' Lists the images in the program's own MainFrm, checked, as an import and a click would.
    ''' </summary>
    Private Shared Sub ListImages(ByVal ParamArray Images() As Bitmap)
        Dim list As Windows.Forms.ListView = Img2Ext.My.MyProject.Forms.MainFrm.ListView1
        list.Items.Clear()
        For i As Integer = 0 To Images.Length - 1
            ' Files are named img0.png, img1.png and so on, which the header text reports as
            ' img0_bmp, img1_bmp.
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "img" & i & ".png")
            Images(i).Save(path, Imaging.ImageFormat.Png)
            list.Items.Add(New ImageItem(path)).Checked = True
        Next
    End Sub

    Private Shared SaveAs As String
    ''' <summary>
    ''' Forms closed by AnswerDialogs; tests count them to learn how many message boxes appeared.
    ''' </summary>
    Private Shared Boxes As New List(Of Form)

    ''' <summary>
    ''' Runs a step with a user at hand: a save dialog gets SaveAs and Save, and each message box
    ''' is kept in Boxes and closed. Returns once the converter's worker, if given, has ended.
    ''' </summary>
    Private Shared Sub AsAUser(ByVal Run As Action, Optional ByVal Worker As System.ComponentModel.BackgroundWorker = Nothing)
        Boxes.Clear()
        ' A Windows Forms timer ticks only while this thread pumps messages, that is inside a
        ' modal ShowDialog run by Run or in the DoEvents loop below.
        Using answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerDialogs
            answer.Start()
            Run()
            ' Pumping messages lets the worker's completion handlers run on this thread before the
            ' caller asserts; with no worker this ends at once.
            While Worker IsNot Nothing AndAlso Worker.IsBusy
                Application.DoEvents()
            End While
        End Using
    End Sub

    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' Forms of the program's own types are left alone, and a box already sent a close is
            ' skipped so it is counted once.
            If f.GetType.Assembly IsNot GetType(Form).Assembly OrElse Boxes.Contains(f) Then Continue For
            Dim controls As List(Of Control) = Descendants(f)
            Dim save As Button = controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Save")
            If save Is Nothing Then
                Boxes.Add(f)
                ' Close is posted, not called, so the box shuts after this tick returns.
                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
            Else
                ' The name box is found by the text it shows; First throws if none shows it.
                controls.OfType(Of ComboBox).First(Function(c) c.Text = "ExtFile").Text = SaveAs
                save.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Depth first: each child is followed by its own controls before its next sibling.
    ''' </summary>
    Private Shared Function Descendants(ByVal Parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In Parent.Controls
            all.Add(c)
            all.AddRange(Descendants(c))
        Next
        Return all
    End Function

    ''' <summary>
    ''' Red is 10 by 20 and small is 4 by 3; after a 3-byte header each image takes 6 bytes plus 2
    ''' per pixel, 406 and 30, so the second starts at 3+406=409, or 0x199.
    ''' </summary>
    <Theory>
    <InlineData(Converter.OutputCode.MikroC, "const unsigned long img0_bmp = 0x00000003;", "const unsigned long img1_bmp = 0x00000199;", "//External resources")>
    <InlineData(Converter.OutputCode.MikroBasic, "const img0_bmp as longword = 0x00000003", "const img1_bmp as longword = 0x00000199", "implements")>
    <InlineData(Converter.OutputCode.MikroPascal, "const  img0_bmp : dword = 0x00000003;", "const  img1_bmp : dword = 0x00000199;", "implementation")>
    Public Sub ConverterPacksTheCheckedImages(ByVal Code As Converter.OutputCode, ByVal First As String, ByVal Second As String, ByVal Other As String)
        Dim red As New Bitmap(10, 20)
        Using g As Graphics = Graphics.FromImage(red)
            g.Clear(Color.Red)
        End Using
        Dim small As New Bitmap(4, 3)
        small.SetPixel(0, 0, Color.FromArgb(255, 8, 4, 8))
        ListImages(red, small)

        Dim fExport As New Converter(Code)
        Assert.Equal(Windows.Forms.DialogResult.OK, fExport.ShowDialog())
        Dim bytes() As Byte = File.ReadAllBytes(fExport.ExtTempFile)
        File.Delete(fExport.ExtTempFile)

        Assert.Equal(3 + 406 + 6 + 24, bytes.Length)
        ' After five fixed bytes come 20 then 10 as little-endian 16-bit values, then red, 0xF800,
        ' with its low byte first.
        Assert.Equal({&H52, &H45, &H53, 0, 16, 20, 0, 10, 0, 0, &HF8}, bytes.Take(11).Select(Function(b) CInt(b)))
        ' (8,4,8) packs to 1<<11 Or 1<<5 Or 1 = 0x0821; the next pixel of a new Bitmap is zero.
        Assert.Equal({0, 16, 3, 0, 4, 0, &H21, &H8, 0, 0}, bytes.Skip(409).Take(10).Select(Function(b) CInt(b)))
        Dim text As String = fExport.cReportHeaderFile.ToString
        Assert.Contains("Width 10px; Height 20px", text)
        Assert.Contains(First, text)
        Assert.Contains(Second, text)
        Assert.Contains(Other, text)
    End Sub

    <Fact>
    Public Sub ExportWithNothingToPackClosesAsCancel()
        Img2Ext.My.MyProject.Forms.MainFrm.ListView1.Items.Clear()
        ' Both an empty list and a list whose only row is unchecked must close as Cancel.
        Assert.Equal(Windows.Forms.DialogResult.Cancel, New Converter(Converter.OutputCode.MikroC).ShowDialog())
        ListImages(New Bitmap(1, 1))
        Img2Ext.My.MyProject.Forms.MainFrm.ListView1.Items(0).Checked = False
        Assert.Equal(Windows.Forms.DialogResult.Cancel, New Converter(Converter.OutputCode.MikroC).ShowDialog())
    End Sub

    <Fact>
    Public Sub PascalExportNamesTheUnitAfterTheSavedFile()
        ListImages(New Bitmap(1, 1))
        ' AnswerDialogs types this name; the expected unit name is this name without its folders.
        SaveAs = IO.Path.Combine(IO.Path.GetTempPath(), "Img")
        File.Delete(SaveAs & ".RES")
        AsAUser(Sub() Img2Ext.My.MyProject.Forms.MainFrm.MikroPascalToolStripMenuItem.PerformClick())
        Assert.Empty(Boxes)
        Assert.StartsWith("unit Img;", File.ReadAllText(SaveAs & ".mpas"))
    End Sub

    <Fact>
    Public Sub CancelStopsTheWorkerWithoutAnError()
        ' The large image keeps the worker busy long enough to report progress, and that report
        ' clicks Cancel.
        ListImages(New Bitmap(1, 1), New Bitmap(2000, 2000))
        Dim fExport As New Converter(Converter.OutputCode.MikroC)
        AddHandler fExport.BackgroundWorker1.ProgressChanged, Sub() fExport.Cancel_Button.PerformClick()
        AsAUser(Sub() Assert.Equal(DialogResult.Cancel, fExport.ShowDialog()), fExport.BackgroundWorker1)
        Assert.Empty(Boxes)
        Assert.Equal(DialogResult.Cancel, fExport.DialogResult)
    End Sub

    <Fact>
    Public Sub AnImageThatCannotBeReadEndsAsCancelAfterTheError()
        ListImages(New Bitmap(1, 1))
        ' The row was read from a valid image, so only the converter's later read fails.
        File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath(), "img0.png"), "not an image")
        Dim fExport As New Converter(Converter.OutputCode.MikroC)
        AsAUser(Sub() fExport.ShowDialog(), fExport.BackgroundWorker1)
        Assert.Single(Boxes)
        Assert.Equal(DialogResult.Cancel, fExport.DialogResult)
        Assert.False(File.Exists(fExport.ExtTempFile))
    End Sub

    <Fact>
    Public Sub ARGBTo565KeepsTheTopBitsOfEachChannel()
        Assert.Equal(&HF800US, Functions.ARGBTo565ColorV3(Color.Red.ToArgb))
        Assert.Equal(&H7E0US, Functions.ARGBTo565ColorV3(Color.Lime.ToArgb))
        Assert.Equal(&H1FUS, Functions.ARGBTo565ColorV3(Color.Blue.ToArgb))
        Assert.Equal(&HFFFFUS, Functions.ARGBTo565ColorV3(Color.White.ToArgb))
        Assert.Equal(0US, Functions.ARGBTo565ColorV3(Color.Black.ToArgb))
        ' Alpha is dropped and 7>>3 and 3>>2 are zero, so this colour packs to 0.
        Assert.Equal(0US, Functions.ARGBTo565ColorV3(Color.FromArgb(0, 7, 3, 7).ToArgb))
    End Sub
End Class
