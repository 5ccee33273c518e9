Imports SaveFormatInterface
Imports SaveFormatInterface.Interfaces

Friend Class DeSmuMe
    Implements SaveFormatInterface.Interfaces.SaveFormat

    Public Shared ReadOnly Property EmptyIntArray() As Integer()
        Get
            Return New Integer() {}
        End Get
    End Property

    Public Function ToRaw(ByVal DSV As Byte()) As Byte() Implements Interfaces.SaveFormat.ToRaw
        'DSV includes a footer at the end of the file which needs to be removed/ignored
        'We need to cut that footer off
        'The footer is 122 bytes in length
        Dim Raw(0 To DSV.Length - 123) As Byte
        ' Copies all but the last 122 bytes, because an upper bound of DSV.Length - 123 gives a
        ' length of DSV.Length - 122; a 524410-byte file gives 524288 bytes, and a 122-byte file
        ' gives an empty array.
        For i = 0 To Raw.Length - 1
            Raw(i) = DSV(i)
        Next
        Return Raw
    End Function

    Public Function ToType(ByVal RAW As Byte()) As Byte() Implements Interfaces.SaveFormat.ToType
        'RAW has no footer, so we need to add one
        'We will use the footer's length to widen the RAW array, and then append the footer to the end of it
        Dim Footer As Byte() = My.Resources.dsvfooter
        ' An upper bound of RAW.Length + Footer.Length - 1 leaves room for both, so 1000 raw bytes
        ' and a 122-byte footer give 1122.
        Dim DSV(0 To RAW.Length + (Footer.Length - 1)) As Byte
        For i = 0 To RAW.Length - 1
            DSV(i) = RAW(i)
        Next
        For i = 0 To Footer.Length - 1
            ' Footer bytes start at index RAW.Length, right after the last raw byte.
            DSV(RAW.Length + i) = Footer(i)
        Next
        Return DSV
    End Function

    Public Property IsOnline() As Boolean Implements SaveFormat.IsOnline
    Public Property Filename() As String Implements SaveFormat.Filename
    Public Property ExtendedData() As String Implements SaveFormat.ExtendedData
    Public ReadOnly Property FriendlyName() As String Implements SaveFormat.FriendlyName
        Get
            Return "DeSmuME"
        End Get
    End Property

    Public ReadOnly Property FormatIdentifier() As String Implements SaveFormat.FormatIdentifier
        Get
            Return "desmume"
        End Get
    End Property

    Public ReadOnly Property FileExtension As String Implements SaveFormat.FileExtension
        Get
            Return "dsv"
        End Get
    End Property

    Public ReadOnly Property FileSize As Integer() Implements SaveFormat.FileSize
        Get
            Return EmptyIntArray
        End Get
    End Property


    Public ReadOnly Property UniqueIdentifier As String Implements SaveFormat.UniqueIdentifier
        Get
            Return "desmume1"
        End Get
    End Property
End Class
Public Class Formats
    Implements SaveFormatCollection

    Public ReadOnly Property SaveFormats() As List(Of SaveFormat) Implements SaveFormatCollection.SaveFormats
        Get
            Dim returnlist As New List(Of SaveFormat)
            ' Each read builds a new instance, so settable properties such as Filename are not
            ' shared between returned lists.
            returnlist.Add(New DeSmuMe())
            Return returnlist
        End Get
    End Property
End Class
