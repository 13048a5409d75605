Public Class cXML_Serializer
    Private Shared _MessageBoxCaption As String = String.Format("Dalnono  {0} {1}", Application.ProductName, Application.ProductVersion)

    ''' <summary>
    ''' Returns Object, so callers cast to T. Nothing means an empty name or XML that could not be
    ''' read as T.
    ''' </summary>
    Public Shared Function XMLDeSerialize(Of T)(ByVal FileName As String) As Object
        ' If no file, then do nothing and return
        If String.IsNullOrEmpty(FileName) Then Return Nothing

        Dim objReturn As Object = Nothing
        Dim XmlSer As New System.Xml.Serialization.XmlSerializer(GetType(T))
        ' create a reader and open the file
        Dim Reader As New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)

        ' Only Deserialize errors are caught here; a missing or locked file throws while opening,
        ' before this Try, and reaches the caller.
        Try
            ' Try to read the xml file
            objReturn = XmlSer.Deserialize(Reader)
        Catch ex As Exception
        Finally
            Reader.Close()
        End Try

        ' Return read object
        Return objReturn
    End Function

    Public Shared Sub XMLSerialize(ByVal Obj As Object, ByVal FileName As String)
        ' create a new serializer
        Dim XmlSerializer As New System.Xml.Serialization.XmlSerializer(Obj.GetType())
        ' and a FileStream to write with
        Try
            ' FileMode.Create replaces any existing file.
            Using TextWriter As New System.IO.FileStream(FileName, IO.FileMode.Create)
                ' finally write the XML
                XmlSerializer.Serialize(TextWriter, Obj)
                ' close the stream
                TextWriter.Close()
            End Using

        Catch ex1 As System.IO.DirectoryNotFoundException
            ' Both messages put the file name in the caption; other exceptions reach the caller.
            MessageBox.Show(String.Format(My.Resources.CanNotWrite_NoFileNameSpecified, Environment.NewLine), String.Format("{0} {1}", _MessageBoxCaption, FileName), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex2 As UnauthorizedAccessException
            MessageBox.Show(String.Format(My.Resources.CanNotWrite_UnauthorizedException, Environment.NewLine, FileName), String.Format("{0} {1}", _MessageBoxCaption, FileName), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
