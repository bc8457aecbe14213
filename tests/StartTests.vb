Imports System.IO

''' <summary>
''' Checks that a first start writes Parameter.xml holding only the default set and later starts
''' load it back. It also checks that Exit disposes the window and releases the engine's buffers.
''' </summary>
Public Class StartTests

    <Fact>
    Sub FirstStartMakesTheDefaultSetAndLaterStartsLoadIt()
        Dim dir As String = NewDirectory()
        ' Both passes share one directory, so the second start reads the file written by the
        ' first.
        For Each start As Integer In {1, 2}
            Run(Sub(f)
                    Assert.Equal(1, f.lbxParameter.Items.Count)
                    Assert.Equal("Default", f.lbxParameter.SelectedItem.ToString())
                    Assert.Equal({"0.08", "-0.08", "0.05", "0.18", "0.03", "0.02"}, {f.lblau.Text, f.lblbu.Text, f.lblcu.Text, f.lblFmax.Text, f.lbldu.Text, f.lblDiffu.Text})
                    Assert.Equal({"0.1", "0", "-0.15", "0.5", "0.06", "0.5"}, {f.lblav.Text, f.lblbv.Text, f.lblcv.Text, f.lblGmax.Text, f.lbldv.Text, f.lblDiffv.Text})
                End Sub, dir)
            Assert.Contains("<Name>Default</Name>", File.ReadAllText(Path.Combine(dir, "Parameter.xml")))
        Next
    End Sub

    <Fact>
    Sub ExitClosesTheWindowAndFreesTheEngine()
        Run(Sub(f)
                f.ExitToolStripMenuItem.PerformClick()
                Assert.True(f.IsDisposed)
                ' A zero pointer from GetViewR after Exit shows the engine's view buffers were
                ' released.
                Assert.Equal(IntPtr.Zero, frmMain.GetViewR())
            End Sub)
    End Sub

End Class
