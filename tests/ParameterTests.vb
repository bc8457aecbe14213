Imports System.IO
Imports System.Reflection

''' <summary>
''' The parameter sets and the controls that change the current set: the list, the constant
''' editor and the function picture, the value labels, the colour swatches, the trackbars and the
''' Option dialog.
''' </summary>
Public Class ParameterTests

    Private Shared Sub SaveAs(ByVal f As frmMain, ByVal name As String)
        ' The timer must be armed before the click, because btnAdd opens the name dialog modally.
        ' Code after the click would not run until the dialog closes.
        OnDialog(Sub(d)
                     Forms.frmTextInput.txtName.Text = name
                     Forms.frmTextInput.OK_Button.PerformClick()
                 End Sub)
        f.btnAdd.PerformClick()
    End Sub

    <Fact>
    Sub SaveKeepsEveryMemberOfTheSetAcrossStarts()
        ' Both runs share one directory, so the second start reads the Parameter.xml the first one
        ' wrote.
        Dim dir As String = NewDirectory()
        Dim saved As ParameterXML = Nothing
        Run(Sub(f)
                ' Every member gets a value of its own, apart from the default.
                Dim i As Integer = 1
                For Each m As FieldInfo In GetType(ParameterXML).GetFields()
                    ' Doubles get i + 0.25 so a lost fraction would show. Every other field gets i
                    ' converted to its own type, so Name gets "1" until SaveAs renames the set.
                    m.SetValue(f.CurrentParameter, Convert.ChangeType(If(m.FieldType Is GetType(Double), i + 0.25, i), m.FieldType))
                    i += 1
                Next
                SaveAs(f, "Mine")
                ' The new set goes after Default at index 1 and takes the name typed in the
                ' dialog.
                saved = CType(f.lbxParameter.Items(1), ParameterXML)
                Assert.Equal("Mine", saved.Name)
                ' A cancelled name dialog must add nothing, so the count stays at 2.
                OnDialog(Sub(d) Forms.frmTextInput.Cancel_Button.PerformClick())
                f.btnAdd.PerformClick()
                Assert.Equal(2, f.lbxParameter.Items.Count)
            End Sub, dir)
        Run(Sub(f)
                Assert.Equal({"Default", "Mine"}, f.lbxParameter.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                For Each m As FieldInfo In GetType(ParameterXML).GetFields()
                    ' Every public field read back from the file must equal the copy kept from the
                    ' first run.
                    Assert.Equal(m.GetValue(saved), m.GetValue(f.lbxParameter.Items(1)))
                Next
            End Sub, dir)
    End Sub

    <Fact>
    Sub ChoosingASetLoadsItAndDelRemovesItFromListAndFile()
        Dim dir As String = NewDirectory()
        Run(Sub(f)
                f.CurrentParameter.U_a = 0.07
                SaveAs(f, "Mine")
                f.lbxParameter.SelectedIndex = 1
                ' Selecting a set copies its values into CurrentParameter. Going back to index 0
                ' restores 0.08 and its label.
                Assert.Equal(0.07, f.CurrentParameter.U_a)
                f.lbxParameter.SelectedIndex = 0
                Assert.Equal(0.08, f.CurrentParameter.U_a)
                Assert.Equal("0.08", f.lblau.Text)
                For Each left As Integer In {1, 0}
                    f.lbxParameter.SelectedIndex = 0
                    ' Each Delete asks for confirmation, answered OK here. Deleting index 0 twice
                    ' leaves 1 and then 0 sets.
                    OnDialog(Sub(d) d.DialogResult = DialogResult.OK)
                    f.btnDelete.PerformClick()
                    Assert.Equal(left, f.lbxParameter.Items.Count)
                Next
                ' No <Name> element remains, so every deletion was written to the file.
                Assert.DoesNotContain("<Name>", File.ReadAllText("Parameter.xml"))
            End Sub, dir)
        ' With every set deleted, the next start makes the default set again.
        Run(Sub(f) Assert.Equal("Default", f.lbxParameter.SelectedItem.ToString()), dir)
    End Sub

    <Fact>
    Sub TheEditorTakesAConstantAndRefusesAnUnstableDiffusion()
        Run(Sub(f)
                Dim editor As frmSetParameter = Forms.frmSetParameter
                Mouse(f.lblbu, "MouseUp", 5, 5)
                Assert.True(editor.Visible)
                ' MouseUp on a value label opens the editor preloaded with that constant's current
                ' value.
                Assert.Equal(-0.08D, editor.numParameter.Value)
                editor.numParameter.Value = -0.05D
                ' OK writes the value into U_b and hides the editor instead of closing it. The
                ' label is updated at the same time.
                editor.OK_Button.PerformClick()
                Assert.False(editor.Visible)
                Assert.Equal(-0.05, f.CurrentParameter.U_b)
                Assert.Equal("-0.05", f.lblbu.Text)
                ' Dv = 10 at dt 0.1 and dx 0.5 breaks D * dt / dx^2 < 1/4.
                Mouse(f.lblDiffv, "MouseUp", 5, 5)
                ' 10 x 0.1 / 0.5² = 4, far above 1/4, so CheckStability refuses the value.
                editor.numParameter.Value = 10
                editor.OK_Button.PerformClick()
                ' The refused value leaves Dv and its label at 0.5, and the editor still hides.
                Assert.Equal(0.5, f.CurrentParameter.Dv)
                Assert.Equal("0.5", f.lblDiffv.Text)
            End Sub)
    End Sub

    <Fact>
    Sub WithTheLabelsHiddenThePictureHighlightsAndEditsTheTermUnderTheMouse()
        Run(Sub(f)
                f.cbxShowNum.Checked = False
                Dim labels As Label() = {f.lblau, f.lblbu, f.lblcu, f.lblFmax, f.lbldu, f.lblDiffu, f.lblav, f.lblbv, f.lblcv, f.lblGmax, f.lbldv, f.lblDiffv}
                Assert.All(labels, Sub(l) Assert.False(l.Visible))
                ' V's b stands where lblbv stands.
                Dim x As Integer = f.lblbv.Left - f.picFunction.Left
                Dim y As Integer = f.lblbv.Top - f.picFunction.Top + f.lblbv.Height \ 2
                Mouse(f.picFunction, "MouseMove", 5, 5)
                ' With the mouse away from every term, nothing is highlighted and the spot stays
                ' white.
                Assert.Equal(Color.White.ToArgb(), OnScreen(f.picFunction, x, y).ToArgb())
                Mouse(f.picFunction, "MouseMove", x + 20, y)
                ' Moving onto the term, 20 pixels in, repaints it highlighted.
                Assert.NotEqual(Color.White.ToArgb(), OnScreen(f.picFunction, x, y).ToArgb())
                Mouse(f.picFunction, "MouseUp", x + 20, y)
                Assert.True(Forms.frmSetParameter.Visible)
                ' Term 8 is the number frmSetParameter maps to V_b.
                Assert.Equal(8, f.ParamenterNum)
                f.cbxShowNum.Checked = True
                Assert.All(labels, Sub(l) Assert.True(l.Visible))
            End Sub)
    End Sub

    <Fact>
    Sub TheUColourGoesIntoTheSetSwatchPreviewTabAndField()
        Run(Sub(f)
                ' With V_RNDmin at its default 0, v is zero everywhere, so only U's colour shows
                ' in the field.
                f.CurrentParameter.V_RNDmax = 0
                f.btnRND.PerformClick()
                Assert.Equal(Color.Yellow.ToArgb(), OnScreen(f.TabControl1, 10, 10).ToArgb())
                ' The colour dialog opens on black.
                OnDialog(Sub(d) d.DialogResult = DialogResult.OK)
                Raise(f.lblUcolor, "Click", EventArgs.Empty)
                ' Choosing black stores zero in all three of U's colour bytes.
                Assert.Equal({0, 0, 0}, {f.CurrentParameter.U_RR, f.CurrentParameter.U_GG, f.CurrentParameter.U_BB})
                Assert.Equal(Color.Black.ToArgb(), f.lblUcolor.BackColor.ToArgb())
                ' Only V's share of the preview remains: blue at 10/255.
                Assert.Equal(Color.FromArgb(0, 0, 10).ToArgb(), Pixel(f.picU, 20, 20).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), OnScreen(f.TabControl1, 10, 10).ToArgb())
                ' The field is redrawn at once with U's new colour, so the u-only field turns
                ' black.
                Assert.Equal(Color.Black.ToArgb(), Pixel(f.pic2D, 64, 64).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Sub TheTrackbarsSetThePreviewColourAndThePenSize()
        Run(Sub(f)
                ' At PenWidth 3, a point 8 pixels from the preview centre lies outside the disc.
                Assert.Equal(Color.Black.ToArgb(), Pixel(f.picU, 20 + 8, 20).ToArgb())
                f.trackU.Value = 0
                Raise(f.trackU, "Scroll", EventArgs.Empty)
                f.trackV.Value = 255
                Raise(f.trackV, "Scroll", EventArgs.Empty)
                ' With U's share at 0 and V's at 255, the preview is pure blue.
                Assert.Equal(Color.Blue.ToArgb(), Pixel(f.picU, 20, 20).ToArgb())
                f.trackPen.Value = 10
                Raise(f.trackPen, "Scroll", EventArgs.Empty)
                Assert.Equal(10, f.CurrentParameter.PenWidth)
                ' A pen width of 10 widens the preview disc to cover the same point.
                Assert.Equal(Color.Blue.ToArgb(), Pixel(f.picU, 20 + 8, 20).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Sub TheOptionDialogTakesStableStepsOnlyAndCancelChangesNothing()
        Run(Sub(f)
                ' With a decimal comma, the steps still follow the decimals.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Dim o As frmOption = Forms.frmOption
                OnDialog(Sub(d)
                             ' With Dv at 0.5, dx 0.1 gives 0.5 x 0.1 / 0.01 = 5, above 1/4, so
                             ' this dx is refused and stays 0.5.
                             o.numdx.Value = 0.1D
                             o.numUmax.Value = 3
                             o.numInterval.Value = 100
                             o.trackUmin.Value = 80
                             Raise(o.trackUmin, "Scroll", EventArgs.Empty)
                             ' Moving U's maximum below its minimum pulls the minimum down with
                             ' it: 80 and then 60 leave both at 60.
                             o.trackUmax.Value = 60
                             Raise(o.trackUmax, "Scroll", EventArgs.Empty)
                             o.trackVmin.Value = 70
                             Raise(o.trackVmin, "Scroll", EventArgs.Empty)
                             o.OK_Button.PerformClick()
                         End Sub)
                ' The menu item and btnOption open the same dialog.
                f.OptionToolStripMenuItem.PerformClick()
                Assert.Equal({1, 1}, {o.numdt.DecimalPlaces, o.numdx.DecimalPlaces})
                With f.CurrentParameter
                    Assert.Equal({0.1, 0.5, 3}, {.dt, .dx, .Umax})
                    Assert.Equal({60, 60, 70, 100, 50}, {.U_RNDmin, .U_RNDmax, .V_RNDmin, .V_RNDmax, .Interval})
                End With
                OnDialog(Sub(d)
                             o.numdx.Value = 1
                             o.Cancel_Button.PerformClick()
                         End Sub)
                f.btnOption.PerformClick()
                ' Cancel discards the dx typed in the dialog.
                Assert.Equal(0.5, f.CurrentParameter.dx)
                OnDialog(Sub(d)
                             o.numdx.Value = 1
                             o.OK_Button.PerformClick()
                         End Sub)
                f.btnOption.PerformClick()
                ' dx 1 gives 0.5 x 0.1 / 1 = 0.05, below 1/4, so OK accepts it.
                Assert.Equal(1.0, f.CurrentParameter.dx)
            End Sub)
    End Sub

End Class
