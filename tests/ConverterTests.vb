Imports Img2Ext

Public Class ConverterTests

    ''' <summary>
    ''' Lists the images in the program's own MainFrm, checked, as an import and a click would.
    ''' </summary>
    Private Shared Sub ListImages(ByVal ParamArray Images() As Bitmap)
        Dim list As Windows.Forms.ListView = Img2Ext.My.MyProject.Forms.MainFrm.ListView1
        list.Items.Clear()
        For i As Integer = 0 To Images.Length - 1
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "img" & i & ".png")
            Images(i).Save(path, Imaging.ImageFormat.Png)
            list.Items.Add(New ImageItem(path)).Checked = True
        Next
    End Sub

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
        Assert.Equal({&H52, &H45, &H53, 0, 16, 20, 0, 10, 0, 0, &HF8}, bytes.Take(11).Select(Function(b) CInt(b)))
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
        Assert.Equal(Windows.Forms.DialogResult.Cancel, New Converter(Converter.OutputCode.MikroC).ShowDialog())
        ListImages(New Bitmap(1, 1))
        Img2Ext.My.MyProject.Forms.MainFrm.ListView1.Items(0).Checked = False
        Assert.Equal(Windows.Forms.DialogResult.Cancel, New Converter(Converter.OutputCode.MikroC).ShowDialog())
    End Sub

    <Fact>
    Public Sub ARGBTo565KeepsTheTopBitsOfEachChannel()
        Assert.Equal(&HF800US, Functions.ARGBTo565ColorV3(Color.Red.ToArgb))
        Assert.Equal(&H7E0US, Functions.ARGBTo565ColorV3(Color.Lime.ToArgb))
        Assert.Equal(&H1FUS, Functions.ARGBTo565ColorV3(Color.Blue.ToArgb))
        Assert.Equal(&HFFFFUS, Functions.ARGBTo565ColorV3(Color.White.ToArgb))
        Assert.Equal(0US, Functions.ARGBTo565ColorV3(Color.Black.ToArgb))
        Assert.Equal(0US, Functions.ARGBTo565ColorV3(Color.FromArgb(0, 7, 3, 7).ToArgb))
    End Sub
End Class
