''' <summary>
''' Blends two stored colors, returning the color that lies a given fraction of the way from
''' StartColor to EndColor. ColorAt turns its argument into a 0 to 1 fraction, and GetByte then
''' applies that same fraction to each of the four ARGB channels.
''' </summary>
Public Class Gradient
    Private ccolStart As Color
    Private ccolEnd As Color

    Public Property StartColor() As Color
        Get
            Return Me.ccolStart
        End Get
        Set(ByVal value As Color)
            Me.ccolStart = value
        End Set
    End Property

    Public Property EndColor() As Color
        Get
            Return Me.ccolEnd
        End Get
        Set(ByVal value As Color)
            Me.ccolEnd = value
        End Set
    End Property

    Public Function ColorAt(ByVal pPer As Single) As Color
        Dim nAl As Byte
        Dim nRd As Byte
        Dim nGr As Byte
        Dim nBl As Byte

        ' Values outside -1 to 1 are scaled by 100 and wrapped into 0 to 100, so 1.5 becomes 150,
        ' then 50, then 0.5 below.
        If pPer < -1 Or pPer > 1 Then
            pPer *= 100
        End If

        If pPer < 0 Then pPer = pPer Mod 100
        ' A negative value such as -1.5 was scaled to -150, keeps -50 after Mod, and becomes 50
        ' here, so the fraction is 0.5.
        If pPer < 0 Then
            pPer += 100
        ElseIf pPer > 100 Then
            pPer = pPer Mod 100
        End If

        ' Only scaled values exceed 1 here; an input of exactly 1 stays as it is and gives
        ' EndColor.
        If pPer > 1 Then pPer /= 100

        nAl = GetByte(Me.ccolStart.A, Me.ccolEnd.A, pPer)
        nRd = GetByte(Me.ccolStart.R, Me.ccolEnd.R, pPer)
        nGr = GetByte(Me.ccolStart.G, Me.ccolEnd.G, pPer)
        nBl = GetByte(Me.ccolStart.B, Me.ccolEnd.B, pPer)
        Return Color.FromArgb(nAl, nRd, nGr, nBl)
    End Function

    Private Function GetByte(ByVal b1 As Byte, ByVal b2 As Byte, ByVal p As Single) As Byte
        ' Widening b2 to Integer lets a falling channel work: 200 to 100 at 0.5 gives -50 plus
        ' 200, which is 150.
        If b1 = b2 Then Return b1
        ' Start plus the difference times the fraction; from 0 to 255 at 0.5, CInt rounds 127.5 to
        ' 128.
        Return CByte(CInt((CInt(b2) - b1) * p) + b1)
    End Function
End Class
