Imports System.Runtime.InteropServices

''' <summary>
''' The rules of the engine CppRD that the program rests on, through frmMain's own entry points.
''' </summary>
Public Class EngineTests

    ' A 10 x 10 field with no reaction, decay or diffusion, and white U over blue V.
    Private Shared Function Still() As ParameterXML
        Dim p As New ParameterXML()
        p.Xmax = 10
        p.Ymax = 10
        p.dx = 1
        p.U_a = 0 : p.U_b = 0 : p.U_c = 0 : p.U_e = 0 : p.Du = 0
        p.V_a = 0 : p.V_b = 0 : p.V_c = 0 : p.V_e = 0 : p.Dv = 0
        p.U_BB = 255
        Return p
    End Function

    ' The view's red, green and blue at column x of row y.
    Private Shared Function View(ByVal p As ParameterXML, ByVal x As Integer, ByVal y As Integer) As Integer()
        frmMain.SetView(p.Parameter)
        Return {frmMain.GetViewR(), frmMain.GetViewG(), frmMain.GetViewB()}.Select(Function(ptr) CInt(Marshal.ReadByte(ptr, y * p.Xmax + x))).ToArray()
    End Function

    <Fact>
    Sub FAndGAreHeldWithinZeroAndTheirMaximum()
        Dim p As ParameterXML = Still()
        p.U_c = 1
        p.V_c = -1
        p.Umax = 0.72
        p.Vmax = 2
        frmMain.Initialize(p.Parameter)
        ' Ten steps of dt 0.1 at F = synUmax 0.18 give u = 0.18, a quarter of Umax; G = 0 keeps v at 0.
        frmMain.RD(p.Parameter)
        Assert.Equal({64, 64, 64}, View(p, 3, 3))
        frmMain.Delete()
    End Sub

    <Fact>
    Sub TheViewMixesTheSpeciesColoursCappedAt255()
        Dim p As ParameterXML = Still()
        frmMain.Initialize(p.Parameter)
        frmMain.SetValueU(2, 1, p.Umax * 200 / 255)
        frmMain.SetValueV(2, 1, p.Vmax * 10 / 255)
        frmMain.SetValueU(3, 1, p.Umax)
        frmMain.SetValueV(3, 1, p.Vmax)
        Assert.Equal({200, 200, 210}, View(p, 2, 1))
        Assert.Equal({255, 255, 255}, View(p, 3, 1))
        Assert.Equal({0, 0, 0}, View(p, 1, 2))
        frmMain.Delete()
    End Sub

    <Fact>
    Sub DiffusionWrapsAroundTheEdges()
        Dim p As ParameterXML = Still()
        p.Du = 0.1
        p.Umax = 0.01
        p.Interval = 1
        frmMain.Initialize(p.Parameter)
        frmMain.SetValueU(0, 0, 1)
        frmMain.RD(p.Parameter)
        Assert.Equal(255, View(p, 9, 0)(0))
        Assert.Equal(255, View(p, 0, 9)(0))
        Assert.Equal(0, View(p, 5, 5)(0))
        frmMain.Delete()
    End Sub

    <Fact>
    Sub The1DBarIsTheValueOverMaxTimes75HeldWithin0And75()
        Dim p As ParameterXML = Still()
        frmMain.Initialize(p.Parameter)
        frmMain.SetValueU1(0, p.Umax)
        frmMain.SetValueU1(1, p.Umax / 3)
        frmMain.SetValueU1(2, p.Umax * 2)
        frmMain.SetValueU1(3, -p.Umax)
        frmMain.SetValueV1(0, p.Vmax / 5)
        frmMain.SetLength(p.Parameter)
        Dim u(3) As Integer
        Dim v(0) As Integer
        Marshal.Copy(frmMain.GetLengthU(), u, 0, 4)
        Marshal.Copy(frmMain.GetLengthV(), v, 0, 1)
        Assert.Equal({75, 25, 75, 0}, u)
        Assert.Equal({15}, v)
        frmMain.Delete()
    End Sub

End Class
