' Loads a .dlt layout file, walks the user through output-size and surface dialogs, then draws
' each output to a PNG and shows the results. Main loops over files: a path from the command line
' or from an open dialog goes to RunSession, whose Boolean return decides whether to prompt for
' another file. RunSession steps through WizardStage, passing one outputs list and one
' SessionSettings to every dialog, so going back reuses them. RenderAll yields one RenderResult
' per output, and RunSession disposes them all once the results dialog closes.
Imports System.IO

Public Module Program

    Public Const AppTitle As String = "Pixel Layout Diagram"

    ' Remember the folder of the last .dlt opened, across sessions in one run.
    Private _lastFolder As String

    <STAThread>
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim dltPath As String = Nothing

        ' Optional: a .dlt path given as a command line argument.
        If args IsNot Nothing AndAlso args.Length > 0 AndAlso File.Exists(args(0)) Then
            ' Made absolute so the output folder, later taken from this path's directory, is a
            ' full folder path.
            dltPath = Path.GetFullPath(args(0))
        End If

        ' Ends when the file prompt is cancelled or a session returns False; a command-line
        ' argument that is not an existing file just falls through to the prompt.
        While True
            If dltPath Is Nothing Then dltPath = AskForDltFile()
            If dltPath Is Nothing Then Exit While

            If Not RunSession(dltPath) Then Exit While

            dltPath = Nothing   ' "Open another file"
        End While
    End Sub

    ''' <summary>Prompt the user for a .dlt file. Returns Nothing if cancelled.</summary>
    Private Function AskForDltFile() As String
        Using ofd As New OpenFileDialog
            ofd.Title = "Select a 3D Layout file"
            ofd.Filter = "3D Layout files (*.dlt)|*.dlt|XML files (*.xml)|*.xml|All files (*.*)|*.*"
            ofd.CheckFileExists = True
            If Not String.IsNullOrEmpty(_lastFolder) Then ofd.InitialDirectory = _lastFolder

            If ofd.ShowDialog() <> DialogResult.OK Then Return Nothing
            _lastFolder = Path.GetDirectoryName(ofd.FileName)
            Return ofd.FileName
        End Using
    End Function

    ''' <summary>Run one load/set-sizes/configure/render/results session.</summary>
    ''' <returns>True if another file should be opened afterwards.</returns>
    Private Function RunSession(dltPath As String) As Boolean
        Dim surfaces As List(Of SurfaceLayout)

        Try
            surfaces = DltFile.Load(dltPath)
        Catch ex As Exception
            MessageBox.Show($"Could not read '{dltPath}':{Environment.NewLine}{ex.Message}",
                            AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning True sends Main back to the file prompt instead of quitting.
            Return True
        End Try

        If surfaces.Count = 0 Then
            MessageBox.Show($"'{Path.GetFileName(dltPath)}' contains no cls3DDisplayLayout entries.",
                            AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return True
        End If

        ' Built once per session, so Retry or Adjust go back with the same outputs and settings
        ' objects.
        Dim outputs = OutputInfo.Build(surfaces)
        Dim settings As New SessionSettings With {
            .OutputFolder = Path.GetDirectoryName(dltPath),
            .DrawGrid = True
        }

        ' --- Three-step wizard: Output Sizes -> Surfaces -> Render ----------
        Dim stage = WizardStage.OutputSizes

        ' Cancelling any dialog returns False and ends the program. Retry on the Surfaces form and
        ' Adjust on the results form both go back to the Output Sizes step.
        While True
            Select Case stage
                Case WizardStage.OutputSizes
                    Using frm As New frmOutputSizes(dltPath, outputs)
                        If frm.ShowDialog() <> DialogResult.OK Then Return False
                    End Using
                    stage = WizardStage.Surfaces

                Case WizardStage.Surfaces
                    Using frm As New frmSurfaces(dltPath, outputs, settings)
                        Select Case frm.ShowDialog()
                            Case DialogResult.OK
                                stage = WizardStage.Render
                            Case DialogResult.Retry
                                stage = WizardStage.OutputSizes
                            Case Else
                                Return False
                        End Select
                    End Using

                Case WizardStage.Render
                    ' Each pass through this stage draws every output again and rewrites the PNGs
                    ' under the same names.
                    Dim results = RenderAll(dltPath, outputs, settings)
                    Try
                        Using frm As New frmResults(dltPath, settings.OutputFolder, results)
                            frm.ShowDialog()
                            Select Case frm.NextAction
                                Case ResultsAction.Adjust : stage = WizardStage.OutputSizes
                                Case ResultsAction.OpenAnother : Return True
                                Case Else : Return False
                            End Select
                        End Using
                    Finally
                        For Each r In results
                            r.Dispose()
                        Next
                    End Try

            End Select
        End While
    End Function

    Private Enum WizardStage
        OutputSizes
        Surfaces
        Render
    End Enum

    ''' <summary>
    ''' Render every output into a pixel-size bitmap and save it in the
    ''' output folder. Returns one <see cref="RenderResult"/> per output.
    ''' </summary>
    Public Function RenderAll(dltPath As String, outputs As IList(Of OutputInfo),
                              settings As SessionSettings) As List(Of RenderResult)
        Dim results As New List(Of RenderResult)
        Dim baseName = Path.GetFileNameWithoutExtension(dltPath)
        Dim options As New RenderOptions With {.DrawGrid = settings.DrawGrid}

        For Each output In outputs
            ' Added before drawing, so an output that is skipped or fails still appears in the
            ' results with its messages.
            Dim result As New RenderResult With {.OutputName = output.Name, .PixelSize = output.PixelSize}
            results.Add(result)

            ' Only selected surfaces are drawn for this output.
            Dim used As List(Of SurfaceLayout) = output.Surfaces.Where(Function(s) s.Selected).ToList()
            result.SurfaceCount = used.Count

            If used.Count = 0 Then
                result.Messages.Add("No surfaces selected for this output - no image written.")
                Continue For
            End If

            Try
                result.Image = LayoutRenderer.Render(output.PixelSize, used, options, result.Messages)
            Catch ex As Exception
                result.Messages.Add($"ERROR drawing {Formatting.FormatSize(output.PixelSize)}: {ex.Message}")
                ' After a drawing error Image stays unset and nothing is saved for this output.
                Continue For
            End Try

            ' Example: dltPath "stage.dlt" with output "Left/Main" at 1920x1080 gives
            ' "stage_Left_Main_1920x1080.png".
            Dim fileName = $"{baseName}_{SafeFileName(output.Name)}_{output.PixelSize.Width}x{output.PixelSize.Height}.png"
            Dim filePath = Path.Combine(settings.OutputFolder, fileName)
            Try
                result.Image.Save(filePath, Drawing.Imaging.ImageFormat.Png)
                ' FilePath is set only after a successful save, so it stays unset for every output
                ' whose file was not written.
                result.FilePath = filePath
            Catch ex As Exception
                result.Messages.Add($"ERROR saving '{filePath}': {ex.Message}")
            End Try
        Next

        Return results
    End Function

    Private Function SafeFileName(name As String) As String
        ' Each invalid file-name character becomes an underscore, and surrounding whitespace is
        ' trimmed afterwards.
        Dim safe = New String(name.Select(Function(c) If(Path.GetInvalidFileNameChars().Contains(c), "_"c, c)).ToArray()).Trim()
        ' A name that is empty after trimming falls back to "output".
        Return If(safe = "", "output", safe)
    End Function

End Module
