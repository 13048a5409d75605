#Region " Option & Imports "
#End Region

''' <summary>
''' Gives a plug-in class its name
''' </summary>
<System.AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)> _
Public NotInheritable Class PlugInNameAttribute : Inherits System.Attribute


#Region " Attributes "

	Private _Name As String

#End Region

#Region " Construction & Destructing "

	''' <summary>
	''' Only one name per class is allowed, and it is not inherited, so each plug-in subclass
	''' needs its own attribute.
	''' </summary>
	Public Sub New(ByVal name As String)
		_Name = name
	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the Name of the plug-in
	''' </summary>
	Public ReadOnly Property Name() As String
		Get
			Return _Name
		End Get
	End Property

#End Region

End Class
