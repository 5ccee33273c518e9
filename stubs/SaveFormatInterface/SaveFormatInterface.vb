' Stand-in for the host program's interface assembly, which cannot be had:
' only the members that the plug-in implements.
Namespace Interfaces
    Public Interface SaveFormat
        Function ToRaw(ByVal Data As Byte()) As Byte()
        Function ToType(ByVal Data As Byte()) As Byte()
        Property IsOnline() As Boolean
        Property Filename() As String
        Property ExtendedData() As String
        ReadOnly Property FriendlyName() As String
        ReadOnly Property FormatIdentifier() As String
        ReadOnly Property FileExtension() As String
        ReadOnly Property FileSize() As Integer()
        ReadOnly Property UniqueIdentifier() As String
    End Interface

    Public Interface SaveFormatCollection
        ReadOnly Property SaveFormats() As List(Of SaveFormat)
    End Interface
End Namespace
