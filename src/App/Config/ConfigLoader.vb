' Holds five string settings. The constructor fills all five by decrypting string-table entries
' with one shared key. BuildSegments later overwrites BuiltPath, TertiaryKeyName and
' QuaternaryKeyName using a source string and a prefix supplied by the caller.
Imports eh
Imports ai
Imports ad
Imports AppHost

Namespace App.Config
Partial Friend Class ConfigLoader
    Public PrimaryKeyName, StartupKeyName, BuiltPath, TertiaryKeyName, QuaternaryKeyName

    Public Sub New()
        StartupHelper.Initialize()
        Register(Me)
        PrimaryKeyName = ""
        StartupKeyName = ""
        BuiltPath = ""
        TertiaryKeyName = ""
        QuaternaryKeyName = ""
        PrimaryKeyName = ConnectionConfig.Decrypt(StringTable.GetString(35348), StringTable.GetString(14982))
        StartupKeyName = ConnectionConfig.Decrypt(StringTable.GetString(35768), StringTable.GetString(14982))
        BuiltPath = ConnectionConfig.Decrypt(StringTable.GetString(35900), StringTable.GetString(14982))
        TertiaryKeyName = ConnectionConfig.Decrypt(StringTable.GetString(36064), StringTable.GetString(14982))
        QuaternaryKeyName = ConnectionConfig.Decrypt(StringTable.GetString(36228), StringTable.GetString(14982))
    End Sub


    Public Sub BuildSegments(ByVal source As String, ByVal prefix As String)
        Dim text As String = ""
        Dim length As Integer
        Dim index As Integer

        length = source.Length

        ' Walks from the last character to the first, so text becomes source reversed: "abc"
        ' yields "cba", and an empty source leaves text empty.
        For index = length To 1 Step -1
            text = text & Mid(source, index, 1)
        Next

        BuiltPath = StringTable.GetString(36424) & text
        TertiaryKeyName = prefix & StringTable.GetString(36424)

        ' text is reused here, so QuaternaryKeyName is built from the decoded original source
        ' rather than the reversed copy, with every occurrence of one table substring removed.
        text = TextDecoder.Decode(source)
        text = text.Replace(StringTable.GetString(8442), "")

        QuaternaryKeyName = StringTable.GetString(36432) & text

    End Sub

End Class
End Namespace
