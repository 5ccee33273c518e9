' Stands in for the host program: loads the plug-in DLL, lists its save formats and runs one conversion.
' Arguments: plug-in DLL [format identifier, toraw or totype, input file, output file]
Module Program
    Sub Main(ByVal args As String())
        For Each T In Reflection.Assembly.LoadFrom(args(0)).GetExportedTypes()
            If GetType(SaveFormatCollection).IsAssignableFrom(T) Then
                Dim Collection As SaveFormatCollection = Activator.CreateInstance(T)
                For Each Format As SaveFormat In Collection.SaveFormats
                    Console.WriteLine(String.Join(" ", Format.FriendlyName, Format.FormatIdentifier, Format.FileExtension, Format.UniqueIdentifier))
                    If args.Length = 5 AndAlso args(1) = Format.FormatIdentifier Then
                        Dim Input As Byte() = IO.File.ReadAllBytes(args(3))
                        Dim Output As Byte() = If(args(2) = "toraw", Format.ToRaw(Input), Format.ToType(Input))
                        IO.File.WriteAllBytes(args(4), Output)
                        Console.WriteLine("read " & Input.Length & " bytes, wrote " & Output.Length)
                    End If
                Next
            End If
        Next
    End Sub
End Module
