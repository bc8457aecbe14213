Imports System.IO

''' <summary>
''' The field: Randomize, Clear, Start / Stop, the saved frames, Capture, painting, the 1D / 2D
''' switch and the size switch.
''' </summary>
Public Class FieldTests

    ' Every cell gets u = Umax / 2 and v = 0, so the field is half of U's yellow.
    Private Shared Sub FixRanges(ByVal f As frmMain)
        ' Equal minimum and maximum leave the random draw no room, so every cell gets the same
        ' value and the whole field has one colour.
        f.CurrentParameter.U_RNDmin = 50
        f.CurrentParameter.U_RNDmax = 50
        f.CurrentParameter.V_RNDmin = 0
        f.CurrentParameter.V_RNDmax = 0
    End Sub

    ''' <summary>
    ''' Walks the control's Width and Height, so it only works when the bitmap is at least that
    ''' large. The size-switch test checks that the two match.
    ''' </summary>
    Private Shared Sub AssertField(ByVal f As frmMain, ByVal c As Color)
        For y As Integer = 0 To f.pic2D.Height - 1
            For x As Integer = 0 To f.pic2D.Width - 1
                Assert.Equal(c.ToArgb(), Pixel(f.pic2D, x, y).ToArgb())
            Next
        Next
    End Sub

    ''' <summary>
    ''' Flattens the bitmap row by row, with index i at x = i Mod Width and y = i \ Width. For
    ''' example, i = 130 at width 128 is (2, 1). The whole array can then be compared with
    ''' Assert.Equal or counted with Distinct.
    ''' </summary>
    Private Shared Function Snapshot(ByVal f As frmMain) As Color()
        Dim b As Bitmap = CType(f.pic2D.Image, Bitmap)
        Return Enumerable.Range(0, b.Width * b.Height).Select(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width)).ToArray()
    End Function

    ' Starts a run and stops it after the given number of frames.
    Private Shared Sub RunFrames(ByVal f As frmMain, ByVal frames As Integer)
        Dim n As Integer = 0
        ' lblIteration changes once per drawn frame. The tests expect it to read 10, 20 and 30
        ' after frames 1 to 3. When the count reaches frames, a second click on the same button
        ' stops the run.
        AddHandler f.lblIteration.TextChanged, Sub()
                                                   n += 1
                                                   If n = frames Then f.btnStartStop.PerformClick()
                                               End Sub
        ' The first click starts the run. The handler above must already be attached, or the
        ' stopping click would never come.
        f.btnStartStop.PerformClick()
    End Sub

    <Fact>
    Sub RandomizeFillsTheFieldWithinTheRangesAndClearZeroesIt()
        Run(Sub(f)
                f.btnRND.PerformClick()
                ' With the default ranges the cells differ, so a 128 x 128 field shows far more
                ' than 100 distinct colours.
                Assert.True(Snapshot(f).Distinct().Count() > 100)
                FixRanges(f)
                f.btnRND.PerformClick()
                AssertField(f, Color.FromArgb(128, 128, 0))
                f.btnClear.PerformClick()
                ' Clear sets both species to zero everywhere, and zero of each colour mixes to
                ' black.
                AssertField(f, Color.Black)
            End Sub)
    End Sub

    <Fact>
    Sub StartRunsTheModelUntilStopAndSavesEachFrameWhenAsked()
        Run(Sub(f)
                f.btnRND.PerformClick()
                Dim before As Color() = Snapshot(f)
                ' With Capture checked, each saved frame is a PNG named by its iteration count in
                ' eight digits.
                f.cbxCapture.Checked = True
                RunFrames(f, 3)
                ' Three frames of 10 iterations each give 30. The button reading Start again shows
                ' the run has stopped.
                Assert.Equal("30", f.lblIteration.Text)
                Assert.Equal("Start", f.btnStartStop.Text)
                Assert.NotEqual(before, Snapshot(f))
                ' The frame drawn in the stopping pass is not saved.
                Assert.False(File.Exists("00000030.png"))
                For Each name As String In {"00000010.png", "00000020.png"}
                    ' 0x89 is the first byte of the PNG signature, so the file is a real PNG and
                    ' not just a file with that name.
                    Assert.Equal(&H89, File.ReadAllBytes(name)(0))
                    Using b As New Bitmap(name)
                        Assert.Equal(128, b.Width)
                    End Using
                Next
            End Sub)
    End Sub

    <Fact>
    Sub CaptureSavesTheField()
        Run(Sub(f)
                f.btnRND.PerformClick()
                f.btnPicSave.PerformClick()
                Using b As New Bitmap("SnapShot.png")
                    ' Both sides list the pixels in the same row-major order, so any shift or
                    ' colour change in the saved image fails the comparison.
                    Assert.Equal(Snapshot(f).Select(Function(c) c.ToArgb()), Enumerable.Range(0, 128 * 128).Select(Function(i) b.GetPixel(i Mod 128, i \ 128).ToArgb()))
                End Using
            End Sub)
    End Sub

    <Fact>
    Sub PaintingIn2DSetsADiscOfThePreviewColour()
        Run(Sub(f)
                Mouse(f.pic2D, "MouseDown", 64, 64)
                Dim preview As Integer = Pixel(f.picU, 20, 20).ToArgb()
                ' (200,200,10) is U's yellow at 200/255 plus V's blue at 10/255, the same mixing
                ' the engine view uses.
                Assert.Equal(Color.FromArgb(200, 200, 10).ToArgb(), preview)
                Assert.Equal(preview, Pixel(f.pic2D, 64, 64).ToArgb())
                Assert.Equal(preview, Pixel(f.pic2D, 64 + 3, 64).ToArgb())
                ' With the default PenWidth of 3, a point 3 pixels from the click is painted and
                ' one 5 pixels away is not.
                Assert.Equal(Color.Black.ToArgb(), Pixel(f.pic2D, 64 + 5, 64).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Sub In1DRandomizeFillsTheLineAndAClickSetsTheBarAtItsHeight()
        Run(Sub(f)
                ' Index 0 selects 1D. The picture becomes 150 x 150 and the size chooser is
                ' hidden, since that size applies only to 2D.
                f.cbxDim.SelectedIndex = 0
                Assert.Equal(New Size(150, 150), f.pic2D.Size)
                Assert.Equal(150, f.pic2D.Image.Width)
                Assert.False(f.cbxPicSize.Visible)
                f.btnRND.PerformClick()
                ' Rows 74 and 149 are the bottom rows of the upper and lower halves, each 75 rows
                ' high, where the bars stand.
                Assert.True(Enumerable.Range(0, 150).Any(Function(x) Pixel(f.pic2D, x, 74).ToArgb() <> Color.Black.ToArgb()))
                Assert.True(Enumerable.Range(0, 150).Any(Function(x) Pixel(f.pic2D, x, 149).ToArgb() <> Color.Black.ToArgb()))
                ' With Vmax apart from Umax, each half still scales by its own maximum.
                f.CurrentParameter.Vmax = 2
                f.btnClear.PerformClick()
                ' A click in the upper half sets a bar that reaches from the half's bottom up to
                ' the click's height. So row 50 is lit below the click at 30, and row 20 above it
                ' stays black.
                Mouse(f.pic2D, "MouseDown", 10, 30)
                ' The lower half behaves the same way: row 120 under the click at 100 is lit and
                ' row 90 is not.
                Mouse(f.pic2D, "MouseDown", 20, 100)
                Assert.NotEqual(Color.Black.ToArgb(), Pixel(f.pic2D, 10, 50).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), Pixel(f.pic2D, 10, 20).ToArgb())
                Assert.NotEqual(Color.Black.ToArgb(), Pixel(f.pic2D, 20, 120).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), Pixel(f.pic2D, 20, 90).ToArgb())
                ' Switching back to 2D restores the 128 size and shows the size chooser again.
                f.cbxDim.SelectedIndex = 1
                Assert.Equal(New Size(128, 128), f.pic2D.Size)
                Assert.True(f.cbxPicSize.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub TheSizeSwitchGivesFieldBitmapAndEngineThatSize()
        Run(Sub(f)
                FixRanges(f)
                ' Each pair is a chooser index and the side length it gives. The list ends on 128,
                ' so the form is left at its starting size.
                For Each s As Integer() In {New Integer() {0, 100}, New Integer() {2, 150}, New Integer() {1, 128}}
                    f.cbxPicSize.SelectedIndex = s(0)
                    Assert.Equal(New Size(s(1), s(1)), f.pic2D.Size)
                    Assert.Equal(s(1), f.pic2D.Image.Height)
                    f.btnRND.PerformClick()
                    ' The uniform colour must fill the whole resized control, which needs the
                    ' bitmap and the engine field to have the new size too.
                    AssertField(f, Color.FromArgb(128, 128, 0))
                Next
            End Sub)
    End Sub

End Class
