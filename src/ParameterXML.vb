''' <summary>
''' One named parameter set. lbxParameter holds these, and the parameter file stores the list of
''' them through XmlSerializer, so every public field is saved and loaded.
''' </summary>
Public Class ParameterXML
    Public Name As String = "Default"
    Public Dimension As Integer = 2
    Public Xmax As Integer = 128
    Public Ymax As Integer = 128
    Public dt As Double = 0.1
    Public dx As Double = 0.5
    Public Interval As Integer = 5
    Public PenWidth As Integer = 3

    Public U_a As Double = 0.08
    Public U_b As Double = -0.08
    Public U_c As Double = 0.05
    Public synUmax As Double = 0.18
    Public U_e As Double = 0.03
    Public Du As Double = 0.02
    Public Umax As Double = 5
    Public U_RNDmin As Integer = 0
    Public U_RNDmax As Integer = 100
    Public U_RR As Byte = 255
    Public U_GG As Byte = 255
    Public U_BB As Byte = 0

    Public V_a As Double = 0.1
    Public V_b As Double = 0
    Public V_c As Double = -0.15
    Public synVmax As Double = 0.5
    Public V_e As Double = 0.06
    Public Dv As Double = 0.5
    Public Vmax As Double = 5
    Public V_RNDmin As Integer = 0
    Public V_RNDmax As Integer = 100
    Public V_RR As Byte = 0
    Public V_GG As Byte = 0
    Public V_BB As Byte = 255

    ''' <summary>
    ''' Every field is a value or a string, so a member-wise copy is independent of the original.
    ''' </summary>
    Public Function CloneCopy() As ParameterXML
        Return CType(Me.MemberwiseClone(), ParameterXML)
    End Function

    ''' <summary>
    ''' The set in the layout the engine receives. It is read-only, so XmlSerializer skips it.
    ''' </summary>
    Public ReadOnly Property Parameter() As frmMain.Parameter
        Get
            Dim p As frmMain.Parameter
            p.dt = dt
            p.dx = dx
            p.Xmax = Xmax
            p.Ymax = Ymax
            p.Interval = Interval
            p.Dimension = Dimension
            p.PenWidth = PenWidth
            p.U = NewElement(U_a, U_b, U_c, synUmax, U_e, Du, Umax, U_RNDmin, U_RNDmax, U_RR, U_GG, U_BB)
            p.V = NewElement(V_a, V_b, V_c, synVmax, V_e, Dv, Vmax, V_RNDmin, V_RNDmax, V_RR, V_GG, V_BB)
            Return p
        End Get
    End Property

    Private Shared Function NewElement(ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal synMax As Double, _
                                       ByVal e As Double, ByVal D As Double, ByVal Max As Double, ByVal RNDmin As Integer, _
                                       ByVal RNDmax As Integer, ByVal RR As Byte, ByVal GG As Byte, ByVal BB As Byte) As frmMain.Element
        Dim el As frmMain.Element
        el.a = a
        el.b = b
        el.c = c
        el.synMax = synMax
        el.e = e
        el.D = D
        el.Max = Max
        el.RNDmin = RNDmin
        el.RNDmax = RNDmax
        el.RR = RR
        el.GG = GG
        el.BB = BB
        Return el
    End Function

    ''' <summary>
    ''' lbxParameter shows each set by its name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
