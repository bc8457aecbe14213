' Runs an interactive two-species simulation held by the native CppRD library and shows it on
' pic2D. The form passes CurrentParameter's Parameter structure by value into the native calls,
' then copies the native result buffers back and draws either bar lines (1D) or a colour bitmap
' (2D). Named parameter sets live in lbxParameter and are written to and read from Parameter.xml
' with XmlSerializer; choosing one makes it CurrentParameter and resizes the picture. Dimension
' and size changes go through ChangeSize, which uses DimChangedFlag and SizeChangedFlag to decide
' when to call Initialize, and LoadFlag to hold off drawing until frmMain_Load finishes. The Start
' button runs a step-and-draw loop on the UI thread, kept responsive by Application.DoEvents and
' ended through StopFlag, while picFunction and its labels highlight each term and open
' frmSetParameter to edit it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Public Class frmMain

#Region "Member"
    ''' <summary>
    ''' Drawing surface for pic2D, recreated by SetDrawMode whenever the picture box is resized;
    ''' DrawResult writes its pixels directly in 2D mode.
    ''' </summary>
    Dim BMP As Bitmap
    ''' <summary>
    ''' Graphics on BMP, used by DrawResult to draw the 1D bar lines; disposed and recreated
    ''' together with BMP.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' Graphics on picU's bitmap for the pen preview swatch; it stays Nothing until frmMain_Load
    ''' calls AutoGraphics, so DrawInputUV must not run before that.
    ''' </summary>
    Dim gU As Graphics
    ''' <summary>
    ''' Bytes per pixel of BMP, 4 for 32-bit and 3 for 24-bit, used as the column step when
    ''' DrawResult fills the locked bitmap.
    ''' </summary>
    Dim ColorPerPixel As Integer
    ''' <summary>
    ''' Relative path, so the parameter list is read from and written to the process's working
    ''' directory.
    ''' </summary>
    Dim ParameterFile As String = "Parameter.xml"
    ''' <summary>
    ''' The parameter set in use: native calls that take a Parameter get it from here, the form's
    ''' edits change this object, and btnAdd adds a CloneCopy of it to the list.
    ''' </summary>
    Public CurrentParameter As ParameterXML = New ParameterXML()
    Dim RND As Random
    ''' <summary>
    ''' False while frmMain_Load runs; ChangeSize checks it to initialize instead of drawing, and
    ''' SetLabel checks it to skip the swatch before gU exists.
    ''' </summary>
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' Set by the Stop click and read once per step by the Start loop, which clears it again as it
    ''' exits.
    ''' </summary>
    Dim StopFlag As Boolean
    ''' <summary>
    ''' Set when the picture size changes, as DimChangedFlag is when the dimension changes;
    ''' ChangeSize reads both to choose its steps and then clears both.
    ''' </summary>
    Dim SizeChangedFlag As Boolean
    Dim DimChangedFlag As Boolean
    ''' <summary>
    ''' Number of the term picked in picFunction_MouseUp: 1 to 6 for U's terms and 7 to 12 for V's,
    ''' each in the order a, b, c, max, d, diffusion.
    ''' </summary>
    Public ParamenterNum As Integer

    ''' <summary>
    ''' Hit areas on picFunction for the twelve term labels, filled once by TermArea in
    ''' frmMain_Load; the On functions test the pointer against them and the hover handlers draw
    ''' rings in them.
    ''' </summary>
    Dim AreaUa As Rectangle
    Dim AreaUb As Rectangle
    Dim AreaUc As Rectangle
    Dim AreaFmax As Rectangle
    Dim AreaUd As Rectangle
    Dim AreaUDiff As Rectangle

    Dim AreaVa As Rectangle
    Dim AreaVb As Rectangle
    Dim AreaVc As Rectangle
    Dim AreaGmax As Rectangle
    Dim AreaVd As Rectangle
    Dim AreaVDiff As Rectangle

#End Region

