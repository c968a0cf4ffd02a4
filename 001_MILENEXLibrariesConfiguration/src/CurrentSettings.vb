Imports System
Imports System.IO
Imports System.Configuration
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Core for holding current login info that
''' will be serialized to an external Xml file.
''' This provides work-around until we can function
''' in database mode.
''' </summary>
Public Class CurrentSettings
	Private sLogin As String
	Private sPassword As String
	Private sGUID As String
	Private sAddress As String
	Private sDirectory As String
	Private aChoices As New ArrayList()
	Private sExample As String

	<XmlElement()> Public Property Login() As String
		Get
			Return sLogin
		End Get
		Set(ByVal Value As String)
			sLogin = Value
		End Set
	End Property

	<XmlElement()> Public Property Password() As String
		Get
			Return sPassword
		End Get
		Set(ByVal Value As String)
			sPassword = Value
		End Set
	End Property

	''' <summary>
	''' Never written as Password; a Password element from an older file is still read.
	''' </summary>
	Public Function ShouldSerializePassword() As Boolean
		Return False
	End Function

	''' <summary>
	''' The password as settings.config holds it: encrypted for the current user (DPAPI), in base64.
	''' </summary>
	<XmlElement()> Public Property ProtectedPassword() As String
		Get
			If sPassword Is Nothing Then Return Nothing
			Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(sPassword), Nothing, DataProtectionScope.CurrentUser))
		End Get
		Set(ByVal Value As String)
			sPassword = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(Value), Nothing, DataProtectionScope.CurrentUser))
		End Set
	End Property

	<XmlElement()> Public Property [GUID]() As String
		Get
			Return sGUID
		End Get
		Set(ByVal Value As String)
			sGUID = Value
		End Set
	End Property

	<XmlElement()> Public Property Address() As String
		Get
			Return sAddress
		End Get
		Set(ByVal Value As String)
			sAddress = Value
		End Set
	End Property

	<XmlElement()> Public Property DownloadDirectory() As String
		Get
			Return sDirectory
		End Get
		Set(ByVal Value As String)
			sDirectory = Value
		End Set
	End Property

	<XmlElement()> Public Property Choices() As ArrayList
		Get
			Return aChoices
		End Get
		Set(ByVal Value As ArrayList)
			aChoices = Value
		End Set
	End Property

	<XmlElement()> Public Property Example() As String
		Get
			Return sExample
		End Get
		Set(ByVal Value As String)
			sExample = Value
		End Set
	End Property
End Class
