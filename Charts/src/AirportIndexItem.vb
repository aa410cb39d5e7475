''' <summary>
''' Carries one airport's index entry with its download file details, batch numbers, transaction
''' origin IDs and install and payment status, all as public fields. The full constructor fills
''' twenty of them; TransactionOriginID, InstallStatus and PaymentStatus are set only by direct
''' assignment or by Clone. Clone copies every field into a new item, so changing a clone's fields
''' leaves the original untouched.
''' </summary>
Public Class AirportIndexItem
    Implements System.ICloneable

    Public ICAOCode As String
    Public CountryCode As String
    Public CountryName As String
    Public IATACode As String
    Public CityName As String
    Public AirportName As String
    Public BatchNumber As Integer
    ''' <summary>
    ''' The explicit 0 equals the Integer default, so a parameterless instance starts here at 0 just
    ''' like BatchNumber.
    ''' </summary>
    Public BatchNumberRestore As Integer = 0
    Public FileName As String
    Public FileURLPath As String
    Public FileURLPathRestore As String
    Public TransactionOriginIDNew As Integer
    Public TransactionOriginIDUpdate As Integer
    Public TransactionOriginIDRestore As Integer
    ''' <summary>
    ''' Not a constructor parameter, unlike the New, Update and Restore variants, so it stays 0
    ''' until assigned.
    ''' </summary>
    Public TransactionOriginID As Integer
    ''' <summary>
    ''' Neither constructor sets the two Char status fields, so unassigned they hold Chr(0), not a
    ''' space or letter.
    ''' </summary>
    Public InstallStatus As Char
    Public PaymentStatus As Char
    Public NumberOfCharts As Integer
    Public Longitude As Decimal
    Public Latitude As Decimal
    Public LongestRunway As Integer
    Public FileHash As String
    Public Source As String

    ''' <summary>
    ''' Parameters share the field names, so each assignment needs Me. to reach the field; without
    ''' it the parameter would be assigned to itself.
    ''' </summary>
    Public Sub New(ByVal ICAOCode As String, ByVal CountryCode As String, ByVal CountryName As String, ByVal IATACode As String, ByVal CityName As String, ByVal AirportName As String, ByVal BatchNumber As Integer, ByVal BatchNumberRestore As Integer, ByVal FileName As String, ByVal FileURLPath As String, ByVal FileURLPathRestore As String, ByVal TransactionOriginIDNew As Integer, ByVal TransactionOriginIDUpdate As Integer, ByVal TransactionOriginIDRestore As Integer, ByVal NumberOfCharts As Integer, ByVal Longitude As Decimal, ByVal Latitude As Decimal, ByVal LongestRunway As Integer, ByVal FileHash As String, ByVal Source As String)

        Me.ICAOCode = ICAOCode
        Me.CountryCode = CountryCode
        Me.CountryName = CountryName
        Me.IATACode = IATACode
        Me.CityName = CityName
        Me.AirportName = AirportName
        Me.BatchNumber = BatchNumber
        Me.BatchNumberRestore = BatchNumberRestore
        Me.FileName = FileName
        Me.FileURLPath = FileURLPath
        Me.FileURLPathRestore = FileURLPathRestore
        Me.TransactionOriginIDNew = TransactionOriginIDNew
        Me.TransactionOriginIDUpdate = TransactionOriginIDUpdate
        Me.TransactionOriginIDRestore = TransactionOriginIDRestore
        Me.NumberOfCharts = NumberOfCharts
        Me.Longitude = Longitude
        Me.Latitude = Latitude
        Me.LongestRunway = LongestRunway
        Me.FileHash = FileHash
        Me.Source = Source

    End Sub

    Sub New()

    End Sub

    ''' <summary>
    ''' Copies field by field; strings are immutable and the other fields are value types, so the
    ''' copy shares no mutable state. A field added to the class must be copied here too, or clones
    ''' will drop it.
    ''' </summary>
    Function Clone() As Object Implements ICloneable.Clone

        ' The parameterless constructor is used so the three fields outside the full constructor
        ' can be copied as well.
        Dim oClonedItem As New AirportIndexItem

        oClonedItem.ICAOCode = Me.ICAOCode
        oClonedItem.CountryCode = Me.CountryCode
        oClonedItem.CountryName = Me.CountryName
        oClonedItem.IATACode = Me.IATACode
        oClonedItem.CityName = Me.CityName
        oClonedItem.AirportName = Me.AirportName
        oClonedItem.BatchNumber = Me.BatchNumber
        oClonedItem.BatchNumberRestore = Me.BatchNumberRestore
        oClonedItem.FileName = Me.FileName
        oClonedItem.FileURLPath = Me.FileURLPath
        oClonedItem.FileURLPathRestore = Me.FileURLPathRestore
        oClonedItem.TransactionOriginIDNew = Me.TransactionOriginIDNew
        oClonedItem.TransactionOriginIDUpdate = Me.TransactionOriginIDUpdate
        oClonedItem.TransactionOriginIDRestore = Me.TransactionOriginIDRestore
        oClonedItem.TransactionOriginID = Me.TransactionOriginID
        oClonedItem.InstallStatus = Me.InstallStatus
        oClonedItem.PaymentStatus = Me.PaymentStatus
        oClonedItem.NumberOfCharts = Me.NumberOfCharts
        oClonedItem.Longitude = Me.Longitude
        oClonedItem.Latitude = Me.Latitude
        oClonedItem.LongestRunway = Me.LongestRunway
        oClonedItem.FileHash = Me.FileHash
        oClonedItem.Source = Me.Source

        ' Returned as Object to satisfy ICloneable, so callers cast it back to AirportIndexItem.
        Return oClonedItem

    End Function

End Class
