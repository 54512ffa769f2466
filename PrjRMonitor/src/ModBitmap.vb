' Declares gdi32 drawing functions that take Integer handles, and holds module-wide bitmap fields.
' GetObjectAPI and GetObject_Renamed are two names for the same GetObjectA entry point. The two
' bitmap routines have empty bodies, so calls to them change nothing on the target control.
Option Strict Off
Option Explicit On
Module ModBitmap
	
	''' <summary>
	''' Copies up to dwCount bytes of the bitmap's pixel data into lpBits and returns the number of
	''' bytes copied; SetBitmapBits writes the other way.
	''' </summary>
	Public Declare Function GetBitmapBits Lib "gdi32" (ByVal hBitmap As Integer, ByVal dwCount As Integer, ByRef lpBits As Object) As Integer
	Public Declare Function SetBitmapBits Lib "gdi32" (ByVal hBitmap As Integer, ByVal dwCount As Integer, ByRef lpBits As Object) As Integer
	''' <summary>
	''' Fills lpObject with the description of a GDI object, such as a bitmap's width, height and
	''' bits per pixel, writing at most ncount bytes.
	''' </summary>
	Public Declare Function GetObjectAPI Lib "gdi32"  Alias "GetObjectA"(ByVal hObject As Integer, ByVal ncount As Integer, ByRef lpObject As Object) As Integer
	
	Public Declare Function GetPixel Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer) As Integer
	''' <summary>
	''' Sets one pixel to the nearest available colour without returning the old colour, unlike
	''' SetPixel.
	''' </summary>
	Public Declare Function SetPixelV Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function GetObject_Renamed Lib "gdi32" Alias "GetObjectA" (ByVal hObject As Integer, ByVal ncount As Integer, ByRef lpObject As Object) As Integer
	''' <summary>
	''' A memory DC created here must be released with DeleteDC, and not with DeleteObject.
	''' </summary>
	Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
	''' <summary>
	''' Scales the source rectangle to fit the destination rectangle, combining the pixels with the
	''' raster operation dwRop.
	''' </summary>
	Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
	Public Declare Function CreateBitmap Lib "gdi32" (ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nPlanes As Integer, ByVal nBitCount As Integer, ByRef lpBits As Object) As Integer
	Public Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal hdc As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
	''' <summary>
	''' Copies a rectangle of the same size without scaling.
	''' </summary>
	Public Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hsourceDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
	''' <summary>
	''' When a monochrome bitmap is blitted to a colour DC, this colour decides which source pixels
	''' count as background.
	''' </summary>
	Public Declare Function SetBkColor Lib "gdi32" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
	''' <summary>
	''' Returns the object that was selected before, which should be selected back before the DC or
	''' the new object is deleted.
	''' </summary>
	Public Declare Function SelectObject Lib "gdi32" (ByVal hdc As Integer, ByVal hObject As Integer) As Integer
	Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
	
	Public OriginalBits() As Byte
	Public OldWidthBits As Integer
	Public OldHeight As Integer
	
	''' <summary>
	''' destWidth and destHeight are passed ByRef, but the empty body leaves them unchanged.
	''' </summary>
	Public Sub TransparentBmp(ByVal sourceBmp As Integer, ByRef dest As System.Windows.Forms.Control, ByVal destX As Integer, ByVal destY As Integer, ByRef destWidth As Integer, ByRef destHeight As Integer, ByVal TransColor As Integer)
		
	End Sub
	
	''' <summary>
	''' rate_Renamed is ByRef, but the empty body leaves it unchanged.
	''' </summary>
	Public Sub StretchBmp(ByVal sourceBmp As Integer, ByRef dest As System.Windows.Forms.Control, ByRef rate_Renamed As Double)
		
	End Sub
End Module
