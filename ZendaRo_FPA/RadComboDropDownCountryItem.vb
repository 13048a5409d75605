''' <summary>
''' Holds one country entry as a flag image, a native name and a plain name; the filled constructor
''' takes them in that order, while the empty one leaves all three unset.
''' </summary>
<Serializable()> Public Class RadComboDropDownCountryItem
    Public Property Flag() As Image
    Public Property NativeName() As String
    Public Property Name() As String

    Public Sub New()

    End Sub
    Public Sub New(ByVal image_ As Image, ByVal NativeName_ As String, ByVal Name_ As String)
        Me.NativeName = NativeName_
        Me.Name = Name_
        Me.Flag = image_
    End Sub
End Class
