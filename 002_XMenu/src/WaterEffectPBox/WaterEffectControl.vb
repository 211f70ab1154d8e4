' Shows a bitmap with a rippling water distortion on a Panel. A left click drops a cosine-shaped
' bump into a height field that is coarser than the bitmap, with each side shifted right by
' TheScale. A 50 ms timer steps the field between two buffers and repaints. Painting moves each
' pixel by the local slope of the field, reading source colours from a byte copy of the original
' bitmap. TheScale must be set before ImageBitmap, because the setter sizes the wave grid.
' dropRadius and dropHeight shape each drop.
Option Explicit On
#Region " Imports "
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Math
#End Region

Namespace WaterEffectPBox
    Public Class WaterEffectControl
        Inherits System.Windows.Forms.Panel
        Private WithEvents effectTimer As Timer
        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.components = New Container
            Me.effectTimer = New Timer(Me.components)
        End Sub

        ''' <summary>
        ''' The timer runs from the start, but a tick does nothing until a drop sets _weHaveWaves.
        ''' With the default scale of 1, a 200x100 bitmap gets a 100x50 wave grid.
        ''' </summary>
        Public Sub New()

            InitializeComponent()
            effectTimer.Enabled = True
            effectTimer.Interval = 50

            ' The control draws everything itself in Paint, into a double buffer, which keeps
            ' twenty repaints a second from flickering.
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)

            Me.BackColor = Color.White

            _weHaveWaves = False
            _theScale = 1

        End Sub

        ''' <summary>
        ''' Sets ImageBitmap and returns the same control, so the call can be chained after New.
        ''' </summary>
        Public Function WithImageBitmap(ByVal bmp As Bitmap) As WaterEffectControl
            Me.ImageBitmap = bmp
            Return Me
        End Function

        'Clean up any resources being used.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If (disposing) Then
                If components.Components.Count <> 0 Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub effectTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles effectTimer.Tick
            If _weHaveWaves Then
                ' Invalidate only queues a repaint, and it runs after this handler returns, so
                ' Paint sees the buffer that ProcessWaves has just made current.
                Me.Invalidate()
                ProcessWaves()
            End If
        End Sub

        Private _bmp As Bitmap
        ''' <summary>
        ''' Indexed (x, y, buffer), where only buffers 0 and 1 are used and _activeBuffer picks the
        ''' current generation.
        ''' </summary>
        Public _waves As Short(,,)
        Private _waveWidth As Integer, _waveHeight As Integer

        Private _activeBuffer As Integer = 0

        Dim _weHaveWaves As Boolean
        Private _bmpHeight As Integer, _bmpWidth As Integer
        ''' <summary>
        ''' The untouched source pixels, four bytes per pixel in blue, green, red, alpha order.
        ''' Paint always reads colours from here, so the displacements never build up from frame to
        ''' frame.
        ''' </summary>
        Public _bmpBytes As Byte()
        Dim _bmpBitmapData As BitmapData
        ''' <summary>
        ''' The number of halvings that map a bitmap coordinate to a wave cell.
        ''' </summary>
        Public _theScale As Integer

        Public Sub WaterEffectControl_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint

            ' We really should lock the image and create an array-address-indexed copy, but 
            ' for the purposes of this demo, it serves to simply clone it
            If _bmp Is Nothing Then Exit Sub
            ' The clone takes the edits, so _bmp itself is never changed.
            Dim PaintBitmap As Bitmap = DirectCast(_bmp.Clone(), Bitmap)

            Dim oldx As Integer, oldy As Integer
            Dim xOffset As Integer, yOffset As Integer
            Dim brightness As Byte
            Dim bmpBytes As Byte()
            Dim bmd As BitmapData
            Dim newx As Integer, newy As Integer
            If _weHaveWaves Then

                ' Lock bits, copy image to an array
                bmd = PaintBitmap.LockBits(New Rectangle(0, 0, _bmpWidth, _bmpHeight), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
                ReDim bmpBytes(_bmpWidth * _bmpHeight * 4)
                Marshal.Copy(bmd.Scan0, bmpBytes, 0, _bmpWidth * _bmpHeight * 4)
                ' Process data
                For oldx = 1 To _bmpWidth - 2
                    For oldy = 1 To _bmpHeight - 2
                        ' Maps the pixel to its wave cell, then clamps the cell to 1..size-2 so
                        ' the reads at ±1 stay inside the grid. For example, with scale 1, oldx 1
                        ' gives newx 0, which is clamped to 1.
                        newx = vbShiftRight(oldx, _theScale)
                        newy = vbShiftRight(oldy, _theScale)
                        If newx <= 0 Then
                            newx = 1
                        End If
                        If newy <= 0 Then
                            newy = 1
                        End If
                        If newx >= _waveWidth - 1 Then
                            newx = _waveWidth - 2
                        End If
                        If newy >= _waveHeight - 1 Then
                            newy = _waveHeight - 2
                        End If
                        ' The difference between the left and right neighbours, divided by 8, is
                        ' the horizontal shift. For example, heights 40 and -24 give 64\8 = 8
                        ' pixels. Differences under 8 in magnitude give 0.
                        xOffset = vbShiftRight(CShort(_waves(newx - 1, newy, _activeBuffer) - _waves(newx + 1, newy, _activeBuffer)), 3)
                        yOffset = vbShiftRight(CShort(_waves(newx, newy - 1, _activeBuffer) - _waves(newx, newy + 1, _activeBuffer)), 3)
                        ' Pixels with no shift keep their cloned colour.
                        If (xOffset <> 0) Or (yOffset <> 0) Then
                            ' Keeps the source pixel inside the bitmap: at most the last column or
                            ' row, and at least 0.
                            If oldx + xOffset >= _bmpWidth - 1 Then xOffset = _bmpWidth - oldx - 1
                            If oldy + yOffset >= _bmpHeight - 1 Then yOffset = _bmpHeight - oldy - 1
                            If oldx + xOffset < 0 Then xOffset = -oldx
                            If oldy + yOffset < 0 Then yOffset = -oldy
                            ' The alpha byte comes from the horizontal slope. For example, an
                            ' xOffset of 8 gives alpha 192, so slopes facing one way blend more
                            ' with the white background than the other.
                            brightness = 200 - xOffset
                            If brightness < 0 Then
                                brightness = 0
                            ElseIf brightness > 255 Then
                                brightness = 254 'at 0, its in shadows
                            End If
                            ' Blue, green and red are copied from the displaced pixel of the
                            ' original image, and the alpha byte gets the brightness value.
                            bmpBytes(4 * (oldx + oldy * _bmpWidth)) = _bmpBytes(4 * (oldx + xOffset + (oldy + yOffset) * _bmpWidth))
                            bmpBytes(4 * (oldx + oldy * _bmpWidth) + 1) = _bmpBytes(4 * (oldx + xOffset + (oldy + yOffset) * _bmpWidth) + 1)
                            bmpBytes(4 * (oldx + oldy * _bmpWidth) + 2) = _bmpBytes(4 * (oldx + xOffset + (oldy + yOffset) * _bmpWidth) + 2)
                            bmpBytes(4 * (oldx + oldy * _bmpWidth) + 3) = brightness
                        End If

                    Next
                Next
                Marshal.Copy(bmpBytes, 0, bmd.Scan0, _bmpWidth * _bmpHeight * 4)
                PaintBitmap.UnlockBits(bmd)

            End If

            ' The image is stretched to the client area, which is why MouseDown scales mouse
            ' coordinates back to grid cells.
            e.Graphics.DrawImage(PaintBitmap, 0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
            PaintBitmap.Dispose()

        End Sub

        ''' <summary>
        ''' Each interior cell becomes the sum of its eight neighbours divided by 4, minus its own
        ''' value from two steps back, which newBuffer still holds. It is then damped by a
        ''' sixteenth. For example, neighbours summing to 64 with an old value of 10 give 16-10 = 6.
        ''' Since 6\16 is 0, the damping leaves 6 unchanged.
        ''' </summary>
        Private Sub ProcessWaves()
            Dim x As Integer, y As Integer, newBuffer As Integer
            Dim toggle As Boolean

            If _activeBuffer = 0 Then newBuffer = 1 Else newBuffer = 0

            For x = 1 To _waveWidth - 2
                For y = 1 To _waveHeight - 2
                    _waves(x, y, newBuffer) = vbShiftRight(CShort(_waves(x - 1, y - 1, _activeBuffer) + _waves(x, y - 1, _activeBuffer) + _waves(x + 1, y - 1, _activeBuffer) + _waves(x - 1, y, _activeBuffer) + _waves(x + 1, y, _activeBuffer) + _waves(x - 1, y + 1, _activeBuffer) + _waves(x, y + 1, _activeBuffer) + _waves(x + 1, y + 1, _activeBuffer)), 2) - _waves(x, y, newBuffer)
                    ' Any nonzero Short counts as True. Values under 16 in magnitude lose nothing
                    ' in this damping step.
                    If _waves(x, y, newBuffer) Then
                        _waves(x, y, newBuffer) -= CShort(vbShiftRight(_waves(x, y, newBuffer), 4))
                        toggle = True
                    End If
                Next
            Next
            ' If a step leaves every interior cell at zero, later ticks stop repainting and
            ' stepping until the next drop.
            _weHaveWaves = toggle

            ' The swap makes the new heights current and keeps the old buffer as the
            ' two-steps-back input for the next call.
            _activeBuffer = newBuffer 'Have to put this in, otherwise wont work
        End Sub

        ''' <summary>
        ''' Writes cos(dist·π/radius)·height into the active buffer. The centre gets the full
        ''' height, half the radius gives 0, and the edge approaches -height. Cells at or past the
        ''' radius are left alone. A radius of 0 writes nothing, because dist 0 is not less than 0.
        ''' </summary>
        Private Sub PutDrop(ByVal x As Integer, ByVal y As Integer, ByVal height As Short)
            _weHaveWaves = True
            Dim j As Integer, k As Integer, dist As Double
            Dim radius As Integer = _dropRadius
            For j = -radius To radius
                For k = -radius To radius
                    If (x + j >= 0) And (x + j < _waveWidth - 1) And (y + k >= 0) And (y + k < _waveHeight - 1) Then
                        dist = Math.Sqrt(j * j + k * k)
                        If dist < radius Then
                            _waves(x + j, y + k, _activeBuffer) = CShort(Math.Cos(dist * Math.PI / radius) * height)
                        End If
                    End If
                Next
            Next
        End Sub

        Private Sub WaterEffectControl_MouseDown(ByVal send As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
            If e.Button = MouseButtons.Left Then
                Dim x As Integer, y As Integer
                ' The / operator divides as floating point, so the fraction of the client width is
                ' scaled to the grid and then rounded to Integer. For example, X 150 in a client
                ' 300 wide, on a grid 100 wide, gives cell 50.
                x = e.X / Me.ClientRectangle.Width * _waveWidth
                y = e.Y / Me.ClientRectangle.Height * _waveHeight
                Me.PutDrop(x, y, _dropHeight)
            End If
        End Sub

        Public Property ImageBitmap() As Bitmap
            Get
                Return _bmp
            End Get
            Set(ByVal value As Bitmap)
                ' Caches the size and sizes the wave grid from the current TheScale. It then
                ' copies the pixels into _bmpBytes once, so a later change to TheScale does not
                ' resize the grid.
                _bmp = value
                _bmpHeight = _bmp.Height
                _bmpWidth = _bmp.Width
                _waveWidth = vbShiftRight(_bmpWidth, _theScale)
                _waveHeight = vbShiftRight(_bmpHeight, _theScale)
                ' ReDim takes upper bounds, so each dimension gets one extra element.
                ReDim _waves(_waveWidth, _waveHeight, 2)
                ReDim _bmpBytes(_bmpWidth * _bmpHeight * 4)
                ' Locking as 32bpp ARGB gives four bytes per pixel with a stride of width×4,
                ' whatever the source format. That is what lets width×height×4 bytes be copied in
                ' one piece.
                _bmpBitmapData = _bmp.LockBits(New Rectangle(0, 0, _bmpWidth, _bmpHeight), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
                Marshal.Copy(_bmpBitmapData.Scan0, _bmpBytes, 0, _bmpWidth * _bmpHeight * 4)
                _bmp.UnlockBits(_bmpBitmapData)
            End Set
        End Property

        Public Property TheScale() As Integer
            Get
                Return _theScale
            End Get
            Set(ByVal value As Integer)
                _theScale = value
            End Set
        End Property

        ''' <summary>
        ''' Both start at 0, so a click shows no ripple until dropRadius and dropHeight are set.
        ''' </summary>
        Private _dropRadius As Integer
        Private _dropHeight As Short


        Public Property dropHeight() As Short
            Get
                Return _dropHeight
            End Get
            Set(ByVal value As Short)
                _dropHeight = value
            End Set
        End Property

        Public Property dropRadius() As Integer
            Get
                Return _dropRadius
            End Get
            Set(ByVal value As Integer)
                _dropRadius = value
            End Set
        End Property

        ''' <summary>
        ''' Emulates 32-bit shifts by keeping bit 31 as a sign bit, using the masks in OnBits.
        ''' </summary>
        Public Function LShiftLong(ByVal Value As Long, ByVal Shift As Integer) As Long
            Call MakeOnBits()

            If (Value And 2 ^ (31 - Shift)) = 0 Then
                LShiftLong = ((Value And OnBits(31 - Shift)) * (2 ^ Shift))
            Else
                LShiftLong = ((Value And OnBits(31 - (Shift + 1))) * (2 ^ Shift)) Or &H80000000
            End If
        End Function

        Public Function RShiftLong(ByVal Value As Long, ByVal Shift As Integer) As Long
            Dim tmpValue As Long, c As Long

            Call MakeOnBits()

            If (Value And &H80000000) Then
                c = &H40000000
            End If

            tmpValue = ((Value And &H7FFFFFFE) \ (2 ^ Shift))
            tmpValue = tmpValue Or (c \ (2 ^ (Shift - 1)))
            RShiftLong = tmpValue
        End Function

        Private OnBits(31) As Long

        ''' <summary>
        ''' OnBits(i) has bits 0 to i set, for example OnBits(3) = 15.
        ''' </summary>
        Private Sub MakeOnBits()
            Dim i As Integer, lPwr As Long

            lPwr = 0
            For i = 0 To 30
                lPwr = lPwr + (2 ^ i)
                OnBits(i) = lPwr
            Next i
            OnBits(31) = lPwr + &H80000000
        End Sub

        ''' <summary>
        ''' Halves Count times with integer division, which truncates toward zero: -3 shifted once
        ''' gives -1, not the -2 of an arithmetic shift. A Count of 0 returns Value unchanged.
        ''' </summary>
        Public Function vbShiftRight(ByVal Value As Long, ByVal Count As Integer) As Long
            Dim i As Integer, tmpValue As Long

            tmpValue = Value
            For i = 1 To Count
                tmpValue = tmpValue \ 2
            Next
            vbShiftRight = tmpValue
        End Function
    End Class
End Namespace
