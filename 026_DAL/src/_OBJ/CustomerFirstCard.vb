' Holds one customer's card record, mapped to the CustomerFirstCards table through the SqlObject
' base: name, member id, last service text, required service status, person type, and two image
' byte arrays. XProp supplies the property names as strings, shared through the lazily created
' Prop instance, and DB hands out the service singleton for this type. FaceImage and BmpImage
' decode the stored bytes into fresh Bitmap objects on each read. Setting CustomerImage raises a
' change notice under the name FaceImage, so anything bound to the decoded picture hears about new
' bytes.
Imports CodeEx
Imports CodeEx.STypes
Imports SQLLib
Imports NMApp
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing

Namespace OBJ
Public Class CustomerFirstCard
	Inherits SqlObject

    ''' <summary>
    ''' Each field's value is the name of the matching property, so callers can write
    ''' CustomerFirstCard.Prop.MemberId instead of a string literal.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public CustomerName As String = "CustomerName"
        Public MemberId As String = "MemberId"
        Public LastServInfo As String = "LastServInfo"
        Public ServiceRequired As String = "ServiceRequired"
        Public CustomerInfo As String = "CustomerInfo"
        Public PersonType As String = "PersonType"
        Public CustomerImage As String = "CustomerImage"
        Public CustomerIdentifier As String = "CustomerIdentifier"
        Public CustBitMap As String = "CustBitMap"
        Public ImageName As String = "ImageName"
    End Class
    Private Shared _Prop As XProp
    ''' <summary>
    ''' Created on first read and then shared by every instance; there is no locking, so two threads
    ''' racing on the first read may each build one.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CustomerFirstCards"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CustomerFirstCard_ID"
        End Get
    End Property
    Public Property ImageName As String
    Private _CustomerImage As Byte()
    ''' <summary>
    ''' The notice goes out under the name FaceImage, not CustomerImage, because FaceImage is the
    ''' value derived from these bytes.
    ''' </summary>
    Public Property CustomerImage() As Byte()
        Get
            Return _CustomerImage
        End Get
        Set(value As Byte())
            _CustomerImage = value
            OnValueChanged("FaceImage")
        End Set
    End Property
    Public Property CustomerIdentifier As Long
    Public Property CustBitMap As Byte()
    ''' <summary>
    ''' A new card counts as a Customer person unless the loader sets otherwise.
    ''' </summary>
    Public Property PersonType As NMApp.Persons = NMApp.Persons.Customer
    ''' <summary>
    ''' Defaults to Bill_Only until a stored value overwrites it.
    ''' </summary>
    Private _ServiceRequired As service.CustomerServStat = service.CustomerServStat.Bill_Only
    Public Property ServiceRequired() As service.CustomerServStat
        Get
            Return _ServiceRequired
        End Get
        Set(value As service.CustomerServStat)
            _ServiceRequired = value
        End Set
    End Property
    Protected _CustomerInfo As String = ""
    Public Overridable Property CustomerInfo() As String
        Get
            Return _CustomerInfo
        End Get
        Set(value As String)
            _CustomerInfo = value
        End Set
    End Property
    Protected _CustomerName As String
	Public Overridable Property CustomerName As String
		Get
			Return _CustomerName
		End Get
		Set(value As String)
			_CustomerName = value
		End Set
	End Property
	Protected _MemberId As String
	Public Overridable Property MemberId As String
		Get
			Return _MemberId
		End Get
		Set(value As String)
			_MemberId = value
		End Set
	End Property
	Protected _LastServInfo As String
	Public Overridable Property LastServInfo As String
		Get
			Return _LastServInfo
		End Get
		Set(value As String)
			_LastServInfo = value
		End Set
	End Property

    Public Shared ReadOnly Property DB() As Serv.CustomerFirstCardSv
        Get
            Return Serv.CustomerFirstCardSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Turns the enum name into display text by replacing underscores with spaces, for example
    ''' Bill_Only becomes "Bill Only".
    ''' </summary>
    Public ReadOnly Property ServiceRequiredString() As String
        Get
            Return ServiceRequired.ToString.Replace("_", " ")
        End Get
    End Property

    ''' <summary>
    ''' Gives Nothing when the bytes are Nothing or cannot be decoded, because the exception is
    ''' swallowed and the getter ends without a Return. The decoded image is copied into a new
    ''' Bitmap because an image read with FromStream depends on its stream, which the Using blocks
    ''' close before the caller gets it. Every read decodes again and returns a new image, which the
    ''' caller must dispose.
    ''' </summary>
    Public ReadOnly Property FaceImage() As Image
        Get
            Try
                If _CustomerImage IsNot Nothing Then
                    Using ms = New MemoryStream(_CustomerImage)
                        Using decoded As Image = System.Drawing.Image.FromStream(ms)
                            Dim displayedImage As Image = New Bitmap(decoded)
                            Return displayedImage
                        End Using
                    End Using
                End If
            Catch ex As Exception
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Scales the whole source image to exactly width by height, ignoring aspect ratio, so a
    ''' 400x200 image drawn at 100x100 comes out squashed horizontally. The high-quality bicubic
    ''' settings trade speed for smoother edges.
    ''' </summary>
    Private Function ResizeImage(img As Image, width As Integer, height As Integer) As Image
        Dim newImage As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(newImage)
            g.SmoothingMode = SmoothingMode.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.DrawImage(img, New Rectangle(0, 0, width, height))
        End Using

        Return newImage
    End Function
    ''' <summary>
    ''' Works the same way as FaceImage but reads CustBitMap, and raises no change notice when
    ''' CustBitMap is set.
    ''' </summary>
    Public ReadOnly Property BmpImage() As Image
        Get
            Try
                If CustBitMap IsNot Nothing Then
                    Using ms = New MemoryStream(CustBitMap)
                        Using decoded As Image = System.Drawing.Image.FromStream(ms)
                            Dim displayedImage As Image = New Bitmap(decoded)
                            Return displayedImage
                        End Using
                    End Using
                End If
            Catch ex As Exception
            End Try
        End Get
    End Property
End Class

End Namespace
