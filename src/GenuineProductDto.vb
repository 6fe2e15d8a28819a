''' <summary>
''' Holds one product record as plain string properties, every one but BodySn defaulting to an empty
''' string, with the body serial supplied at construction.
''' </summary>
Public Class GenuineProductDto
    Property Seq As String = ""
    Property ModelCode As String = ""
    Property Model As String = ""
    Property InvoiceNumber As String = ""
    Property PackingSn As String = ""
    ''' <summary>
    ''' No empty-string default here, so this holds whatever the constructor passed, Nothing
    ''' included.
    ''' </summary>
    Property BodySn As String
    Property FaceSn As String = ""
    Property EyeSn As String = ""
    Property BuyRental As String = ""
    Property CountryCode As String = ""
    Property ManufactureDate As String = ""
    Property BuyDate As String = ""
    Property SalesStore As String = ""
    Property SalesOrderNo As String = ""
    Property OrderName As String = ""
    Property RecipientName As String = ""
    Property OrderHp As String = ""
    Property OrderAddress As String = ""
    Property Note As String = ""

    ''' <summary>
    ''' This is the only constructor, so every instance needs a body serial.
    ''' </summary>
    Public Sub New(sn As String)
        BodySn = sn
    End Sub
End Class
