Namespace My.Resources
    Friend Module Resources
        Private ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("SaveConverterNDS.DeSmuMe.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property dsvfooter() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dsvfooter"), Byte())
            End Get
        End Property
    End Module
End Namespace
