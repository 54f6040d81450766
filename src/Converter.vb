' Collects the checked image paths from the main form's list, then, on a background worker,
' converts each existing image into 16-bit pixel data appended to a temporary binary file. At the
' same time it builds header text declaring one constant per image that holds that image's byte
' offset in the file. Load fills the path list and sets the progress range, and Shown starts the
' worker or closes with Cancel when nothing is checked. DoWork runs the conversion and
' ProgressChanged updates the title and bar. RunWorkerCompleted closes the writer and stream that
' RunConvert opened, then sets the dialog result.
Imports System.IO
Imports System.Text

Public Class Converter

    Private cOutputCode As OutputCode
    Private BW As BinaryWriter
    Private FS As FileStream
    ''' <summary>
    ''' Byte offset in the temporary file where the next image block starts; it begins at 3, after
    ''' the three signature bytes, and grows by each block's length.
    ''' </summary>
    Private cImgPointer As UInt32
    ''' <summary>
    ''' Header text produced by RunConvert, readable by the caller after the dialog closes.
    ''' </summary>
    Public cReportHeaderFile As StringBuilder

    Public ExtTempFile As String = "resources.tmp"
    ''' <summary>
    ''' Number of images written so far; it is sent as the progress value, so it is measured against
    ''' ProgressBar1.Maximum, the checked-item count.
    ''' </summary>
    Private Progress As UInt32 = 0
    Private ResListPath As New ArrayList

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' CancelAsync only requests a stop; RunConvert checks the flag before each image, so the
        ' current image still finishes.
        BackgroundWorker1.CancelAsync()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Converter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If MainFrm.ListView1.Items.Count > 0 Then
            ' Rebuilt on each load so that only the currently checked items are converted.
            ResListPath = New ArrayList

            For Each Itm As ImageItem In MainFrm.ListView1.Items
                If Itm.Checked = True Then
                    ResListPath.Add(Itm.ImagePath)
                End If
            Next
            ProgressBar1.Maximum = ResListPath.Count
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
        End If
    End Sub

    Sub New(ByVal Output As OutputCode)
        InitializeComponent()
        cOutputCode = Output
    End Sub

    Private Sub Converter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' With no checked images the worker never starts, so RunWorkerCompleted, which closes BW
        ' and FS, is not reached on this path.
        If ResListPath.Count > 0 Then
            Me.Text = "Processing: 0%"
            Me.Refresh()
            BackgroundWorker1.RunWorkerAsync()
        Else
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        RunConvert()
        ' Setting e.Cancel makes RunWorkerCompleted see e.Cancelled and return
        ' DialogResult.Cancel.
        e.Cancel = BackgroundWorker1.CancellationPending
    End Sub
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Converts the image count to a percentage, for example 3 of 4 images gives 3 * 100 / 4 =
        ' 75%.
        Me.Text = "Processing: " + CInt(e.ProgressPercentage * 100 / ProgressBar1.Maximum).ToString + "%"
        ProgressBar1.Value = e.ProgressPercentage
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        BW.Close()
        FS.Close()
        Me.DialogResult = If(e.Cancelled, DialogResult.Cancel, DialogResult.OK)
        Me.Close()
    End Sub

    Private Sub RunConvert()
        cReportHeaderFile = New StringBuilder(String.Empty)
        Select Case cOutputCode
            Case OutputCode.MikroBasic
                cReportHeaderFile.AppendLine("'External resources" + vbNewLine)
            Case OutputCode.MikroC
                cReportHeaderFile.AppendLine("//External resources" + vbNewLine)
            Case OutputCode.MikroPascal
                cReportHeaderFile.AppendLine("//External resources" + vbNewLine)
            Case Else
                BackgroundWorker1.CancelAsync()
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
        End Select

        ' FileMode.Create overwrites any earlier file, and the relative name resolves against the
        ' current directory.
        FS = New FileStream(ExtTempFile, FileMode.Create)
        BW = New BinaryWriter(FS, Encoding.ASCII)
        BW.Write(CByte(&H52))
        BW.Write(CByte(&H45))
        BW.Write(CByte(&H53))
        ' Matches the three bytes just written, so the first image's constant is 0x00000003.
        cImgPointer = 3
        Try
            For i As Integer = 0 To ResListPath.Count - 1
                If BackgroundWorker1.CancellationPending Then Exit For
                Dim filePath As String = ResListPath.Item(i).ToString
                ' Missing files are skipped without a constant or a progress step, so the bar may
                ' stop short of its maximum.
                If File.Exists(filePath) Then
                    GenerateExt_BMP16(filePath)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            BW.Close()
            FS.Close()
            If File.Exists(ExtTempFile) Then
                File.Delete(ExtTempFile)
            End If
            BackgroundWorker1.CancelAsync()
        Finally
            ' Closing text is added only for Basic and Pascal; the C output gets none.
            Select Case cOutputCode
                Case OutputCode.MikroBasic
                    cReportHeaderFile.AppendLine(vbNewLine + "implements" + vbNewLine)
                    cReportHeaderFile.AppendLine(vbNewLine + "end.")
                Case OutputCode.MikroPascal
                    cReportHeaderFile.AppendLine(vbNewLine + "implementation" + vbNewLine)
                    cReportHeaderFile.Append(vbNewLine + "end.")
            End Select
            Threading.Thread.Sleep(1000)
        End Try
    End Sub

    Private Sub GenerateExt_BMP16(ByVal Path As String)
        Dim bmp As Bitmap
        Dim imgbuffer(-1) As Byte

        bmp = New Bitmap(Path)
        imgbuffer = GetBytesFromBitmap_Ext(bmp)
        Dim Filename As String = Functions.SplitNameFromPath(Path)
        Select Case cOutputCode
            Case OutputCode.MikroBasic
                cReportHeaderFile.Append("'Width " + bmp.Width.ToString + "px; Height " + bmp.Height.ToString + "px" + vbNewLine)
                ' The last four characters of the file name, expected to be an extension such as
                ' ".bmp", are dropped; the constant records the offset before this image's bytes
                ' are written.
                cReportHeaderFile.Append("const " + Filename.Substring(0, Filename.Length - 4) + "_bmp as longword = 0x" + cImgPointer.ToString("X8") + vbNewLine)
            Case OutputCode.MikroC
                cReportHeaderFile.Append("//Width " + bmp.Width.ToString + "px; Height " + bmp.Height.ToString + "px" + vbNewLine)
                cReportHeaderFile.Append("const unsigned long " + Filename.Substring(0, Filename.Length - 4) + "_bmp = 0x" + cImgPointer.ToString("X8") + ";" + vbNewLine)
            Case OutputCode.MikroPascal
                cReportHeaderFile.Append("//Width " + bmp.Width.ToString + "px; Height " + bmp.Height.ToString + "px" + vbNewLine)
                cReportHeaderFile.Append("const  " + Filename.Substring(0, Filename.Length - 4) + "_bmp : dword = 0x" + cImgPointer.ToString("X8") + ";" + vbNewLine)
        End Select
        bmp.Dispose()

        For i As UInt32 = 0 To imgbuffer.Length - 1
            BW.Write(imgbuffer(i))
        Next
        ' For example, a 10x8 image gives 10 * 8 * 2 + 6 = 166 bytes, so the pointer moves from 3
        ' to 169.
        cImgPointer += imgbuffer.Length
        Progress += 1

        BackgroundWorker1.ReportProgress(CInt(Progress))
    End Sub

    Private Sub GenerateExt_BMP24(ByVal Path As String)

    End Sub

    Private Function GetBytesFromBitmap_Ext(ByVal sBmp As Bitmap) As Byte()
        Dim imgBuffer(-1) As Byte
        Dim color As UInt16

        ' Two bytes per pixel plus a six-byte block header.
        Array.Resize(imgBuffer, (sBmp.Width * sBmp.Height * 2) + 6)

        ' The header holds the bytes 0 and 16, then the height and the width, each with its low
        ' byte first.
        imgBuffer(0) = 0
        imgBuffer(1) = 16
        imgBuffer(2) = sBmp.Height And 255
        imgBuffer(3) = sBmp.Height >> 8 And 65535
        imgBuffer(4) = sBmp.Width And 255
        imgBuffer(5) = sBmp.Width >> 8 And 255
        ' The counter is incremented before each write, so the first pixel byte lands at index 6.
        Dim counter As UInt32 = 5


        For y As UInt32 = 0 To sBmp.Height() - 1
            For x As UInt32 = 0 To (sBmp.Width() - 1)
                color = Functions.ARGBTo565ColorV3(sBmp.GetPixel(x, y).ToArgb)
                counter += 1
                ' Each 16-bit colour is stored with its low byte first, rows in order from top to
                ' bottom and pixels from left to right.
                imgBuffer(counter) = color And 255
                counter += 1
                imgBuffer(counter) = color >> 8 And 255
            Next
        Next
        Return imgBuffer
    End Function

    Public Enum OutputCode As Integer
        MikroC = 0
        MikroBasic = 1
        MikroPascal = 2
    End Enum
End Class
