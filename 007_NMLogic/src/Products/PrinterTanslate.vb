Imports NMApp.StringHelpers
Imports NMApp.StringHelpers.ByteHelper

Namespace Products
''' <summary>
''' Builds ESC/POS byte sequences. Methods taking a ByteHelper append to it and return it, and the
''' others return a new array.
''' </summary>
Public Class PrinterTanslate
    'Esc / Pos Control Commands.  
    Public Enum StatusTransmit
        Printer = 1
        OffLine = 2
        ErrorStatus = 3
        Paper_Roll_Sensor = 4
    End Enum

    ''' <summary>
    ''' DLE EOT n real-time status request. The StatusTransmit values 1 to 4 are the n byte.
    ''' </summary>
    Public Function RequestPrinterStatus(bh As ByteHelper, ts As StatusTransmit)
        bh.Append(BB(PrinterTanslate.DLE, PrinterTanslate.EOT))
        bh.Append(ts)
        Return bh
    End Function

    ''' <summary>
    ''' The ParamArray already is the array, so BB(ESC) gives a one-byte array.
    ''' </summary>
    Public Function BB(ParamArray bytes() As Byte) As Byte()
        Return bytes
    End Function

    Public Function BuildAppend(bytes() As Byte, str As String) As Byte()

        Dim bh As ByteHelper = New ByteHelper(bytes)
        bh.Append(str)
        Return bh.Bytes

    End Function
    ''' <summary>
    ''' ASCII codes: ESC 27, GS 29, DLE 16, EOT 4. M, THREE and EXCLAMATION are the characters "M",
    ''' "3" and "!".
    ''' </summary>
    Public Const ESC As Byte = 27
    Public Const M As Byte = 77
    Public Const THREE As Byte = 51
    Public Const GS As Byte = 29
    Public Const EXCLAMATION As Byte = 33
    Public Const DLE As Byte = 16
    Public Const EOT As Byte = 4
    'ESC D Sets horizontal tab positions
    Public Function SetTabPositions(bh As ByteHelper, ParamArray positions As Byte()) As ByteHelper
        bh.Append(ESC)
        bh.Append("D")
        bh.Append(positions)
        ' ESC D reads positions until a 0, so the 0 must close the list.
        bh.Append((0))
        Return bh

    End Function
    ''' <summary>
    ''' Appends the same ESC 3 n sequence that LineSpacing returns. BuildMessage passes 77.
    ''' </summary>
    Public Function SetLineSpacing(bh As ByteHelper, verticalmotionUnits As Byte) As ByteHelper
        bh.Append(ESC)
        bh.Append(THREE)
        bh.Append(verticalmotionUnits)
        Return bh

    End Function
    Public Function FeedPaper(bh As ByteHelper, nlines As Byte) As ByteHelper

        bh.Append(ESC)
        ' Lower case "d" is feed n lines. Upper case "D" is the tab command.
        bh.Append("d")
        bh.Append(nlines)
        Return bh

    End Function


    Public Function SelectFont(fontnum As Byte) As Byte()

        Return BB(PrinterTanslate.ESC, PrinterTanslate.M, fontnum)


    End Function
    Public Function LineSpacing(size As Byte) As Byte()
        'Using the following commands, paper feed spacing can be set in the page mode.
        'space = line_spacing_val * 1/180 inch(vertical or horizontal).  The default line spacing is 30(then space= 1/6 inch)
        'The following commands are not effective in the standard mode.
        'ESC 3 --  Sets line spacing to n*(vertical or horizontal motionunit). The unit is set by GS P.
        'The horizontal and vertical distances between black dots are 1/60 inch(1/203 inch if n=203) by default.
        'Therefore the default line spacing is 30/60 inch(30/203 inch if n=203)
        Return BB(PrinterTanslate.ESC, PrinterTanslate.THREE, size)

    End Function
    Public Function charSize(height As Byte, width As Byte) As Byte()
        'Despription.   7   6   5   4   3   2   1   0           D(DEC)
        '               Print mode attribute
        '               Not defined
        '               0=undeline off, 1= underline on
        '          0=one-dimsional highlight, 1= two-dimensional highlight
        '               Not Defined
        '       0=Character font A, 1=Characgter font B
        '           0=one byte character mode, 1 = two byte characte mode
        '  0       3 2      0         17
        'Hieght select character size
        'Bits 0 to 3 specify multiple width to 0 to 7 times the normal width.
        'Bits 4 to 7 speciffy multiple height 0-7 tiles the normal height
        '11 will equal a character that is twice normal width and 3 x normal height
        'Bit 4 to 6 specify  magnifictaion select for vertical expansion

        Dim wid As Byte = (width - 1)
        ' Width must be 1 or more, because 0 makes width - 1 negative and the assignment throws
        ' OverflowException. Height is reduced the same way, so height 2, width 2 gives 16 + 1 = 17. A
        ' height above 16 overflows the byte.
        Dim chraracter As Byte = (((height - 1) * 16) + wid) 'bit pushing
        Return BB(PrinterTanslate.GS, PrinterTanslate.EXCLAMATION, chraracter)

    End Function
    Public Function Init() As Byte()

        ' ESC @ resets to power-on settings and must come before any other setup bytes.
        Return BuildAppend(BB(PrinterTanslate.ESC), "@")

    End Function

    Public Function DefineBMp(wid As Byte, ht As Byte) As Byte()
        ' GS * followed by the x and y sizes, then the image data.
        Dim bh As New ByteHelper(BuildAppend(BB(PrinterTanslate.GS), "*"))
        bh.Append(wid)
        bh.Append(ht)
        Return bh.Bytes
        ' GS * x y d k
    End Function

    Public Function printbmp() As Byte()

        Dim bh As New ByteHelper(BuildAppend(BB(PrinterTanslate.GS), "/"))
        ' 48 is the character "0", the mode byte.
        bh.Append(48)
        Return bh.Bytes

    End Function
    Public Function GetBitmap() As Byte()
        Dim bh As New ByteHelper
        bh.Append(DefineBMp(1, 1))
        bh.Append(25)
        Return bh.Bytes

    End Function
    Public Function printraster() As Byte()

        'GS v 0 m xL xH yL yH d1...dk
        'Prints the raster bit imaGS

        'The m specifies the printing mode defined as follows:
        'WM Printing mode, 0(48) 1(49) 2(50) 3(51)

        'XL and XH define the horizontal size of the bit imaGS (length in bytes)
        'XL + XH * 256 = width (length in bytes) of raster bit imaGS
        'YL + YH * 256 = vertical length (length in dots) of the raster bit image

        'd1...dk specify the data of the raster bit image
        'set in order, d1...dk indicates buffer.k meet the following relation
        'k =(xL + xH * 256) * (yL + yH * 256)
        'When k = (xL + xH * 256) * (yL + yH * 256) which overflows the buffer,
        'the extra data is igniored
        'When less data is sent than buffer capacity, printing still takes place
        'if print data is not sent even once when bit imaGS is defined the expanded buffer, nothing happens(not printed)
        'The bit image data, which was sent before is thrown away
        'Since the bit image is printed with maximum one line capacity of character, the bit image which cannot be printed from one line is not printed
        'Printing data(d1...dk)is continuous, so if control such as line feed is inserted in the way ,the result of this is undefined
        'Control the monochrome mode of the bit image


        Dim bh As New ByteHelper(BuildAppend(BB(GS), "v"))
        ' After "0" come m=0, xL=1, xH=0, yL=1, yH=0, so k = (1+0*256)*(1+0*256) = 1 and the final
        ' 8 is the single data byte.
        bh.Append("0")
        bh.Append(0)
        bh.Append(1)
        bh.Append(0)
        bh.Append(1)
        bh.Append(0)
        bh.Append(8)

        Return bh.Bytes
        '0x1d 76 30 n  xL xM yL yM
        'n 0,1,2,3
    End Function
    Public Function printimage() As Byte()
        Dim bh As New ByteHelper(BuildAppend(BB(ESC), "*"))
        bh.Append(0)
        bh.Append(2) 'The horizontal direction
        bh.Append(0) 'The vertical direction(inside the page mode)
        bh.Append(255) 'Is indicated as follows: [nL+nH*256]
        bh.Append(255) 'The vertical direction(inside the page mode)
        bh.Append(vbLf)
        Return bh.Bytes
        'Returns ESC *   m  nL nH d1 ~dk LF
        ': Sets the bit imaGS mode twice dencity.
        'However, the horizontal data is increased twice.
        'm specifies twice density printing data
        '0 1   2 32   33  72  m
    End Function

    Public Function CutPaper()
        ' ESC i, the cut command appended last by BuildMessage after the feed.
        Return BuildAppend(BB(ESC), "i")
    End Function
    ''' <summary>
    ''' Gives the same bytes as Init.
    ''' </summary>
    Public Function Initprinter() As Byte()
        Dim bh As New ByteHelper
        bh.Append(Init)
        Return bh.Bytes
    End Function
End Class
End Namespace
