''' <summary>
''' Main window that collects image files into a list and exports converted output in one of three
''' target formats. Importing builds an ImageItem for each chosen file and adds the ones that report
''' themselves initialized to ListView1. The three export handlers follow the same steps. Each shows
''' a Converter dialog for its target and requires the temporary file that dialog names to exist. It
''' then asks for a base path, copies the temp file to that path plus .RES, writes cReportHeaderFile
''' to a source file with a target-specific extension, and deletes the temp file. ProjectImage is
''' shared state that only the import loop writes.
''' </summary>
Public Class MainFrm
    Private ProjectImage As ImageItem

    Private Sub MainFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Sub ImportImages()

        Dim fImportImgDlg As New OpenFileDialog

        With fImportImgDlg
            .Filter = "Images|*.bmp;*.gif;*.jpg;*.png;*.tiff"
            .Multiselect = True
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Title = "Import images"
        End With

        ' Cancelling the dialog imports nothing. With Multiselect on, each chosen file is tried in
        ' the order the dialog returns them.
        If fImportImgDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            For Each projFile As String In fImportImgDlg.FileNames

                Try

                    ' ProjectImage is overwritten on each pass, so after the loop it refers to the
                    ' last ImageItem constructed, even one that was not added to the list.
                    ProjectImage = New ImageItem(projFile)
                    ' Files whose ImageItem does not report Initialized are skipped silently,
                    ' without any message.
                    If ProjectImage.Initialized Then
                        ListView1.Items.Add(ProjectImage)

                    End If

                Catch ex As Exception

                    MsgBox("Error while importing pictures" & vbCrLf & ex.Message)
                    ' Exit Sub abandons the remaining files, while items already added during this
                    ' call stay in the list.
                    Exit Sub

                Finally

                End Try

            Next
        End If

    End Sub

    Private Sub ImportImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportImagesToolStripMenuItem.Click

        ImportImages()

    End Sub

    Private Sub MainFrm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click

        If ListView1.Items.Count > 0 Then
            ListView1.Items.Clear()
        End If

    End Sub

    Private Sub MikroCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MikroCToolStripMenuItem.Click

        Dim fExport As New Converter(Converter.OutputCode.MikroC)

        ' And does not short-circuit, so the temp file check runs even after Cancel. Export
        ' continues only when both conditions are true.
        If fExport.ShowDialog() = Windows.Forms.DialogResult.OK And System.IO.File.Exists(fExport.ExtTempFile) Then

            Dim fSaveDlg As New SaveFileDialog

            With fSaveDlg
                .SupportMultiDottedExtensions = True
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "ExtFile"
                .OverwritePrompt = True
                .Filter = "External resource file (*.*)|*.*"
                .FilterIndex = 0
            End With

            If fSaveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Passing False leaves out the byte order mark, so the generated source file
                ' starts directly with its text.
                Dim fEnc As New System.Text.UTF8Encoding(False)

                Try

                    ' Output paths are built by appending to the chosen name, so saving as ExtFile
                    ' yields ExtFile.RES and ExtFile.h. Copy is called without overwrite, so an
                    ' existing .RES file throws into the catch, nothing is written, and the temp
                    ' file is left in place.
                    System.IO.File.Copy(fExport.ExtTempFile, fSaveDlg.FileName & ".RES")
                    Dim fWriter As New System.IO.StreamWriter(fSaveDlg.FileName & ".h", False, fEnc)
                    fWriter.Write(fExport.cReportHeaderFile)
                    fWriter.Close()

                    ' The temp file is deleted only after both outputs were written. Any earlier
                    ' exception skips this step.
                    System.IO.File.Delete(fExport.ExtTempFile)

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

        End If

    End Sub

    Private Sub MikroBasicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MikroBasicToolStripMenuItem.Click

        Dim fExport As New Converter(Converter.OutputCode.MikroBasic)

        If fExport.ShowDialog() = Windows.Forms.DialogResult.OK And System.IO.File.Exists(fExport.ExtTempFile) Then

            Dim fSaveDlg As New SaveFileDialog

            With fSaveDlg
                .SupportMultiDottedExtensions = True
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "ExtFile"
                .OverwritePrompt = True
                .Filter = "External resource file (*.*)|*.*"
                .FilterIndex = 0
            End With

            If fSaveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim fEnc As New System.Text.UTF8Encoding(False)

                Try

                    ' Same sequence as the C export, except the source file gets a module line and
                    ' the .mbas extension.
                    System.IO.File.Copy(fExport.ExtTempFile, fSaveDlg.FileName & ".RES")

                    Dim fModuleName As String = SplitNameFromPath(fSaveDlg.FileName)
                    fModuleName = "module " & fModuleName & "   " 'a small lazy hack and bug... but it's working

                    fExport.cReportHeaderFile.Insert(0, fModuleName)

                    Dim fWriter As New System.IO.StreamWriter(fSaveDlg.FileName & ".mbas", False, fEnc)
                    fWriter.Write(fExport.cReportHeaderFile)


                    fWriter.Close()

                    System.IO.File.Delete(fExport.ExtTempFile)

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

        End If

    End Sub

    Private Sub MikroPascalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MikroPascalToolStripMenuItem.Click

        Dim fExport As New Converter(Converter.OutputCode.MikroPascal)

        If fExport.ShowDialog() = Windows.Forms.DialogResult.OK And System.IO.File.Exists(fExport.ExtTempFile) Then

            Dim fSaveDlg As New SaveFileDialog

            With fSaveDlg
                .SupportMultiDottedExtensions = True
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                .FileName = "ExtFile"
                .OverwritePrompt = True
                .Filter = "External resource file (*.*)|*.*"
                .FilterIndex = 0
            End With

            If fSaveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim fEnc As New System.Text.UTF8Encoding(False)

                Try

                    ' Same sequence again, with a unit line and the .mpas extension.
                    System.IO.File.Copy(fExport.ExtTempFile, fSaveDlg.FileName & ".RES")

                    Dim fModuleName As String = SplitNameFromPath(fSaveDlg.FileName)
                    fModuleName = "unit " & fModuleName & ";   "

                    fExport.cReportHeaderFile.Insert(0, fModuleName)

                    Dim fWriter As New System.IO.StreamWriter(fSaveDlg.FileName & ".mpas", False, fEnc)
                    fWriter.Write(fExport.cReportHeaderFile)


                    fWriter.Close()

                    System.IO.File.Delete(fExport.ExtTempFile)

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Application.Exit closes every open form and ends the message loop rather than only this
        ' window.
        Application.Exit()
    End Sub
End Class
