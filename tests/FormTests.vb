''' <summary>Drives each wizard window as a user would, shown modally as Program.RunSession shows it.</summary>
Public Class FormTests

    ' Runs act once the form is on screen; a form that act leaves open is closed (Cancel), so a broken
    ' handler fails the test instead of hanging it. A failed assertion in act is thrown afterwards.
    Private Shared Function ShowAndDrive(frm As Form, act As Action(Of Form)) As DialogResult
        ' act runs inside ShowDialog's message loop, so its exception cannot reach the test
        ' directly and is held here until ShowDialog returns.
        Dim failure As Exception = Nothing
        AddHandler frm.Shown, Sub()
                                  Try
                                      act(frm)
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                                  ' A button click in act that sets DialogResult has already ended
                                  ' the dialog; checking for None keeps that result from being
                                  ' replaced.
                                  If frm.DialogResult = DialogResult.None Then frm.Close()
                              End Sub
        Dim result = frm.ShowDialog()
        ' ExceptionDispatchInfo rethrows with the original stack trace, so the report points at
        ' the failing line inside act.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return result
    End Function

    Private Shared Function Find(Of T As Control)(frm As Form, name As String) As T
        ' Nested containers are searched as well; Single throws unless exactly one control has
        ' that name, so a renamed or duplicated control fails the test.
        Return DirectCast(frm.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(frm As Form, name As String)
        ' PerformClick runs the button's Click handlers the way a user click would.
        Find(Of Button)(frm, name).PerformClick()
    End Sub

    <Fact>
    Public Sub OutputSizes_StoresPresetAndTypedSizesOnNext()
        Dim outputs = OutputInfo.Build({Surface("A", "Main", New Rectangle(0, 0, 640, 360)),
                                        Surface("B", "Side", New Rectangle(0, 0, 800, 600))})

        Using frm As New frmOutputSizes("stage.dlt", outputs)
            Dim result = ShowAndDrive(frm, Sub(f)
                                               Dim grid = Find(Of DataGridView)(f, "dgvOutputs")
                                               ' Cells 3 and 4 are set as width and height for the
                                               ' first output.
                                               grid.Rows(0).Cells(3).Value = "1024"
                                               grid.Rows(0).Cells(4).Value = "768"
                                               ' The preset acts on the current cell's row, so
                                               ' output 1 becomes 1280×720 while output 0 keeps the
                                               ' typed 1024×768.
                                               grid.CurrentCell = grid.Rows(1).Cells(3)
                                               Click(f, "btnPreset720")
                                               Click(f, "btnNext")
                                           End Sub)
            Assert.Equal(DialogResult.OK, result)
        End Using

        ' The form writes the sizes back into the OutputInfo objects it was given.
        Assert.Equal(New Size(1024, 768), outputs(0).PixelSize)
        Assert.Equal(New Size(1280, 720), outputs(1).PixelSize)
    End Sub

    <Fact>
    Public Sub Surfaces_BackKeepsTheChoicesAndGenerateCreatesTheFolder()
        Dim left = Surface("Left", "Main", New Rectangle(0, 0, 100, 100))
        Dim right = Surface("Right", "Main", New Rectangle(100, 0, 100, 100))
        Dim outputs = OutputInfo.Build({left, right})
        Dim settings As New SessionSettings With {.OutputFolder = NewFolder(), .DrawGrid = True}
        Dim folder = Path.Combine(NewFolder(), "png")

        Using frm As New frmSurfaces("stage.dlt", outputs, settings)
            Dim result = ShowAndDrive(frm, Sub(f)
                                               Find(Of ListView)(f, "lvSurfaces").Items(1).Checked = False
                                               Find(Of CheckBox)(f, "chkGrid").Checked = False
                                               Find(Of TextBox)(f, "txtFolder").Text = folder
                                               Click(f, "btnBack")
                                           End Sub)
            ' Back gives Retry, yet the asserts below show that the surface, grid and folder
            ' choices are still stored.
            Assert.Equal(DialogResult.Retry, result)
        End Using
        Assert.True(left.Selected)
        Assert.False(right.Selected)
        Assert.False(settings.DrawGrid)
        Assert.Equal(folder, settings.OutputFolder)

        ' A second form over the same outputs and settings must start with Right still unchecked.
        Using frm As New frmSurfaces("stage.dlt", outputs, settings)
            Dim result = ShowAndDrive(frm, Sub(f)
                                               Assert.False(Find(Of ListView)(f, "lvSurfaces").Items(1).Checked)
                                               Click(f, "btnGenerate")
                                           End Sub)
            Assert.Equal(DialogResult.OK, result)
        End Using
        ' The png folder did not exist beforehand, so Generate must create it.
        Assert.True(Directory.Exists(folder))
    End Sub

    <Fact>
    Public Sub Results_ShowsATabPerOutputAndTheLogAndSetsTheNextAction()
        Dim folder = NewFolder()
        Dim outputs = MainAndUnselectedSide(New Rectangle(0, 0, 320, 200))
        ' RenderAll writes a real image for Main and a message-only result for the unselected Side
        ' output.
        Dim results = Program.RenderAll(Path.Combine(folder, "stage.dlt"), outputs, New SessionSettings With {.OutputFolder = folder})

        For Each choice In {("btnAdjust", ResultsAction.Adjust), ("btnOpenAnother", ResultsAction.OpenAnother), ("btnClose", ResultsAction.Close)}
            Using frm As New frmResults("stage.dlt", folder, results)
                ' NextAction starts at a value other than the expected one, so the final assert
                ' proves that the click set it.
                frm.NextAction = If(choice.Item2 = ResultsAction.Close, ResultsAction.Adjust, ResultsAction.Close)
                ShowAndDrive(frm, Sub(f)
                                      Dim tabs = Find(Of TabControl)(f, "tabOutputs")
                                      Assert.Equal(2, tabs.TabPages.Count)
                                      ' The PictureBox is found inside the tab's first child
                                      ' control, not directly on the tab.
                                      Dim pic = tabs.TabPages(0).Controls(0).Controls.OfType(Of PictureBox)().Single()
                                      Assert.Same(results(0).Image, pic.Image)
                                      ' Side has no selected surface, so its tab shows the
                                      ' result's first message in a Label instead of a picture.
                                      Assert.Equal(results(1).Messages(0), tabs.TabPages(1).Controls.OfType(Of Label)().Single().Text)
                                      Dim log = Find(Of TextBox)(f, "txtLog").Text
                                      Assert.Contains(results(0).FilePath, log)
                                      Assert.Contains("no file written", log)
                                      Assert.Contains(results(1).Messages(0), log)
                                      Find(Of CheckBox)(f, "chkActualSize").Checked = True
                                      ' Actual size switches the picture to AutoSize, so the
                                      ' control takes the image's own size.
                                      Assert.Equal(PictureBoxSizeMode.AutoSize, pic.SizeMode)
                                      Click(f, choice.Item1)
                                  End Sub)
                Assert.Equal(choice.Item2, frm.NextAction)
            End Using
        Next
        ' The same results serve all three passes, so they are disposed only once the loop ends.
        results.ForEach(Sub(r) r.Dispose())
    End Sub

End Class
