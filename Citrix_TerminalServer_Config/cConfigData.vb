''' <summary>
''' The server configuration of a Citrix or terminal-server installation, written and read as XML
''' (Dalnono_config.cfg beside the program) by cXML_Serializer.
''' </summary>
Public Class cConfigData

    Public Property RequestKey As String = String.Empty
    Public Property AuthorisationCode As String = String.Empty
    Public Property GeneralKey As String = String.Empty
    Public Property Path_ExcelWorkbook As String = String.Empty
    Public Property Path_ConfigFileUser As String = String.Empty

End Class