#Region "Interop"

    ''' <summary>
    ''' Settings for one species, nested by value twice in Parameter; its field order and types are
    ''' part of the layout the native side receives, so adding, removing or reordering fields
    ''' changes what the native code reads.
    ''' </summary>
    Structure Element
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim synMax As Double
        Dim e As Double
        Dim D As Double
        Dim Max As Double
        ''' <summary>
        ''' SetLabel reads RNDmin and RNDmax into frmOption's track bars and RR, GG, BB into the
        ''' species colour swatch.
        ''' </summary>
        Dim RNDmin As Integer
        Dim RNDmax As Integer
        Dim RR As Byte
        Dim GG As Byte
        Dim BB As Byte
    End Structure

    ''' <summary>
    ''' Passed by value to each native call that takes one, so the native side gets a snapshot of
    ''' the settings at call time; sequential layout keeps the fields in their declared order for
    ''' marshaling.
    ''' </summary>
    <StructLayoutAttribute(LayoutKind.Sequential, _
    CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
    Structure Parameter
        Dim dt As Double
        Dim dx As Double
        Dim Xmax As Integer
        Dim Ymax As Integer
        Dim Interval As Integer
        Dim Dimension As Integer
        Dim PenWidth As Integer
        Dim U As Element
        Dim V As Element
    End Structure

    ''' <summary>
    ''' Called when the grid size changes and during load, always with the current Parameter;
    ''' ChangeSize decides when.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="Initialize", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
     Public Shared Sub Initialize(ByVal p As Parameter)
    End Sub

    ''' <summary>
    ''' SetInit and SetZero act on the 2D state, SetInit1 and SetZero1 on the 1D state; the buttons
    ''' choose by CurrentParameter.Dimension and redraw afterwards.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="SetInit", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetInit(ByVal p As Parameter)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="SetInit1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetInit1(ByVal p As Parameter)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="SetZero", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetZero()
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="SetZero1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetZero1()
    End Sub

    ''' <summary>
    ''' Write one cell's value in 2D; pic2D_MouseInput calls them only with coordinates inside
    ''' pic2D.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="SetValueU", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetValueU(ByVal X As Integer, ByVal Y As Integer, ByVal value As Double)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="SetValueV", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetValueV(ByVal X As Integer, ByVal Y As Integer, ByVal value As Double)
    End Sub

    ''' <summary>
    ''' 1D counterparts that take only a column index, called from the mouse handler with X inside
    ''' pic2D's width.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="SetValueU1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
   Public Shared Sub SetValueU1(ByVal X As Integer, ByVal value As Double)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="SetValueV1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetValueV1(ByVal X As Integer, ByVal value As Double)
    End Sub

    ''' <summary>
    ''' Advance the 2D or 1D state; the Start loop calls one of them per pass before drawing.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="RD", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub RD(ByVal p As Parameter)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="RD1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub RD1(ByVal p As Parameter)
    End Sub

    ''' <summary>
    ''' Prepares the 1D bar heights; DrawResult calls it first and then copies 150 Integers each
    ''' from the pointers that GetLengthU and GetLengthV return.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="SetLength", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetLength(ByVal p As Parameter)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="GetLengthU", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetLengthU() As IntPtr
    End Function

    <DllImport("CppRD.dll", EntryPoint:="GetLengthV", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetLengthV() As IntPtr
    End Function

    ''' <summary>
    ''' Prepares the 2D colour view; DrawResult then copies Width * Height bytes from each of the
    ''' three channel pointers.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="SetView", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub SetView(ByVal p As Parameter)
    End Sub

    <DllImport("CppRD.dll", EntryPoint:="GetViewR", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetViewR() As IntPtr
    End Function

    <DllImport("CppRD.dll", EntryPoint:="GetViewG", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetViewG() As IntPtr
    End Function

    <DllImport("CppRD.dll", EntryPoint:="GetViewB", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetViewB() As IntPtr
    End Function

    ''' <summary>
    ''' Called once, from FormClosing.
    ''' </summary>
    <DllImport("CppRD.dll", EntryPoint:="Delete", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub Delete()
    End Sub

#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Tabs are owner-drawn by TabControl1_DrawItem so each species tab can show its colour.
        AddHandler TabControl1.DrawItem, New DrawItemEventHandler(AddressOf TabControl1_DrawItem)
        ' A missing file, or one holding an empty list, gets a single default entry, so selecting
        ' index 0 below always has an item to select.
        If File.Exists(ParameterFile) = False Then
            Dim f As FileStream = File.Create(ParameterFile)
            f.Close()
            CurrentParameter = New ParameterXML()
            lbxParameter.Items.Add(CurrentParameter.CloneCopy())
            SaveParameters()
        Else
            LoadParameters()
            If lbxParameter.Items.Count = 0 Then
                CurrentParameter = New ParameterXML()
                lbxParameter.Items.Add(CurrentParameter.CloneCopy())
                SaveParameters()
            End If
        End If
        ' Selecting raises lbxParameter_SelectedIndexChanged at once, which makes the first entry
        ' current and calls ChangeSize and SetLabel while LoadFlag is still False; SetLabel skips
        ' the swatch because gU is only set below.
        lbxParameter.SelectedIndex = 0
        ' Changing these combo indexes raises their handlers, which run ChangeSize; with LoadFlag
        ' False, ChangeSize initializes the native state and builds the bitmap instead of drawing.
        ' A handler fires only when the index actually changes.
        cbxDim.SelectedIndex = 1
        cbxPicSize.SelectedIndex = 1
        ' gU must exist before DrawInputUV runs, and the Area rectangles must exist before the
        ' hover and click handlers use them.
        gU = AutoGraphics(picU)
        DrawInputUV()
        ' Each term's area on the function picture is the place of its value label.
        AreaUa = TermArea(lblau)
        AreaUb = TermArea(lblbu)
        AreaUc = TermArea(lblcu)
        AreaFmax = TermArea(lblFmax)
        AreaUd = TermArea(lbldu)
        AreaUDiff = TermArea(lblDiffu)
        AreaVa = TermArea(lblav)
        AreaVb = TermArea(lblbv)
        AreaVc = TermArea(lblcv)
        AreaGmax = TermArea(lblGmax)
        AreaVd = TermArea(lbldv)
        AreaVDiff = TermArea(lblDiffv)
        ' From here on, size and parameter changes redraw the result, and SetLabel also refreshes
        ' the swatch.
        LoadFlag = True
    End Sub

    ''' <summary>
    ''' The label's bounds in picFunction's coordinates, grown a little so the ring shows around it.
    ''' </summary>
    Private Function TermArea(ByVal lbl As Label) As Rectangle
        ' Worked example: a 40 by 13 label whose top left lies 50 across and 30 down from
        ' picFunction's gives X 48, Y 26, 44 wide and 21 high.
        Return Rectangle.Inflate(New Rectangle(lbl.Left - picFunction.Left, lbl.Top - picFunction.Top, lbl.Width, lbl.Height), 2, 4)
    End Function

    ''' <summary>
    ''' Paints each tab with centred text: the selected tab's background is the U colour for tab 0,
    ''' the V colour for tab 1 and ActiveCaption for tab 2, while every other tab uses the plain
    ''' control colour.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Dim myTab As TabControl = CType(sender, TabControl)
        Dim myItemText As String = myTab.TabPages(e.Index).Text
        Dim forecolor As Brush = SystemBrushes.ControlText
        Dim backcolor As Brush = SystemBrushes.Control
        If e.State = DrawItemState.Selected Then
            forecolor = SystemBrushes.ControlText
            Select Case TabControl1.SelectedIndex
                Case 0
                    ' A new brush on each paint, so a colour change shows as soon as DrawInputUV
                    ' refreshes the tabs.
                    backcolor = New SolidBrush(System.Drawing.Color.FromArgb(CurrentParameter.U_RR, CurrentParameter.U_GG, CurrentParameter.U_BB))
                Case 1
                    backcolor = New SolidBrush(System.Drawing.Color.FromArgb(CurrentParameter.V_RR, CurrentParameter.V_GG, CurrentParameter.V_BB))
                Case 2
                    backcolor = SystemBrushes.ActiveCaption
            End Select
        Else
            forecolor = SystemBrushes.ControlText
            backcolor = SystemBrushes.Control
        End If
        Dim stFormat As StringFormat = New StringFormat
        stFormat.Alignment = StringAlignment.Center
        stFormat.LineAlignment = StringAlignment.Center
        e.Graphics.FillRectangle(backcolor, e.Bounds)
        Dim recF As RectangleF = New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
        e.Graphics.DrawString(myItemText, e.Font, forecolor, recF, stFormat)
        stFormat.Dispose()
        ' Only the species brushes are new; the system brushes must not be disposed.
        If e.State = DrawItemState.Selected AndAlso TabControl1.SelectedIndex < 2 Then backcolor.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a bitmap matching pic2D's current size and the primary screen's bit depth and points
    ''' g at it; it must follow every resize of pic2D so DrawResult's pixel arithmetic matches the
    ''' picture.
    ''' </summary>
    Private Sub SetDrawMode()
        Dim c As Integer = Screen.PrimaryScreen.BitsPerPixel
        ' The old bitmap and its Graphics are freed; pic2D takes the new bitmap below.
        If g IsNot Nothing Then g.Dispose()
        If BMP IsNot Nothing Then BMP.Dispose()
        ' Only 32- and 24-bit screens get a bitmap; any other depth closes the form.
        If c = 32 Then
            BMP = New Bitmap(pic2D.Width, pic2D.Height, Drawing.Imaging.PixelFormat.Format32bppRgb)
            ColorPerPixel = 4
            pic2D.Image = BMP
        ElseIf c = 24 Then
            BMP = New Bitmap(pic2D.Width, pic2D.Height, Drawing.Imaging.PixelFormat.Format24bppRgb)
            ColorPerPixel = 3
            pic2D.Image = BMP
        Else
            Me.Close()
        End If
        ' g draws on the new bitmap, so DrawResult's 1D lines land in the image pic2D shows.
        g = Graphics.FromImage(pic2D.Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
    End Sub

#Region "Form"
    ''' <summary>
    ''' Lets the native library release its state before the form goes away.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Delete()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The new entry takes every current setting plus the name typed in frmTextInput, and the
        ' whole list is then written out.
        If frmTextInput.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim p As ParameterXML = CurrentParameter.CloneCopy()
            p.Name = frmTextInput.txtName.Text
            lbxParameter.Items.Add(p)
            SaveParameters()
        End If
        
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Removes the selected entry after confirmation and rewrites the file with the remaining
        ' entries.
        Dim result As DialogResult = MessageBox.Show("Do you want to delete this parameter?", "Confirmation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.OK Then
            With lbxParameter
                .Items.Remove(.SelectedItem)
            End With
            SaveParameters()
        End If
    End Sub

#Region "PrameterSave"

    Private Sub SaveParameters()
        ' ToArray with the element type gives a typed array for the serializer; it depends on
        ' every list item being a ParameterXML.
        Dim ary As ParameterXML() = CType(ArrayList.Adapter(lbxParameter.Items).ToArray(GetType(ParameterXML)), ParameterXML()) 'ArrayList
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(ParameterXML()))
        ' FileMode.Create truncates, so the file always holds the whole list as one serialized
        ' array.
        Using fs As FileStream = New FileStream(ParameterFile, FileMode.Create)
            serializer.Serialize(fs, ary)
        End Using
    End Sub

    Private Sub LoadParameters()
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(ParameterXML()))
        Using fs As FileStream = New FileStream(ParameterFile, FileMode.Open)
            ' Entries are appended to whatever the list already holds; Load calls this once, on an
            ' empty list.
            Dim ary As ParameterXML() = CType(serializer.Deserialize(fs), ParameterXML())
            lbxParameter.Items.AddRange(ary)
        End Using
    End Sub
#End Region

    Private Sub lbxParameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxParameter.SelectedIndexChanged
        ' Removing the selected entry can leave no selection, which raises this handler with index
        ' -1.
        If lbxParameter.SelectedIndex < 0 Then Exit Sub
        Dim p As ParameterXML = CType(lbxParameter.SelectedItem, ParameterXML).CloneCopy()
        ' Setting cbxDim.SelectedIndex raises cbxDim_SelectedIndexChanged at once; it acts on the
        ' old CurrentParameter and clears the flags inside ChangeSize, so the flag is set again
        ' here for the ChangeSize call below, made with p, to see the change.
        If p.Dimension <> CurrentParameter.Dimension Then
            Select Case p.Dimension
                Case 1
                    cbxDim.SelectedIndex = 0
                Case 2
                    cbxDim.SelectedIndex = 1
            End Select
            DimChangedFlag = True
        End If
        If p.Xmax <> CurrentParameter.Xmax Then
            ' Only 100, 128 and 150 have a combo entry; any other width leaves the combo as it is
            ' but still counts as a size change.
            Select Case p.Xmax
                Case 100
                    cbxPicSize.SelectedIndex = 0
                Case 128
                    cbxPicSize.SelectedIndex = 1
                Case 150
                    cbxPicSize.SelectedIndex = 2
            End Select
            SizeChangedFlag = True
        End If
        ' From here on the form's edits go to p; ChangeSize then sizes the picture for it and
        ' SetLabel shows its values.
        CurrentParameter = p
        ChangeSize(CurrentParameter.Xmax, CurrentParameter.Ymax)
        SetLabel()
    End Sub

    ''' <summary>
    ''' Start runs the simulation inside this click handler; Stop arrives as a second click while
    ''' Application.DoEvents runs, sets StopFlag and relabels the button, and the loop leaves after
    ''' its next draw.
    ''' </summary>
    Private Sub btnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartStop.Click
        Dim txt As String = btnStartStop.Text
        If txt = "Start" Then
            btnStartStop.Text = "Stop"
            Me.Focus()
            Dim stepcount As Integer = 0
            Try
                Dim count As Integer = 1
                Do While count <= Integer.MaxValue
                    ' A dimension other than 1 or 2 skips the step but still draws and counts.
                    Select Case CurrentParameter.Dimension
                        Case 1
                            RD1(CurrentParameter.Parameter)
                        Case 2
                            RD(CurrentParameter.Parameter)
                    End Select
                    DrawResult()
                    ' The counter grows by Interval * 2 per native call; with Interval 5 the label
                    ' reads 10, 20, 30 and so on.
                    stepcount += CurrentParameter.Interval * 2
                    lblIteration.Text = stepcount.ToString()
                    If StopFlag = True Then
                        StopFlag = False
                        Exit Sub
                    End If
                    If cbxCapture.Checked = True Then
                        ' Each frame is saved to the working directory under the 8-digit counter,
                        ' so step 40 writes 00000040.png and overwrites any file of that name.
                        pic2D.Image.Save(String.Format("{0:D8}.png", stepcount))
                    End If
                    ' Lets clicks, mouse painting and repaints run between steps; without it the
                    ' Stop click would never be processed.
                    Application.DoEvents()
                    count += 1
                Loop
            Catch exp As AccessViolationException
            End Try
        ElseIf txt = "Stop" Then
            StopFlag = True
            btnStartStop.Text = "Start"
        End If
    End Sub

    ''' <summary>
    ''' Fills the native state for the current dimension from the parameter, then shows it.
    ''' </summary>
    Private Sub btnRND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRND.Click
        Select Case CurrentParameter.Dimension
            Case 1
                SetInit1(CurrentParameter.Parameter)
            Case 2
                SetInit(CurrentParameter.Parameter)
        End Select
        DrawResult()
    End Sub

    ''' <summary>
    ''' Clears the native state for the current dimension; no Parameter is passed here.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Select Case CurrentParameter.Dimension
            Case 1
                SetZero1()
            Case 2
                SetZero()
        End Select
        DrawResult()
    End Sub

    Private Sub DrawResult()
        Select Case CurrentParameter.Dimension
            Case 1
                Dim p As ParameterXML = CurrentParameter
                ' SetLength must run before the pointers are read, so the copied bar heights
                ' reflect the current state.
                SetLength(p.Parameter)
                ' The 1D picture is always 150 wide, as ChangePicSize sets it, so 150 values per
                ' species are read.
                Dim dataU(149) As Integer
                Dim dataV(149) As Integer
                Dim ptrU As IntPtr = GetLengthU()
                Dim ptrV As IntPtr = GetLengthV()
                Marshal.Copy(ptrU, dataU, 0, 150)
                Marshal.Copy(ptrV, dataV, 0, 150)
                Dim pen As New Pen(pic2D.BackColor) '150*150
                g.Clear(pic2D.BackColor)
                For i As Integer = 0 To 149
                    pen.Color = Color.FromArgb(p.U_RR, p.U_GG, p.U_BB)
                    ' Each column i gets two vertical bars: U rises from y = 75 in the top half
                    ' and V from y = 150 in the bottom half. A U value of 20 at column 10 draws
                    ' from (10,75) to (10,55).
                    g.DrawLine(pen, i, 75, i, 75 - dataU(i))
                    pen.Color = Color.FromArgb(p.V_RR, p.V_GG, p.V_BB)
                    g.DrawLine(pen, i, 150, i, 150 - dataV(i))
                Next
                pen.Dispose()
                p = Nothing
            Case 2
                SetView(CurrentParameter.Parameter)
                ' Channel buffers are sized to the bitmap, which ChangePicSize keeps at Xmax by
                ' Ymax in 2D mode, and are read row by row, with row i, column j at index i *
                ' Width + j.
                Dim dataR(BMP.Width * BMP.Height - 1) As Byte
                Dim dataG(BMP.Width * BMP.Height - 1) As Byte
                Dim dataB(BMP.Width * BMP.Height - 1) As Byte
                Dim ptrR As IntPtr = GetViewR()
                Dim ptrG As IntPtr = GetViewG()
                Dim ptrB As IntPtr = GetViewB()
                Marshal.Copy(ptrR, dataR, 0, BMP.Width * BMP.Height)
                Marshal.Copy(ptrG, dataG, 0, BMP.Width * BMP.Height)
                Marshal.Copy(ptrB, dataB, 0, BMP.Width * BMP.Height)
                ' WriteOnly suits this step because every byte of the buffer, padding included, is
                ' written back below.
                Dim bmdt As Drawing.Imaging.BitmapData = BMP.LockBits(New Rectangle(0, 0, BMP.Width, BMP.Height), Drawing.Imaging.ImageLockMode.WriteOnly, _
                                                                  BMP.PixelFormat)
                ' Worked number: at 150 wide in 24-bit mode a row has 450 pixel bytes and a Stride
                ' of 452, so ByteNum is 452 * 150 = 67800 and the two spare bytes per row stay
                ' zero.
                Dim ByteNum As Integer = bmdt.Stride * BMP.Height
                Dim rgbValues(ByteNum - 1) As Byte
                For i As Integer = 0 To BMP.Height - 1
                    For j As Integer = 0 To BMP.Width - 1
                        Dim PixelNum As Integer = i * BMP.Width + j
                        Dim ColorNum As Integer = i * bmdt.Stride + j * ColorPerPixel
                        ' GDI+ stores 24- and 32-bit RGB pixels in memory as blue, green, red, so
                        ' the channels are written in that order. In 32-bit mode the fourth byte
                        ' stays zero, which Format32bppRgb ignores. For example, at 128 wide and 4
                        ' bytes per pixel, row 2, column 3 is pixel 259, at bytes 1036 to 1038.
                        ' Rows start Stride bytes apart, as 24-bit rows are padded to four bytes.
                        rgbValues(ColorNum) = dataB(PixelNum)
                        rgbValues(ColorNum + 1) = dataG(PixelNum)
                        rgbValues(ColorNum + 2) = dataR(PixelNum)
                    Next
                Next
                ' The whole buffer replaces the bitmap's bytes in one copy before UnlockBits.
                Marshal.Copy(rgbValues, 0, bmdt.Scan0, ByteNum)
                BMP.UnlockBits(bmdt)
        End Select
        ' Asks pic2D to repaint so the changed bitmap or lines appear.
        pic2D.Invalidate()
    End Sub

    ''' <summary>
    ''' Overwrites SnapShot.png in the working directory each time.
    ''' </summary>
    Private Sub btnPicSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicSave.Click
        pic2D.Image.Save("SnapShot.png")
    End Sub

    Private Sub cbxShowNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxShowNum.CheckedChanged
        ' Shows or hides all twelve term value labels together.
        Dim f As Boolean = cbxShowNum.Checked
        lblau.Visible = f
        lblav.Visible = f
        lblbu.Visible = f
        lblbv.Visible = f
        lblcu.Visible = f
        lblcv.Visible = f
        lblDiffu.Visible = f
        lblDiffv.Visible = f
        lbldu.Visible = f
        lbldv.Visible = f
        lblFmax.Visible = f
        lblGmax.Visible = f
    End Sub

    ''' <summary>
    ''' Copies CurrentParameter into the term labels, the colour swatches, trackPen and frmOption's
    ''' controls, so frmOption opens showing the current values.
    ''' </summary>
    Public Sub SetLabel()
        Dim p As Parameter = CurrentParameter.Parameter
        Dim e As Element = p.U
        lblau.Text = e.a.ToString()
        lblbu.Text = e.b.ToString()
        lblcu.Text = e.c.ToString()
        lbldu.Text = e.e.ToString()
        lblDiffu.Text = e.D.ToString()
        lblFmax.Text = e.synMax.ToString()
        frmOption.numUmax.Value = CType(e.Max, Decimal)
        frmOption.trackUmin.Value = e.RNDmin
        frmOption.trackUmax.Value = e.RNDmax
        lblUcolor.BackColor = System.Drawing.Color.FromArgb(e.RR, e.GG, e.BB)

        p = CurrentParameter.Parameter
        e = p.V
        lblav.Text = e.a.ToString()
        lblbv.Text = e.b.ToString()
        lblcv.Text = e.c.ToString()
        lbldv.Text = e.e.ToString()
        lblDiffv.Text = e.D.ToString()
        lblGmax.Text = e.synMax.ToString()
        frmOption.numVmax.Value = CType(e.Max, Decimal)
        frmOption.trackVmin.Value = e.RNDmin
        frmOption.trackVmax.Value = e.RNDmax
        lblVcolor.BackColor = System.Drawing.Color.FromArgb(e.RR, e.GG, e.BB)

        p = CurrentParameter.Parameter
        trackPen.Value = p.PenWidth
        ' Shown doubled; the Option handler halves it again when storing.
        frmOption.numInterval.Value = CType(p.Interval + p.Interval, Decimal)
        frmOption.numdt.Value = CType(p.dt, Decimal)
        frmOption.numdx.Value = CType(p.dx, Decimal)

        ' Before load ends gU is Nothing, so the swatch is drawn only afterwards.
        If LoadFlag = True Then DrawInputUV()
    End Sub

    ''' <summary>
    ''' Each entry gives a square grid, and the flag makes ChangeSize reinitialize the native state
    ''' for it.
    ''' </summary>
    Private Sub cbxPicSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPicSize.SelectedIndexChanged
        SizeChangedFlag = True
        Select Case cbxPicSize.SelectedIndex
            Case 0
                ChangeSize(100, 100)
            Case 1
                ChangeSize(128, 128)
            Case 2
                ChangeSize(150, 150)
        End Select
    End Sub

    ''' <summary>
    ''' Records the new grid size in CurrentParameter, then acts on the flags: a size change
    ''' reinitializes the native state before the picture is resized, a dimension-only change just
    ''' resizes it, and no change does nothing here. The first matching case wins.
    ''' </summary>
    Private Sub ChangeSize(ByVal X As Integer, ByVal Y As Integer)
        CurrentParameter.Xmax = X
        CurrentParameter.Ymax = Y
        Select Case True
            Case DimChangedFlag = True And SizeChangedFlag = True 'Dimension is changed and picture size is changed
                Initialize(CurrentParameter.Parameter)
                ChangePicSize()
            Case DimChangedFlag = True And SizeChangedFlag = False 'Dimension is changed
                ChangePicSize()
            Case DimChangedFlag = False And SizeChangedFlag = True 'Picturesize is changed
                Initialize(CurrentParameter.Parameter)
                ChangePicSize()
            Case DimChangedFlag = False And SizeChangedFlag = False
                'Insufficient condition.
        End Select
        ' During load no result exists yet, so the native state is initialized and the bitmap
        ' built instead of drawing; after load the result is redrawn at the new size.
        If LoadFlag = True Then
            DrawResult()
        Else
            Initialize(CurrentParameter.Parameter)
            SetDrawMode()
        End If
        ' Both flags are cleared on every call, so the next change starts from neither being set.
        DimChangedFlag = False
        SizeChangedFlag = False
    End Sub

    ''' <summary>
    ''' Resizes pic2D while keeping its centre fixed, to 150 by 150 in 1D and Xmax by Ymax in 2D.
    ''' Moving a 128-square box at (10,10), centre (74,74), to 100 square puts it at (24,24).
    ''' </summary>
    Private Sub ChangePicSize()
        Select Case CurrentParameter.Dimension
            Case 1
                With pic2D
                    Dim orgpoint As Point = .Location + New Size(.Width \ 2, .Height \ 2)
                    .Location = orgpoint - New Size(75, 75)
                    .Width = 150
                    .Height = 150
                End With
            Case 2
                With pic2D
                    Dim orgpoint As Point = .Location + New Size(.Width \ 2, .Height \ 2)
                    .Location = orgpoint - New Size(CurrentParameter.Xmax \ 2, CurrentParameter.Ymax \ 2)
                    .Width = CurrentParameter.Xmax
                    .Height = CurrentParameter.Ymax
                End With
        End Select
        ' The bitmap must follow the new size, or DrawResult's arrays and pixel offsets would not
        ' match the picture.
        SetDrawMode()
    End Sub

    ''' <summary>
    ''' Hides the size combo in 1D, where the picture size is fixed.
    ''' </summary>
    Private Sub cbxDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDim.SelectedIndexChanged
        Select Case cbxDim.SelectedIndex
            Case 0 '1D
                cbxPicSize.Visible = False
                CurrentParameter.Dimension = 1
            Case 1 '2D
                cbxPicSize.Visible = True
                CurrentParameter.Dimension = 2
        End Select
        ' ChangeSize keeps the current size and resizes the picture for the new dimension.
        DimChangedFlag = True
        ChangeSize(CurrentParameter.Xmax, CurrentParameter.Ymax)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' A left-button press or drag paints values into the native state under the pointer, then
    ''' redraws.
    ''' </summary>
    Private Sub pic2D_MouseInput(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic2D.MouseMove, pic2D.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left = True Then
            Select Case CurrentParameter.Dimension
                Case 1
                    If (e.X >= 0 AndAlso e.X < pic2D.Width) AndAlso (e.Y >= 0 AndAlso e.Y < pic2D.Height) Then
                        If e.Y < 75 Then
                            ' The top half sets U and the bottom half V, each scaled by height
                            ' above its half's baseline. y = 0 or y = 75 gives the full Umax or Vmax,
                            ' and y = 74 or y = 149 gives Umax / 75 or Vmax / 75.
                            SetValueU1(e.X, (75 - e.Y) * CurrentParameter.Umax / 75.0)
                        ElseIf e.Y >= 75 Then
                            SetValueV1(e.X, (75 - (e.Y - 75)) * CurrentParameter.Vmax / 75.0)
                        End If
                    End If
                Case 2
                    ' The track bars give a fraction of 255, so trackU at 255 paints Umax and at
                    ' 51 paints Umax * 0.2.
                    Dim uval As Double = CurrentParameter.Umax * trackU.Value / 255.0
                    Dim vval As Double = CurrentParameter.Vmax * trackV.Value / 255.0
                    ' Stamps a filled disc of radius PenWidth: every whole degree from 0 to 360
                    ' and every radius from 0 to PenWidth is rounded to a cell, and cells outside
                    ' pic2D are skipped. With PenWidth 0 only the pointer cell is set.
                    For t As Integer = 0 To 360
                        For r As Integer = 0 To CurrentParameter.PenWidth
                            Dim x As Integer = e.X + CInt(r * Math.Cos(t * Math.PI / 180.0))
                            Dim y As Integer = e.Y + CInt(r * Math.Sin(t * Math.PI / 180.0))
                            If x >= 0 AndAlso x < pic2D.Width AndAlso y >= 0 AndAlso y < pic2D.Height Then
                                SetValueU(x, y, uval)
                                SetValueV(x, y, vval)
                            End If
                        Next
                    Next
            End Select
            DrawResult()
        End If
    End Sub

    ''' <summary>
    ''' Clears any earlier ring by repainting picFunction, then draws a translucent ring around this
    ''' label's area straight onto the screen; the next repaint erases it. The other term labels
    ''' below do the same with their own area and colours.
    ''' </summary>
    Private Sub lblau_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblau.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightPink)), AreaUa)
        g.DrawEllipse(Pens.Magenta, AreaUa)
    End Sub

    Private Sub lblav_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblav.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightPink)), AreaVa)
        g.DrawEllipse(Pens.Magenta, AreaVa)
    End Sub

    Private Sub lblbu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblbu.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightBlue)), AreaUb)
        g.DrawEllipse(Pens.Blue, AreaUb)
    End Sub

    Private Sub lblbv_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblbv.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightBlue)), AreaVb)
        g.DrawEllipse(Pens.Blue, AreaVb)
    End Sub

    Private Sub lblcu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblcu.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightGreen)), AreaUc)
        g.DrawEllipse(Pens.Green, AreaUc)
    End Sub

    Private Sub lblcv_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblcv.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightGreen)), AreaVc)
        g.DrawEllipse(Pens.Green, AreaVc)
    End Sub

    Private Sub lblDiffu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDiffu.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.Gray)), AreaUDiff)
        g.DrawEllipse(Pens.Black, AreaUDiff)
    End Sub

    Private Sub lblDiffv_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDiffv.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.Gray)), AreaVDiff)
        g.DrawEllipse(Pens.Black, AreaVDiff)
    End Sub

    Private Sub lbldu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldu.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.MediumOrchid)), AreaUd)
        g.DrawEllipse(Pens.Purple, AreaUd)
    End Sub

    Private Sub lbldv_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldv.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.MediumOrchid)), AreaVd)
        g.DrawEllipse(Pens.Purple, AreaVd)
    End Sub
    Private Sub lblFmax_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFmax.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.Yellow)), AreaFmax)
        g.DrawEllipse(Pens.Orange, AreaFmax)
    End Sub

    Private Sub lblGmax_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGmax.MouseEnter
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.Yellow)), AreaGmax)
        g.DrawEllipse(Pens.Orange, AreaGmax)
    End Sub

    ''' <summary>
    ''' A left click on picFunction or on any term label opens frmSetParameter for one term: it
    ''' loads that term's current value into numParameter and records the term number in
    ''' ParamenterNum.
    ''' </summary>
    Private Sub picFunction_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFunction.MouseUp, _
                                                                                                                    lblau.MouseUp, lblbu.MouseUp, lblcu.MouseUp, lblFmax.MouseUp, lbldu.MouseUp, _
                                                                                                                    lblDiffu.MouseUp, lblav.MouseUp, lblbv.MouseUp, lblcv.MouseUp, lblGmax.MouseUp, _
                                                                                                                    lbldv.MouseUp, lblDiffv.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left = True Then
            With frmSetParameter.numParameter
                ' Cases are tried in order and the first true one wins; a click in none of the
                ' areas ends without opening the form.
                Select Case True
                    Case OnUa(e.X, e.Y) OrElse sender Is lblau
                        .Value = CType(CurrentParameter.U_a, Decimal)
                        ParamenterNum = 1
                    Case OnUb(e.X, e.Y) OrElse sender Is lblbu
                        .Value = CType(CurrentParameter.U_b, Decimal)
                        ParamenterNum = 2
                    Case OnUc(e.X, e.Y) OrElse sender Is lblcu
                        .Value = CType(CurrentParameter.U_c, Decimal)
                        ParamenterNum = 3
                    Case OnFmax(e.X, e.Y) OrElse sender Is lblFmax
                        .Value = CType(CurrentParameter.synUmax, Decimal)
                        ParamenterNum = 4
                    Case OnUd(e.X, e.Y) OrElse sender Is lbldu
                        .Value = CType(CurrentParameter.U_e, Decimal)
                        ParamenterNum = 5
                    Case OnUDiff(e.X, e.Y) OrElse sender Is lblDiffu
                        .Value = CType(CurrentParameter.Du, Decimal)
                        ParamenterNum = 6

                    Case OnVa(e.X, e.Y) OrElse sender Is lblav
                        .Value = CType(CurrentParameter.V_a, Decimal)
                        ParamenterNum = 7
                    Case OnVb(e.X, e.Y) OrElse sender Is lblbv
                        .Value = CType(CurrentParameter.V_b, Decimal)
                        ParamenterNum = 8
                    Case OnVc(e.X, e.Y) OrElse sender Is lblcv
                        .Value = CType(CurrentParameter.V_c, Decimal)
                        ParamenterNum = 9
                    Case OnGmax(e.X, e.Y) OrElse sender Is lblGmax
                        .Value = CType(CurrentParameter.synVmax, Decimal)
                        ParamenterNum = 10
                    Case OnVd(e.X, e.Y) OrElse sender Is lbldv
                        .Value = CType(CurrentParameter.V_e, Decimal)
                        ParamenterNum = 11
                    Case OnVDiff(e.X, e.Y) OrElse sender Is lblDiffv
                        .Value = CType(CurrentParameter.Dv, Decimal)
                        ParamenterNum = 12
                    Case Else
                        Exit Sub
                End Select
            End With
            ' The form opens at the click point, converted to screen coordinates from whichever
            ' control raised the event.
            If sender Is picFunction Then
                frmSetParameter.Location = picFunction.PointToScreen(e.Location)
            Else
                frmSetParameter.Location = CType(sender, Label).PointToScreen(e.Location)
            End If
            ' Shown without blocking, so the main form stays usable while it is open.
            frmSetParameter.Show()
            frmSetParameter.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Repaints picFunction and rings the first term area under the pointer, leaving it plain when
    ''' the pointer is in none.
    ''' </summary>
    Private Sub picFunction_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFunction.MouseMove
        picFunction.Refresh()
        Dim g As Graphics = picFunction.CreateGraphics()
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Select Case True
            Case True = OnUa(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightPink)), AreaUa)
                g.DrawEllipse(Pens.Magenta, AreaUa)
            Case True = OnUb(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightBlue)), AreaUb)
                g.DrawEllipse(Pens.Blue, AreaUb)
            Case True = OnUc(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightGreen)), AreaUc)
                g.DrawEllipse(Pens.Green, AreaUc)
            Case True = OnFmax(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.Yellow)), AreaFmax)
                g.DrawEllipse(Pens.Orange, AreaFmax)
            Case True = OnUd(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.MediumOrchid)), AreaUd)
                g.DrawEllipse(Pens.Purple, AreaUd)
            Case True = OnUDiff(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.Gray)), AreaUDiff)
                g.DrawEllipse(Pens.Black, AreaUDiff)
            Case True = OnVa(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightPink)), AreaVa)
                g.DrawEllipse(Pens.Magenta, AreaVa)
            Case True = OnVb(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightBlue)), AreaVb)
                g.DrawEllipse(Pens.Blue, AreaVb)
            Case True = OnVc(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.LightGreen)), AreaVc)
                g.DrawEllipse(Pens.Green, AreaVc)
            Case True = OnGmax(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(100, Color.Yellow)), AreaGmax)
                g.DrawEllipse(Pens.Orange, AreaGmax)
            Case True = OnVd(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.MediumOrchid)), AreaVd)
                g.DrawEllipse(Pens.Purple, AreaVd)
            Case True = OnVDiff(e.X, e.Y)
                g.FillEllipse(New SolidBrush(Color.FromArgb(80, Color.Gray)), AreaVDiff)
                g.DrawEllipse(Pens.Black, AreaVDiff)
        End Select
        g.Dispose()
    End Sub

    Private Function OnUa(ByVal X As Integer, ByVal Y As Integer) As Boolean
        ' True only strictly inside AreaUa: border pixels do not count, and falling off the end
        ' returns the Boolean default False. With X 48 and width 44, X from 49 to 91 counts.
        If X > AreaUa.X AndAlso X < AreaUa.X + AreaUa.Width AndAlso _
                Y > AreaUa.Y AndAlso Y < AreaUa.Y + AreaUa.Height Then
            Return True
        End If
    End Function

    Private Function OnUb(ByVal X As Integer, ByVal Y As Integer) As Boolean
        ' The remaining On functions apply the same strict test, each to its own area.
        If X > AreaUb.X AndAlso X < AreaUb.X + AreaUb.Width AndAlso _
                Y > AreaUb.Y AndAlso Y < AreaUb.Y + AreaUb.Height Then
            Return True
        End If
    End Function

    Private Function OnUc(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaUc.X AndAlso X < AreaUc.X + AreaUc.Width AndAlso _
                Y > AreaUc.Y AndAlso Y < AreaUc.Y + AreaUc.Height Then
            Return True
        End If
    End Function

    Private Function OnFmax(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaFmax.X AndAlso X < AreaFmax.X + AreaFmax.Width AndAlso _
                Y > AreaFmax.Y AndAlso Y < AreaFmax.Y + AreaFmax.Height Then
            Return True
        End If
    End Function

    Private Function OnUd(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaUd.X AndAlso X < AreaUd.X + AreaUd.Width AndAlso _
                Y > AreaUd.Y AndAlso Y < AreaUd.Y + AreaUd.Height Then
            Return True
        End If
    End Function

    Private Function OnUDiff(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaUDiff.X AndAlso X < AreaUDiff.X + AreaUDiff.Width AndAlso _
                Y > AreaUDiff.Y AndAlso Y < AreaUDiff.Y + AreaUDiff.Height Then
            Return True
        End If
    End Function

    Private Function OnVa(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaVa.X AndAlso X < AreaVa.X + AreaVa.Width AndAlso _
                Y > AreaVa.Y AndAlso Y < AreaVa.Y + AreaVa.Height Then
            Return True
        End If
    End Function

    Private Function OnVb(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaVb.X AndAlso X < AreaVb.X + AreaVb.Width AndAlso _
                Y > AreaVb.Y AndAlso Y < AreaVb.Y + AreaVb.Height Then
            Return True
        End If
    End Function

    Private Function OnVc(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaVc.X AndAlso X < AreaVc.X + AreaVc.Width AndAlso _
                Y > AreaVc.Y AndAlso Y < AreaVc.Y + AreaVc.Height Then
            Return True
        End If
    End Function

    Private Function OnGmax(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaGmax.X AndAlso X < AreaGmax.X + AreaGmax.Width AndAlso _
                Y > AreaGmax.Y AndAlso Y < AreaGmax.Y + AreaGmax.Height Then
            Return True
        End If
    End Function

    Private Function OnVd(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaVd.X AndAlso X < AreaVd.X + AreaVd.Width AndAlso _
                Y > AreaVd.Y AndAlso Y < AreaVd.Y + AreaVd.Height Then
            Return True
        End If
    End Function

    Private Function OnVDiff(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X > AreaVDiff.X AndAlso X < AreaVDiff.X + AreaVDiff.Width AndAlso _
                Y > AreaVDiff.Y AndAlso Y < AreaVDiff.Y + AreaVDiff.Height Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Lets the user pick a species colour; its RGB goes into CurrentParameter, and the swatch,
    ''' tabs and result are redrawn in it.
    ''' </summary>
    Private Sub lblColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUcolor.Click, lblVcolor.Click
        Dim d As ColorDialog = New ColorDialog
        If d.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Select Case True
                Case sender Is lblUcolor
                    lblUcolor.BackColor = d.Color
                    CurrentParameter.U_RR = d.Color.R
                    CurrentParameter.U_GG = d.Color.G
                    CurrentParameter.U_BB = d.Color.B
                Case sender Is lblVcolor
                    lblVcolor.BackColor = d.Color
                    CurrentParameter.V_RR = d.Color.R
                    CurrentParameter.V_GG = d.Color.G
                    CurrentParameter.V_BB = d.Color.B
            End Select
            DrawInputUV()
            DrawResult()
        End If
    End Sub

    ''' <summary>
    ''' Draws the pen preview in picU: a disc of radius PenWidth + 1 around (20,20) whose colour
    ''' adds the U colour scaled by trackU / 255 to the V colour scaled by trackV / 255, clamped per
    ''' channel at 255. A red U at 255 and a blue V at 128 give (255, 0, 128).
    ''' </summary>
    Private Sub DrawInputUV()
        gU.Clear(picU.BackColor)
        Dim u As Double = trackU.Value / 255.0
        Dim v As Double = trackV.Value / 255.0
        With CurrentParameter
            Dim W As Integer = .PenWidth + 1
            Dim R As Integer = CInt(.U_RR * u + .V_RR * v)
            Dim G As Integer = CInt(.U_GG * u + .V_GG * v)
            Dim B As Integer = CInt(.U_BB * u + .V_BB * v)
            If R > 255 Then R = 255
            If G > 255 Then G = 255
            If B > 255 Then B = 255
            Dim c As Color = Color.FromArgb(R, G, B)
            gU.FillEllipse(New SolidBrush(c), 20 - W, 20 - W, (W + W), (W + W))
        End With
        picU.Invalidate()
        ' Repainting the tabs lets the species tabs pick up any new colour.
        TabControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Gives a picture box a bitmap of its client size if it has none, and returns an anti-aliased
    ''' Graphics on that image; the caller keeps the Graphics.
    ''' </summary>
    Public Function AutoGraphics(ByVal picSource As PictureBox) As Graphics
        If picSource.Image Is Nothing Then
            picSource.Image = New Bitmap(picSource.ClientRectangle.Width, picSource.ClientRectangle.Height)
        End If
        Dim g As Graphics = Graphics.FromImage(picSource.Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Return g
    End Function

    Private Sub trackUV_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackU.Scroll, trackV.Scroll
        DrawInputUV()
    End Sub

    Private Sub trackPen_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackPen.Scroll
        ' PenWidth is both the 2D brush radius and, plus one, the preview radius.
        CurrentParameter.PenWidth = trackPen.Value
        DrawInputUV()
    End Sub
    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click, btnOption.Click
        ' SetLabel first loads the current values into frmOption, so cancelling leaves nothing
        ' changed.
        SetLabel()
        If frmOption.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With CurrentParameter
                ' dt and dx change only when both diffusion rates pass CheckStability; otherwise
                ' both keep their old values with no message, while the settings below always
                ' apply on OK.
                If CheckStability(Convert.ToDouble(frmOption.numdt.Value), Convert.ToDouble(frmOption.numdx.Value), .Du) AndAlso _
                    CheckStability(Convert.ToDouble(frmOption.numdt.Value), Convert.ToDouble(frmOption.numdx.Value), .Dv) = True Then
                    .dt = Convert.ToDouble(frmOption.numdt.Value)
                    .dx = Convert.ToDouble(frmOption.numdx.Value)
                End If
                .Umax = Convert.ToDouble(frmOption.numUmax.Value)
                .U_RNDmin = frmOption.trackUmin.Value
                .U_RNDmax = frmOption.trackUmax.Value
                .Vmax = Convert.ToDouble(frmOption.numVmax.Value)
                .V_RNDmin = frmOption.trackVmin.Value
                .V_RNDmax = frmOption.trackVmax.Value
                ' The entered interval is halved, and Convert.ToInt32 rounds Decimal halves to
                ' even: an entry of 5 stores 2, so the counter then advances 4 per call, while 7
                ' stores 4.
                .Interval = Convert.ToInt32(frmOption.numInterval.Value / 2)
            End With
            DrawInputUV()
        End If
    End Sub
    ''' <summary>
    ''' True when dx² / (4·D·dt) exceeds 1, which for positive D and dt is the same as D·dt / dx²
    ''' &lt; 1/4. With dx 1 and D 1, dt 0.1 gives 2.5 and passes, while dt 0.3 gives about 0.83 and
    ''' fails. A D of 0 with non-zero dx and positive dt makes the ratio infinite, which passes.
    ''' </summary>
    Function CheckStability(ByVal dt As Double, ByVal dx As Double, ByVal D As Double) As Boolean
        If dx * dx / (4.0 * D * dt) > 1.0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
