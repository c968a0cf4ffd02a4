Imports System
Imports System.IO
Imports System.Configuration
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Core functions to manipulate the outside
''' settings.config file. We must do this until
''' we can run in database mode.
''' </summary>
Public Class ConfigProc
	Dim al As New AppLocation()
	Dim s_settingsExist As Boolean = False

#Region "constructor"
	''' <summary>
	''' Upon construction we will see if file exists.
	''' </summary>
	Public Sub New()
		Dim ePath As String = al.ExecutingPath
		Dim sFile As String = ePath + "\settings.config"
		If System.IO.File.Exists(sFile) Then
			s_settingsExist = True
		End If
	End Sub
#End Region

#Region "methods"

	''' <summary>
	''' Takes data from a settings form and saves
	''' to an external xml file.
	''' </summary>
	''' <param name="data">All current settings back due to a save operation.</param>
	Public Sub SaveSettings(data As CurrentSettings)
		Dim ePath As String = al.ExecutingPath
		Dim sFile As String = ePath + "\settings.config"
		Dim filStr As New StreamWriter(sFile)
		Try
			Dim serializer As New XmlSerializer(GetType(CurrentSettings))
			serializer.Serialize(filStr, data)

		Catch e As Exception
			MsgBox(e.ToString())
		Finally
			' All done, close the stream!
			filStr.Close()
		End Try
	End Sub

	''' <summary>
	''' Will check for xml settings file in appDir.
	''' </summary>
	''' <returns>CurrentSettings object.</returns>
	Public Function GetSettings() As CurrentSettings
		Dim ePath As String = al.ExecutingPath
		Dim sFile As String = ePath + "\settings.config"
		Dim currSet As CurrentSettings
		If Not System.IO.File.Exists(sFile) Then
			Return Nothing
		End If
		Dim filStr As New StreamReader(sFile)
		currSet = New CurrentSettings()
		Try

			Dim serializer As New XmlSerializer(GetType(CurrentSettings))
			currSet = DirectCast(serializer.Deserialize(filStr), CurrentSettings)
		Catch e As Exception
			MsgBox(e.ToString())
		Finally
			filStr.Close()
		End Try
		Return currSet
	End Function

#End Region

#Region "properties"

	''' <summary>
	''' Exposes indicator for whether or not
	''' the settings have been defined.
	''' </summary>
	Public ReadOnly Property SettingsExist() As Boolean
		Get
			Return s_settingsExist
		End Get
	End Property

#End Region
End Class
