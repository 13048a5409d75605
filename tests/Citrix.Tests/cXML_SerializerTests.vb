''' <summary>
''' The config file of Citrix_TerminalServer_Config: cConfigData written and read back as XML.
''' </summary>
Public Class cXML_SerializerTests

    <Fact>
    Public Sub XMLSerialize_ThenDeSerialize_ReadsBackTheSameData()
        ' GetTempFileName creates an empty file, so serialization writes over an existing file;
        ' Finally deletes it even when an assert fails.
        Dim file As String = IO.Path.GetTempFileName()
        Try
            Dim data As New cConfigData With {.RequestKey = "1234-5678-271A", .AuthorisationCode = "ABCD-EFGH",
                .GeneralKey = "some text", .Path_ExcelWorkbook = "/srv/share/excel", .Path_ConfigFileUser = "/srv/share/user"}

            cXML_Serializer.XMLSerialize(data, file)
            ' DirectCast throws unless the returned object really is a cConfigData.
            Dim back As cConfigData = DirectCast(cXML_Serializer.XMLDeSerialize(Of cConfigData)(file), cConfigData)

            Assert.Equal(data.RequestKey, back.RequestKey)
            Assert.Equal(data.AuthorisationCode, back.AuthorisationCode)
            Assert.Equal(data.GeneralKey, back.GeneralKey)
            Assert.Equal(data.Path_ExcelWorkbook, back.Path_ExcelWorkbook)
            Assert.Equal(data.Path_ConfigFileUser, back.Path_ConfigFileUser)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub XMLDeSerialize_EmptyNameOrOtherXml_GivesNothing()
        Dim file As String = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllText(file, "<Other><Value>1</Value></Other>")

            ' Both cases expect Nothing, not an exception: an empty file name and a file whose
            ' root element is not a cConfigData.
            Assert.Null(cXML_Serializer.XMLDeSerialize(Of cConfigData)(""))
            Assert.Null(cXML_Serializer.XMLDeSerialize(Of cConfigData)(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
