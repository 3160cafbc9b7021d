Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Drawing surface with two coordinate systems: the bitmap's pixels and a user-defined window set
''' by CustomLeft, CustomTop, CustomWidth and CustomHeight. A pixel is (value - origin) divided by
''' (custom size / pixel size).
''' </summary>
Public Class MyCanvas

    '==================================Members=================================
    '--------------------------------Private Members---------------------------
    Private CWidth, CHeight, CLeft, CTop As Double
    Private OWidth, OHeight, OLeft, OTop As Integer
    Public Mybmp As Bitmap
    Public MyGraphic As Graphics
    Public Pen As Pen = New Pen(Color.Black)
    Private BackColor As Color
    '-------------------------------------------------------------------------

    '===================================Methods================================
    '--------------------------------Property Methods--------------------------
    '************************************************************
    '   In: Width a Integer that defined the width of the image
    '       Height a Integer that defined the Height of the image
    '       BackgroudColor Color that defined the background color of the 
    '                      image
    '   Out: No output
    '   Does: It defines and Initializes a the bitmap and the graphic
    '************************************************************
    Sub New(ByVal Width As Integer, ByVal Height As Integer, ByVal BackgroundColor As Color)
        ' The user window starts equal to the pixel size, so both transform factors start at 1 and
        ' one user unit is one pixel.
        OWidth = Width
        OHeight = Height
        OLeft = 0
        OTop = 0
        CWidth = OWidth
        CHeight = OHeight
        CLeft = OLeft
        CTop = OTop

        ' A zero or negative size still gets a 160x120 bitmap. OWidth and OHeight keep the value
        ' passed in, so Width, Height and the transform factors use that value, not the bitmap
        ' size.
        If Width <= 0 Or Height <= 0 Then
            Mybmp = New Bitmap(160, 120)
        Else
            Mybmp = New Bitmap(Width, Height)
        End If
        ' Everything drawn through MyGraphic lands on Mybmp. Clear fills the whole bitmap with the
        ' background color.
        MyGraphic = Graphics.FromImage(Mybmp)
        BackColor = BackgroundColor
        MyGraphic.Clear(BackColor)
    End Sub

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets or Set the value of the width of the screen in user 
    '         defined coordinate
    '************************************************************
    Public Property CustomWidth() As Double
        Get
            Return CWidth
        End Get
        Set(ByVal Value As Double)
            CWidth = Value
        End Set
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets or Set the value of the height of the screen in user
    '         defined coordinate
    '************************************************************
    Public Property CustomHeight() As Double
        Get
            Return CHeight
        End Get
        Set(ByVal Value As Double)
            CHeight = Value
        End Set
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets or Set the value of the left of the screen in user 
    '         defined coordinate
    '************************************************************
    Public Property CustomLeft() As Double
        Get
            Return CLeft
        End Get
        Set(ByVal Value As Double)
            CLeft = Value
        End Set
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets or Set the value of the top of the screen in user
    '         defined coordinate
    '************************************************************
    Public Property CustomTop() As Double
        Get
            Return CTop
        End Get
        Set(ByVal Value As Double)
            CTop = Value
        End Set
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets the value of the width of the screen in physical
    '         coordinate
    '************************************************************
    Public ReadOnly Property Width() As Integer
        Get
            Return OWidth
        End Get
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets the value of the height of the screen in physical
    '         coordinate
    '************************************************************
    Public ReadOnly Property Height() As Integer
        Get
            Return OHeight
        End Get
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets the value of the tranform factor in the X directions
    '************************************************************
    Public ReadOnly Property TransformFactorX() As Double
        Get
            ' Example: a CustomWidth of 100 over 200 pixels gives 0.5 user units per pixel. A zero
            ' OWidth gives Infinity or NaN here, not an exception.
            Return CWidth / OWidth
        End Get
    End Property

    '************************************************************
    '   In: Nothing
    '   Out: Nothing
    '   Does: Gets the value of the tranform factor in the Y directions
    '************************************************************
    Public ReadOnly Property TransformFactorY() As Double
        Get
            ' A negative CustomHeight makes this factor negative, which turns the Y axis so that
            ' larger values sit higher on screen.
            Return CHeight / OHeight
        End Get
    End Property
    '-------------------------------------------------------------------------


    '--------------------------------Public Methods---------------------------
    '************************************************************
    '   In: X a real number that defined the point in the X cartesian 
    '       coordinate
    '   Out: A integer value that defined X in physcial coordinates
    '   Does: Transfoms a point in cartesian coordinates to a screen's
    '         physical coordinate
    '************************************************************
    Public Function CXtoPix(ByVal X As Double) As Integer
        Try
            ' Example: CustomLeft 0, factor 0.5 and X 25 give pixel 50. CInt rounds halves to even
            ' and throws on NaN or out-of-range results. The catch shows the error and the
            ' function then returns 0.
            CXtoPix = CInt((X - CustomLeft) / TransformFactorX)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '************************************************************
    '   In: Y a real number that defined the point in the Y cartesian 
    '       coordinate
    '   Out: A integer value that defined Y in physcial coordinates
    '   Does: Transfoms a point in cartesian coordinates to a screen's
    '         physical coordinate
    '************************************************************
    Public Function CYtoPix(ByVal Y As Double) As Integer
        Try
            ' Example: CustomTop 10 and CustomHeight -20 over 200 pixels give factor -0.1, so Y 0
            ' maps to row 100 and Y 10 maps to row 0.
            CYtoPix = CInt((Y - CustomTop) / TransformFactorY)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '************************************************************
    '   In: CustWidth a real number that defined the CustWidth in 
    '       the cartesian coordinate
    '   Out: A integer value that defined the corresponding CustWidth 
    '        in screen's physcial coordinate
    '   Does: Transfoms the width of an object in cartesian coordinate 
    '          to the physical screen's width
    '************************************************************
    Public Function CWtoPix(ByVal CustWidth As Double) As Integer
        Try
            CWtoPix = CInt(CustWidth / TransformFactorX)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '************************************************************
    '   In: CustHeight a real number that defined the Custheight in 
    '       the cartesian coordinate
    '   Out: A integer value that defined the corresponding CustHeight 
    '        in screen's physcial coordinate
    '   Does: Transfoms the Height of an object in cartesian coordinate 
    '          to the physical screen's Height
    '************************************************************
    Public Function CHtoPix(ByVal CustHeight As Double) As Integer
        Try
            ' The sign is flipped so that, with a negative CustomHeight, a positive height gives a
            ' positive pixel count. Height 5 at factor -0.1 is 50 pixels. With a positive
            ' CustomHeight the result is negative.
            CHtoPix = CInt(-CustHeight / TransformFactorY)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '************************************************************
    '   In: X a integer that defined the point in the X physical 
    '       coordinate
    '   Out: A real number value that defined X in cartesian coordiante
    '   Does: Transfoms a screen's physical coordinate to a cartesian 
    '         point 
    '************************************************************
    Public Function PixToCX(ByVal X As Integer) As Double
        Try
            ' Inverse of CXtoPix: pixel 50 at factor 0.5 and CustomLeft 0 gives 25. The rounding
            ' done in CXtoPix is not undone.
            PixToCX = X * TransformFactorX + CustomLeft
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    '************************************************************
    '   In: Y a integer that defined the point in the Y physical 
    '       coordinate
    '   Out: A real number value that defined Y in cartesian coordiante
    '   Does: Transfoms a screen's physical coordinate to a cartesian 
    '         point 
    '************************************************************
    Public Function PixToCY(ByVal Y As Integer) As Double
        Try
            PixToCY = Y * TransformFactorY + CustomTop
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '************************************************************
    '   In: MyPen a pen type by reference that defined the color,
    '       thickness, and type of line drawn
    '       DPoint a point array that stores the array of all the 
    '           values in the waveform
    '   Out: Nothing
    '   Does: It builds the X coordinates of a step wave from the 
    '          values stored in the array
    '************************************************************
    Public Sub DrawStepWave(ByRef MyPen As Pen, ByRef DPoint() As Point)
        ' A Nothing array draws nothing. Each input point takes two output slots that share its X,
        ' so 3 points fill indexes 0 to 5.
        If IsNothing(DPoint) Then
            Exit Sub
        End If
        Dim I As Long
        Dim DrawingPoint(DPoint.Length * 2 - 1) As Point
        For I = 0 To UBound(DPoint)
            DrawingPoint(2 * I).X = DPoint(I).X
            DrawingPoint(2 * I + 1).X = DPoint(I).X
        Next I
    End Sub
    '-------------------------------------------------------------------------
End Class
