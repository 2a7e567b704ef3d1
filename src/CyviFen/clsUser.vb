''' <summary>
''' Holds the shop and contact details that AddUser sends to the integrator, and is exposed to COM
''' under the fixed GUIDs below. AddUser fills ProlinkId once registration succeeds; email and
''' Country are not sent by it.
''' </summary>
<ComClass(clsUser.ClassId, clsUser.InterfaceId, clsUser.EventsId)> _
Public Class clsUser

    Public Const ClassId As String = "b178ac9d-e508-446b-af39-1d64d3c9781e"
    Public Const InterfaceId As String = "c87dc81c-2d43-4b3c-9710-e226436dbf45"
    Public Const EventsId As String = "7e52ad98-3be8-432b-9c35-a20ade0ec18b"

    Public Property ProlinkId() As String
    Public Property email() As String

    Public Property Country() As String

    Public Property Postal() As String
    Public Property Province() As String
    Public Property City() As String
    Public Property AddressLine2() As String
    Public Property AddressLine1() As String
    Public Property ContactPerson() As String
    Public Property IntegratorId() As String
    Public Property ShopName() As String

End Class
